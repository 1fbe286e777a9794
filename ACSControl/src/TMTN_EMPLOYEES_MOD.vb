''' <summary>
''' Carries the same twenty employee values as TMTN_EMPLOYEES, with matching names and types, but
''' without any related-object properties and without a Partial declaration.
''' </summary>
Public Class TMTN_EMPLOYEES_MOD

    Public Property EMP_ID As Long
    Public Property EMP_PERSON_ID As Long
    Public Property EMP_BRANCH_ID As Long
    Public Property EMP_DEPARTMENT_ID As Long
    Public Property EMP_GROUP_ID As Long
    Public Property EMP_ROLE_ID As Long
    Public Property EMP_REPORT_TO As Nullable(Of Long)
    Public Property EMP_EMAIL As String
    Public Property EMP_PHONE As String
    Public Property EMP_BIRTH_DATE As Nullable(Of System.DateTime)
    Public Property EMP_CONTRACT_ID As Nullable(Of Long)
    Public Property EMP_SALARY As Nullable(Of Decimal)
    Public Property EMP_HIRE_DATE As Nullable(Of System.DateTime)
    Public Property EMP_ENABLED As String
    Public Property EMP_CREATED_BY As String
    ''' <summary>
    ''' Unset Date properties read as Date.MinValue, whereas the Nullable ones read as Nothing.
    ''' </summary>
    Public Property EMP_CREATED_ON As Date
    Public Property EMP_MODIFIED_BY As String
    Public Property EMP_MODIFIED_ON As Date
    Public Property EMP_VERSION As Long
    Public Property EMP_DELETED As String

End Class
