''' <summary>
''' Describes one kind of menu item with naming, audit and version fields, and holds its menu items
''' in a collection that starts as an empty HashSet rather than Nothing.
''' </summary>
Public Class TMTN_MENUITEM_TYPES
    Public Property MIT_ID As Long
    Public Property MIT_NAME As String
    Public Property MIT_DESCRIPTION As String
    Public Property MIT_CREATED_BY As String
    Public Property MIT_CREATED_ON As DateTime
    Public Property MIT_MODIFIED_BY As String
    Public Property MIT_MODIFIED_ON As DateTime
    Public Property MIT_VERSION As Long
    Public Property MIT_DELETED As String

    Public Overridable Property TMTN_MENU_ITEMS As ICollection(Of TMTN_MENU_ITEMS) = New HashSet(Of TMTN_MENU_ITEMS)

End Class
