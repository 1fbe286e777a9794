''' <summary>
''' Department: an id, a name and a string deleted flag.
''' </summary>
Public Class TMTN_DEPARTMENTS
    Public Property DEP_ID As Long
    Public Property DEP_NAME As String
    Public Property DEP_DELETED As String
End Class
