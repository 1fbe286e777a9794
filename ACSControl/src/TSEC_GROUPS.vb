''' <summary>
''' A security group; its members get its resources. GRP_ADMIN "Y" marks the administrator group.
''' </summary>
Public Class TSEC_GROUPS
    Public Property GRP_ID As Long
    Public Property GRP_NAME As String
    Public Property GRP_DESCRIPTION As String
    Public Property GRP_ADMIN As String
    Public Property GRP_CREATED_BY As String
    Public Property GRP_CREATED_ON As Date
    Public Property GRP_MODIFIED_BY As String
    Public Property GRP_MODIFIED_ON As Date
    Public Property GRP_VERSION As Long
    Public Property GRP_DELETED As String
End Class
