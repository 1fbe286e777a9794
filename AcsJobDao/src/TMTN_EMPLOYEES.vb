''' <summary>
''' Employee entity linked by id to a person, branch, department, group and role, with optional
''' manager, contract, salary and dates, plus audit, version and string-coded enabled/deleted flags.
''' The constructor creates both collection navigations, so new instances can gain children without
''' null checks. The Overridable navigations allow Entity Framework proxies. TMTN_EMPLOYEES1 and
''' TMTN_EMPLOYEES2 are the collection and single ends of an employee-to-employee reference.
''' </summary>
Public Class TMTN_EMPLOYEES

    Public Sub New()
        Me.TMTN_EMPLOYEES1 = New HashSet(Of TMTN_EMPLOYEES)()
        Me.TREC_VISITS = New HashSet(Of TREC_VISITS)()
    End Sub

    Public Property EMP_ID As Long
    Public Property EMP_PERSON_ID As Long
    Public Property EMP_BRANCH_ID As Long
    Public Property EMP_DEPARTMENT_ID As Long
    Public Property EMP_GROUP_ID As Long
    Public Property EMP_ROLE_ID As Long
    Public Property EMP_REPORT_TO As Nullable(Of Long)
    Public Property EMP_EMAIL As String
    Public Property EMP_PHONE As String
    Public Property EMP_BIRTH_DATE As Nullable(Of Date)
    Public Property EMP_CONTRACT_ID As Nullable(Of Long)
    Public Property EMP_SALARY As Nullable(Of Decimal)
    Public Property EMP_HIRE_DATE As Nullable(Of Date)
    Public Property EMP_ENABLED As String
    Public Property EMP_CREATED_BY As String
    Public Property EMP_CREATED_ON As Date
    Public Property EMP_MODIFIED_BY As String
    Public Property EMP_MODIFIED_ON As Date
    Public Property EMP_VERSION As Long
    Public Property EMP_DELETED As String

    Public Overridable Property TMTN_EMPLOYEES1 As ICollection(Of TMTN_EMPLOYEES)
    Public Overridable Property TMTN_EMPLOYEES2 As TMTN_EMPLOYEES
    Public Overridable Property TMTN_PERSONS As TMTN_PERSONS
    Public Overridable Property TREC_VISITS As ICollection(Of TREC_VISITS)

End Class
