''' <summary>
''' Carries one record's date, optional check-in and check-out times, and optional vehicle and visit
''' IDs as plain auto-properties; nullable fields hold Nothing until assigned, with no validation.
''' </summary>
Public Class VREC_RECORDS_VO4
    Public Property REC_BRANCH_ID As Long
    Public Property BRC_NAME As String
    Public Property CIT_NAME As String
    Public Property PER_UID As String
    Public Property PER_NAME As String
    Public Property REC_DATE As Date
    Public Property REC_CHECK_IN As Date?
    Public Property REC_CHECK_OUT As Date?
    Public Property REC_VEHICLE_ID As Long?
    Public Property VHC_CODE As String
    Public Property REC_VISIT_ID As Long?
    Public Property ROL_NAME As String
    Public Property GEN_NAME As String

End Class
