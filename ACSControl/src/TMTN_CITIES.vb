''' <summary>
''' City: id, name, and enabled and deleted flags held as strings.
''' </summary>
Public Class TMTN_CITIES
    Public Property CIT_ID As Long
    Public Property CIT_NAME As String
    Public Property CIT_ENABLED As String
    Public Property CIT_DELETED As String
End Class
