''' <summary>
''' Holds one menu entry: assembly and object names, nullable resource, root and instance numbers, a
''' sequence, image bytes and audit fields. It keeps both a numeric MIT_TYPE_ID and an overridable
''' TMTN_MENUITEM_TYPES reference that starts as Nothing; nothing here keeps the two in step.
''' </summary>
Public Class TMTN_MENU_ITEMS
    Public Property MIT_ID As Long
    Public Property MIT_NAME As String
    Public Property MIT_ASSEMBLY_NAME As String
    Public Property MIT_OBJECT_NAME As String
    Public Property MIT_OBJECT_TYPE As String
    Public Property MIT_RESOURCE_ID As Long?
    Public Property MIT_ROOT_ID As Long?
    Public Property MIT_TYPE_ID As Long
    Public Property MIT_SEQUENCE As Long
    Public Property MIT_INSTANCES As Long?
    Public Property MIT_SHOWDIALOG As String
    Public Property MIT_IMAGE As Byte()
    Public Property MIT_CREATED_BY As String
    Public Property MIT_CREATED_ON As DateTime
    Public Property MIT_MODIFIED_BY As String
    Public Property MIT_MODIFIED_ON As DateTime
    Public Property MIT_VERSION As Long
    Public Property MIT_DELETED As String

    Public Overridable Property TMTN_MENUITEM_TYPES As TMTN_MENUITEM_TYPES

End Class
