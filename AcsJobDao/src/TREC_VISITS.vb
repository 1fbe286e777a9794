' Holds one visit record that links a branch, a person and an employee by id, with optional
' organization and vehicle ids and references to the person and employee objects.
Imports System

Partial Public Class TREC_VISITS
    Public Property VST_ID As Long
    Public Property VST_BRANCH_ID As Long
    Public Property VST_PERSON_ID As Long
    ''' <summary>
    ''' Organization and vehicle ids may be Nothing to mean none, while the other ids default to 0
    ''' when unset.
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
    ''' Nothing here ties these references to VST_EMPLOYEE_ID or VST_PERSON_ID, so setting one does
    ''' not update the other.
    ''' </summary>
    Public Overridable Property TMTN_EMPLOYEES As TMTN_EMPLOYEES
    Public Overridable Property TMTN_PERSONS As TMTN_PERSONS

End Class
