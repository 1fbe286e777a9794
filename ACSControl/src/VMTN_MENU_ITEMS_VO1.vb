''' <summary>
''' Carries one menu item row as auto-properties with no logic, joining the item's own columns with
''' its root and type names. MIT_RESOURCE_ID, MIT_ROOT_ID and MIT_INSTANCES may be Nothing, so
''' readers should check HasValue before using them.
''' </summary>
Public Class VMTN_MENU_ITEMS_VO1
    Public Property MIT_ID() As Long
    Public Property MIT_NAME() As String
    Public Property MIT_ASSEMBLY_NAME() As String
    Public Property MIT_OBJECT_NAME() As String
    Public Property MIT_OBJECT_TYPE() As String
    Public Property MIT_RESOURCE_ID() As Nullable(Of Long)
    Public Property MIT_ROOT_ID() As Nullable(Of Long)
    Public Property MIT_ROOT_NAME() As String
    Public Property MIT_TYPE_ID() As Long
    Public Property MIT_TYPE_NAME() As String
    Public Property MIT_SEQUENCE() As Long
    Public Property MIT_INSTANCES() As Nullable(Of Long)
    Public Property MIT_SHOWDIALOG() As String
    Public Property MIT_IMAGE() As Byte()
End Class
