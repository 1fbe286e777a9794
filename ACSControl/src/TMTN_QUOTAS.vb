''' <summary>
''' Holds one user's optional decimal quota and its creation time.
''' </summary>
Public Class TMTN_QUOTAS

    Public Property QTS_USER As String
    Public Property QTS_QUOTA As Nullable(Of Decimal)
    Public Property QTS_CREATED_ON As Date

End Class
