''' <summary>
''' Customer with just an id and a name.
''' </summary>
Public Class TMTN_CUSTOMERS
    Public Property CST_ID As Long
    Public Property CST_NAME As String
End Class
