''' <summary>
''' Links a user (BRM_MEMBER_ID = TSEC_USERS.USR_ID) to a branch the user may log in to.
''' </summary>
Public Class TMTN_BRANCH_MEMBERS
    Public Property BRM_ID As Long
    Public Property BRM_BRANCH_ID As Long
    Public Property BRM_MEMBER_ID As Long
    Public Property BRM_CREATED_BY As String
    Public Property BRM_CREATED_ON As Date
    Public Property BRM_MODIFIED_BY As String
    Public Property BRM_MODIFIED_ON As Date
    Public Property BRM_VERSION As Long
    Public Property BRM_DELETED As String
End Class
