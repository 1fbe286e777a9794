' Holds one employee record as scalar values, plus properties that reach related branch,
' department, group, person, role, visit and employee objects.
Imports System
Imports System.Collections
Imports System.Collections.Generic

Partial Public Class TMTN_EMPLOYEES
    Public Property EMP_ID As Long
    Public Property EMP_PERSON_ID As Long
    Public Property EMP_BRANCH_ID As Long
    Public Property EMP_DEPARTMENT_ID As Long
    Public Property EMP_GROUP_ID As Long
    Public Property EMP_ROLE_ID As Long
    ''' <summary>
    ''' Nullable, so this can be Nothing, unlike the plain Long id properties above, which read as 0
    ''' when unset.
    ''' </summary>
    Public Property EMP_REPORT_TO As Nullable(Of Long)
    Public Property EMP_EMAIL As String
    Public Property EMP_PHONE As String
    Public Property EMP_BIRTH_DATE As Nullable(Of DateTime)
    Public Property EMP_CONTRACT_ID As Nullable(Of Long)
    Public Property EMP_SALARY As Nullable(Of Decimal)
    Public Property EMP_HIRE_DATE As Nullable(Of DateTime)
    Public Property EMP_ENABLED As String
    Public Property EMP_CREATED_BY As String
    ''' <summary>
    ''' This is a Date rather than a Nullable, so an unset value reads as Date.MinValue instead of
    ''' Nothing.
    ''' </summary>
    Public Property EMP_CREATED_ON As Date
    Public Property EMP_MODIFIED_BY As String
    Public Property EMP_MODIFIED_ON As Date
    Public Property EMP_VERSION As Long
    Public Property EMP_DELETED As String

    Public Overridable Property TMTN_BRANCHES As TMTN_BRANCHES
    ''' <summary>
    ''' Each collection starts as an empty HashSet, so it is never Nothing on a new object, and
    ''' adding an item the set already holds keeps a single entry.
    ''' </summary>
    Public Overridable Property TMTN_DEPARTMENTS As ICollection(Of TMTN_DEPARTMENTS) = New HashSet(Of TMTN_DEPARTMENTS)
    Public Overridable Property TMTN_DEPARTMENTS1 As TMTN_DEPARTMENTS
    Public Overridable Property TMTN_EMPLOYEE_GROUPS As TMTN_EMPLOYEE_GROUPS
    Public Overridable Property TMTN_EMPLOYEES1 As ICollection(Of TMTN_EMPLOYEES) = New HashSet(Of TMTN_EMPLOYEES)
    Public Overridable Property TMTN_EMPLOYEES2 As TMTN_EMPLOYEES
    Public Overridable Property TMTN_PERSONS As TMTN_PERSONS
    Public Overridable Property TMTN_ROLES As TMTN_ROLES
    Public Overridable Property TREC_VISITS As ICollection(Of TREC_VISITS) = New HashSet(Of TREC_VISITS)

End Class
