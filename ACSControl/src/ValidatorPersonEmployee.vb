' Validates a combined person and employee record with FluentValidation. It checks required text
' and its length, fixed codes for identification type, gender and the Y/N flags, and that each
' city, branch, department, group, role and manager id appears in a lookup list passed to the
' constructor. The constructor stores those lists in fields. The Must rules call the lookup
' helpers only when Validate runs, and the helpers read those fields. The validator function
' builds a fresh instance from the lists and returns its error collection.
Imports FluentValidation
Imports FluentValidation.Results
Imports FluentValidation.Validators
Public Class ValidatorPersonEmployee
    Inherits AbstractValidator(Of VMTN_PERSON_EMPLOYEE_VO1)

    Public Sub New(Cities As List(Of TMTN_CITIES), Department As List(Of DropDownListItem),
                   Branches As List(Of DropDownListItem), Groups As List(Of DropDownListItem),
                   Roles As List(Of DropDownListItem), Employee As List(Of DropDownListItem))
        ' The rule lambdas capture this instance, so at validation time they read whatever lists
        ' were assigned here. These assignments replace the empty lists set by the field
        ' initializers.
        _Cities = Cities
        _Department = Department
        _Branches = Branches
        _Groups = Groups
        _Roles = Roles
        _Employee = Employee
        ''person
        RuleFor(Function(x) x.PER_UID).NotEmpty.Length(1, 32).WithName("Identificación")
        ' Only identification type 1 is accepted. Must also returns False when the value is
        ' Nothing, so a missing type fails here as well as at NotNull.
        RuleFor(Function(x) x.PER_UID_TYPE_ID).NotNull.Must(Function(m) m.HasValue AndAlso m = 1).WithMessage("{PropertyName} No valido").WithName("Tipo Identificación")
        RuleFor(Function(x) x.PER_FIRST_NAME).NotEmpty.Length(1, 128).WithName("Nombres")
        RuleFor(Function(x) x.PER_LAST_NAME).NotEmpty.Length(1, 128).WithName("Apellidos")
        RuleFor(Function(x) x.PER_ADDRESS).Length(0, 128).WithName("Dirección")
        ' Gender accepts exactly 1 or 2, as the message spells out; 0, 3 or Nothing fail.
        RuleFor(Function(x) x.PER_GENDER_ID).NotNull.Must(Function(m) m.HasValue AndAlso (m = 1 Or m = 2)).WithMessage("{PropertyName} No valido (1:Femenino/ 2:Masculino)").WithName("Genero")
        RuleFor(Function(x) x.PER_PHONE).Length(0, 32).WithName("Telefono")
        RuleFor(Function(x) x.PER_CITY_ID).NotNull.Must(Function(m) validCities(m)).WithMessage("{PropertyName} Especifique una valida").WithName("Ciudad")
        ' NotEmpty, a length of exactly one character and the Y/N check together limit the flag to
        ' the single letters Y or N.
        RuleFor(Function(x) x.PER_ENABLED).NotEmpty.Length(1, 1).Must(Function(m) m = "Y" Or m = "N").WithMessage("{PropertyName} Especifique Y/N (Si/No)").WithName("Activo")


        ''employee
        RuleFor(Function(x) x.EMP_BRANCH_ID).NotNull.Must(Function(m) validBranches(m)).WithMessage("{PropertyName} Especifique una valida").WithName("Sucursal")
        RuleFor(Function(x) x.EMP_DEPARTMENT_ID).NotNull.Must(Function(m) validDeparments(m)).WithMessage("{PropertyName} Especifique uno valido").WithName("Departamento")
        RuleFor(Function(x) x.EMP_GROUP_ID).NotNull.Must(Function(m) validGroups(m)).WithMessage("{PropertyName} Especifique uno valido").WithName("Grupo")
        RuleFor(Function(x) x.EMP_ROLE_ID).NotNull.Must(Function(m) validRoles(m)).WithMessage("{PropertyName} Especifique uno valido").WithName("Cargo")
        ' There is no NotNull here, but validReportTo returns False for Nothing, so a missing
        ' manager still fails with the Must message.
        RuleFor(Function(x) x.EMP_REPORT_TO).Must(Function(m) validReportTo(m)).WithMessage("{PropertyName} Especifique uno valido").WithName("Jefe Inmediato")
        ' Only length is checked, so any text up to 64 characters passes, including an empty
        ' string.
        RuleFor(Function(x) x.EMP_EMAIL).Length(0, 64).WithName("Email")
        RuleFor(Function(x) x.EMP_PHONE).Length(0, 32).WithName("Telefono empleado")
        RuleFor(Function(x) x.EMP_ENABLED).NotEmpty.Length(1, 1).Must(Function(m) m = "Y" Or m = "N").WithMessage("{PropertyName} Especifique Y/N (Si/No)").WithName("Activo empleado")
        ''dates
        RuleFor(Function(x) x.EMP_BIRTH_DATE).Must(Function(m) HasDate(m)).WithMessage("{PropertyName} Especifique una fecha valida").WithName("Fecha Cumpleaños")
        RuleFor(Function(x) x.EMP_HIRE_DATE).Must(Function(m) HasDate(m)).WithMessage("{PropertyName} Especifique una fecha valida").WithName("Fecha Ingreso")

    End Sub
    Private _Cities As List(Of TMTN_CITIES)
    Private _Department As List(Of DropDownListItem) = New List(Of DropDownListItem)
    Private _Branches As List(Of DropDownListItem) = New List(Of DropDownListItem)
    Private _Groups As List(Of DropDownListItem) = New List(Of DropDownListItem)
    Private _Roles As List(Of DropDownListItem) = New List(Of DropDownListItem)
    Private _Employee As List(Of DropDownListItem) = New List(Of DropDownListItem)
    Public Function validCities(value As Long?) As Boolean
        If value.HasValue Then
            ' A city is valid when at least one entry has a matching CIT_ID; duplicates in the
            ' list still give True.
            Dim list = _Cities.Where(Function(o) o.CIT_ID = value).Select(Function(o) o.CIT_ID)
            If list.Count > 0 Then
                Return True
            End If
        End If
        Return False

    End Function
    Public Function validBranches(value As Long?) As Boolean
        If value.HasValue Then
            ' The id is valid only when a matching item exists and its Display is not empty. With
            ' an item of Value 5 and Display "Norte", 5 yields "Norte" and returns True. With 7
            ' there is no match, FirstOrDefault yields Nothing, and VB compares Nothing equal to
            ' "", so it returns False.
            Dim Display As String = _Branches.Where(Function(o) o.Value = value).Select(Function(o) o.Display).FirstOrDefault
            If Display <> "" Then
                Return True
            End If
        End If
        Return False
    End Function
    Public Function validDeparments(value As Long?) As Boolean
        If value.HasValue Then
            ' Same lookup as validBranches, against the department list.
            Dim Display As String = _Department.Where(Function(o) o.Value = value).Select(Function(o) o.Display).FirstOrDefault
            If Display <> "" Then
                Return True
            End If
        End If
        Return False
    End Function

    Public Function validGroups(value As Long?) As Boolean
        If value.HasValue Then
            ' Same lookup as validBranches, against the group list.
            Dim Display As String = _Groups.Where(Function(o) o.Value = value).Select(Function(o) o.Display).FirstOrDefault
            If Display <> "" Then
                Return True
            End If
        End If
        Return False

    End Function
    Public Function validRoles(value As Long?) As Boolean
        If value.HasValue Then
            ' Same lookup as validBranches, against the role list.
            Dim Display As String = _Roles.Where(Function(o) o.Value = value).Select(Function(o) o.Display).FirstOrDefault
            If Display <> "" Then
                Return True
            End If
        End If
        Return False

    End Function
    Public Function validReportTo(value As Long?) As Boolean
        If value.HasValue Then
            ' Same lookup as validBranches, against the employee list, so a manager must be one of
            ' the supplied employees.
            Dim Display As String = _Employee.Where(Function(o) o.Value = value).Select(Function(o) o.Display).FirstOrDefault
            If Display <> "" Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Used by both date rules; True for any non-Nothing date.
    ''' </summary>
    Public Function HasDate(value As Date?) As Boolean
        Return value.HasValue
    End Function
    ''' <summary>
    ''' Builds a new validator from the given lists rather than using this instance's lists. It
    ''' returns the Errors collection, which is empty when the model passes, so callers test its
    ''' count.
    ''' </summary>
    Public Function validator(model As VMTN_PERSON_EMPLOYEE_VO1, Cities As List(Of TMTN_CITIES), Department As List(Of DropDownListItem),
                              Branches As List(Of DropDownListItem), Groups As List(Of DropDownListItem),
                              Roles As List(Of DropDownListItem), Employee As List(Of DropDownListItem)) As Object
        Dim personValidator = New ValidatorPersonEmployee(Cities, Department, Branches, Groups, Roles, Employee)
        Dim result = personValidator.Validate(model)
        Dim IsValid = result.IsValid
        Return result.Errors
    End Function
End Class
