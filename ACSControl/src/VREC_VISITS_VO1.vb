''' <summary>
''' Carries one visit row as plain auto-properties with no logic: branch, person, employee,
''' organization and vehicle ids with their display names, plus reason, effective date, notes and
''' creation audit.
''' </summary>
Public Class VREC_VISITS_VO1
    Public Property VST_ID As Long
    Public Property VST_BRANCH_ID As Long
    Public Property VST_PERSON_ID As Long
    Public Property PER_UID As String
    Public Property PER_NAME As String
    ''' <summary>
    ''' Nullable, so a visit without an organization holds Nothing rather than 0; VST_VEHICLE_ID
    ''' works the same way.
    ''' </summary>
    Public Property VST_ORGANIZATION_ID As Long?
    Public Property ORG_NAME As String
    Public Property VST_EMPLOYEE_ID As Long
    Public Property EMP_NAME As String
    Public Property VST_REASON As String
    Public Property VST_EFFECTIVE_DATE As Date
    Public Property VST_NOTES As String
    Public Property VST_VEHICLE_ID As Long?
    Public Property VHC_NAME As String
    Public Property VST_CREATED_BY As String
    Public Property VST_CREATED_ON As Date
End Class
