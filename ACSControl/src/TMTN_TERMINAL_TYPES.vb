''' <summary>
''' Terminal type holding only an id and a name.
''' </summary>
Public Class TMTN_TERMINAL_TYPES
    Public Property TRT_ID As Long
    Public Property TRT_NAME As String
End Class
