''' <summary>
''' Carries one record's identifiers, names, check-in time and optional visit ID as plain
''' auto-properties with no logic; unset Long fields read 0, Date fields Date.MinValue, strings
''' Nothing.
''' </summary>
Public Class VREC_RECORDS_VO3
    Public Property REC_ID As Long
    Public Property REC_BRANCH_ID As Long
    Public Property BRC_NAME As String
    Public Property CIT_NAME As String
    Public Property PER_ID As Long
    Public Property PER_UID As String
    Public Property PER_TYPE As String
    Public Property PER_NAME As String
    Public Property DEP_NAME As String
    Public Property EGP_NAME As String
    Public Property ROL_NAME As String
    Public Property REC_CHECK_IN As Date
    Public Property REC_VISIT_ID As Long?
    Public Property VHC_CODE As String

End Class
