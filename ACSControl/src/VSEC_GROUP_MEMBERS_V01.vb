''' <summary>
''' Flattens one group-membership row: the link ids and deleted flag, plus the group's and user's
''' names, descriptions and deleted flags, with every flag typed as String.
''' </summary>
Public Class VSEC_GROUP_MEMBERS_V01
    Public Property GRM_ID As Long
    Public Property GRM_GROUP_ID As Long
    Public Property GRM_MEMBER_ID As Long
    Public Property GRM_DELETED As String
    Public Property GRP_NAME As String
    Public Property GRP_DESCRIPTION As String
    Public Property GRP_DELETED As String
    Public Property USR_NAME As String
    Public Property USR_DESCRIPTION As String
    Public Property USR_DELETED As String
End Class
