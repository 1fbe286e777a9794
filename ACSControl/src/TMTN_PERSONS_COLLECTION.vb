''' <summary>
''' Holds one row of value, schedule and note data tied to a person through PERC_PER_ID, as flat
''' properties with no behavior or related objects.
''' </summary>
Public Class TMTN_PERSONS_COLLECTION

    Public Property PERC_ID As Long
    Public Property PERC_PER_ID As Long
    Public Property PERC_VALUE As Nullable(Of Decimal)
    Public Property PER_VALUE_PAID As String
    Public Property PERC_PER_MAIL As String
    Public Property PERC_SCHEDULE As Date
    Public Property PERC_LATE As String
    Public Property PERC_REC_REC_CHECK_IN As Date
    Public Property PERC_NOTE As String
    Public Property PERC_CREATED_ON As Date
    Public Property PER_MODIFIED_ON As Date
    Public Property PER_DELETED As String

End Class
