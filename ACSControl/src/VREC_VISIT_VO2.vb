''' <summary>
''' Carries every property of VREC_VISITS_VO1, plus the employee's EMP_DESPARTMENT and EMP_GROUP and
''' the check-in and check-out times, as plain auto-properties with no logic.
''' </summary>
Public Class VREC_VISIT_VO2
    Public Property VST_ID As Long
    Public Property VST_BRANCH_ID As Long
    Public Property VST_PERSON_ID As Long
    Public Property PER_UID As String
    Public Property PER_NAME As String
    Public Property VST_ORGANIZATION_ID As Long?
    Public Property ORG_NAME As String
    Public Property VST_EMPLOYEE_ID As Long
    Public Property EMP_NAME As String
    Public Property EMP_DESPARTMENT As String
    Public Property EMP_GROUP As String
    Public Property VST_REASON As String
    Public Property VST_EFFECTIVE_DATE As Date
    Public Property VST_NOTES As String
    Public Property VST_VEHICLE_ID As Long?
    Public Property VHC_NAME As String
    Public Property VST_CREATED_BY As String
    Public Property VST_CREATED_ON As Date
    ''' <summary>
    ''' Both times are nullable Date, so a visit with no check-in or check-out holds Nothing rather
    ''' than the default value of a plain Date.
    ''' </summary>
    Public Property REC_CHECK_IN As Date?
    Public Property REC_CHECK_OUT As Date?
End Class
