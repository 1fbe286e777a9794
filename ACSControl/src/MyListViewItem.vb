''' <summary>
''' Row of a MyListView. ValueItem holds the record behind the row (a TSEC_USERS, TSEC_GROUPS,
''' VSEC_GROUP_MEMBERS_V01, ...), so the screen reads it back from the selected row.
''' </summary>
Public Class MyListViewItem
    Inherits System.Windows.Forms.ListViewItem

    Public Property ValueItem As Object

End Class
