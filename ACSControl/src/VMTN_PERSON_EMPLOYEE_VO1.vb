' Holds one person together with their employee details as flat settable properties, PER_ for the
' person and EMP_ for the employee.
Imports FluentValidation
Partial Public Class VMTN_PERSON_EMPLOYEE_VO1

#Region "Your Code Goes Here"

    Public Property PER_UID As String

    ''' <summary>
    ''' Nullable, so an unset reference stays Nothing instead of zero; the other Long? and Date?
    ''' properties behave alike.
    ''' </summary>
    Public Property PER_UID_TYPE_ID As Long?

    Public Property PER_FIRST_NAME As String

    Public Property PER_LAST_NAME As String

    Public Property PER_ADDRESS As String

    Public Property PER_GENDER_ID As Long?

    Public Property PER_PHONE As String

    Public Property PER_CITY_ID As Long?

    Public Property PER_ENABLED As String

    Public Property EMP_BRANCH_ID As Long?

    Public Property EMP_DEPARTMENT_ID As Long?

    Public Property EMP_GROUP_ID As Long?

    Public Property EMP_ROLE_ID As Long?

    Public Property EMP_REPORT_TO As Long?

    Public Property EMP_EMAIL As String

    Public Property EMP_PHONE As String

    Public Property EMP_BIRTH_DATE As Date?

    ''' <summary>
    ''' Long holds whole amounts only.
    ''' </summary>
    Public Property EMP_SALARY As Long?

    Public Property EMP_HIRE_DATE As Date?

    Public Property EMP_ENABLED As String



#End Region

End Class
