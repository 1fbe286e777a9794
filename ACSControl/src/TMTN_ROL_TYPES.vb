''' <summary>
''' Role type holding only an id and a name.
''' </summary>
Public Class TMTN_ROL_TYPES
    Public Property RLT_ID As Long
    Public Property RLT_NAME As String
End Class
