''' <summary>
''' Vehicle record type: id, code, name and a string deleted flag.
''' </summary>
Public Class TREC_VEHICLE_RECORD_TYPES
    Public Property VRT_ID As Long
    Public Property VRT_CODE As String
    Public Property VRT_NAME As String
    Public Property VRT_DELETED As String
End Class
