''' <summary>
''' Carries one flattened row that pairs a branch membership with its branch (BRC_) and user (USR_)
''' columns, using auto-properties with no logic.
''' </summary>
Public Class VMTN_BRANCH_MEMBERS_VO1
    Public Property BRM_ID() As Long
    Public Property BRM_BRANCH_ID() As Long
    Public Property BRM_MEMBER_ID() As Long
    Public Property BRM_DELETED() As String
    Public Property BRC_NAME() As String
    Public Property BRC_DESCRIPTION() As String
    Public Property BRC_DELETED() As String
    Public Property USR_NAME() As String
    Public Property USR_DESCRIPTION() As String
    Public Property USR_DELETED() As String
End Class
