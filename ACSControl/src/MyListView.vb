''' <summary>
''' ListView of the security screens. Each row is a MyListViewItem that keeps the record it shows.
''' </summary>
Public Class MyListView
    Inherits System.Windows.Forms.ListView
End Class
