''' <summary>
''' An entry of a person at a branch. Rows come from the readers; the program only records the
''' check-out through SP_RECORD_CHECK_OUT, with the incidence type set here.
''' </summary>
Public Class TREC_RECORDS
    Public Property REC_ID As Long
    Public Property REC_INCIDENCE_TYPE_ID As Nullable(Of Long)
End Class
