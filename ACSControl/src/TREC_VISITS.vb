''' <summary>
''' A person's visit to a branch, valid until VST_EFFECTIVE_DATE. Organization and vehicle are
''' optional.
''' </summary>
Public Class TREC_VISITS
    Public Property VST_ID As Long
    Public Property VST_BRANCH_ID As Long
    Public Property VST_PERSON_ID As Long
    ''' <summary>
    ''' Nullable because a visit may have no organization; VST_EMPLOYEE_ID below is not nullable, so
    ''' every visit names an employee.
    ''' </summary>
    Public Property VST_ORGANIZATION_ID As Nullable(Of Long)
    Public Property VST_EMPLOYEE_ID As Long
    Public Property VST_REASON As String
    Public Property VST_EFFECTIVE_DATE As Date
    Public Property VST_NOTES As String
    Public Property VST_VEHICLE_ID As Nullable(Of Long)
    Public Property VST_CREATED_BY As String
    Public Property VST_CREATED_ON As Date
    Public Property VST_MODIFIED_BY As String
    Public Property VST_MODIFIED_ON As Date
    Public Property VST_VERSION As Long
    Public Property VST_DELETED As String

    ''' <summary>
    ''' Overridable navigation properties for Entity Framework; there is none for the branch or the
    ''' employee.
    ''' </summary>
    Public Overridable Property TMTN_PERSONS As TMTN_PERSONS
    Public Overridable Property TMTN_VEHICLES As TMTN_VEHICLES
    Public Overridable Property TMTN_ORGANIZATIONS As TMTN_ORGANIZATIONS
End Class
