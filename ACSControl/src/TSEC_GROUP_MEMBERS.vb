''' <summary>
''' Links a member (GRM_MEMBER_ID) to a group (GRM_GROUP_ID), with audit columns, a version counter
''' and a string deleted flag.
''' </summary>
Public Class TSEC_GROUP_MEMBERS
    Public Property GRM_ID As Long
    Public Property GRM_GROUP_ID As Long
    Public Property GRM_MEMBER_ID As Long
    Public Property GRM_CREATED_BY As String
    Public Property GRM_CREATED_ON As Date
    Public Property GRM_MODIFIED_BY As String
    Public Property GRM_MODIFIED_ON As Date
    Public Property GRM_VERSION As Long
    Public Property GRM_DELETED As String
End Class
