''' <summary>
''' Carrier with just an id and a name.
''' </summary>
Public Class TMTN_CARRIERS
    Public Property CRR_ID As Long
    Public Property CRR_NAME As String
End Class
