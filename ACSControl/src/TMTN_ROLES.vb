''' <summary>
''' Role: an id, a name and a string deleted flag.
''' </summary>
Public Class TMTN_ROLES
    Public Property ROL_ID As Long
    Public Property ROL_NAME As String
    Public Property ROL_DELETED As String
End Class
