' Validates a batch of person/employee rows against lookup lists read from the database and, only
' when no row fails, inserts or updates the matching person and employee records and commits them
' with one SaveChanges call. The constructor must run first, because it creates the single
' AcsContext and the DAOs built on it. Initialize then stores the rows and starts a
' BackgroundWorker. Its DoWork runs ValidateAndSaveRows off the UI thread, and RunWorkerCompleted
' reads the shared fields ValidationMessages and bad to choose what DataGridView1 shows. The
' parent form must be an InterfaceItemsIBMDI, whose Back and Next buttons are disabled while the
' worker runs.
Imports AcsJobDao
Imports FluentValidation.Results
Imports BelreRix

Public Class InterfaceItemsIBForm3

    ''' <summary>
    ''' Every DAO is built on this one context, so entities added or changed in ValidateAndSaveRows
    ''' stay tracked here until the single SaveChanges.
    ''' </summary>
    Private Context As AcsContext
    Private ctx As SecurityContext
    Private Uid As String
    Private files As String
    Private texto As String
    Private textoErrorLog As String = String.Empty
    ''' <summary>
    ''' Set only when ValidateAndSaveRows catches an exception. RunWorkerCompleted then skips the
    ''' success message and leaves the grid unbound.
    ''' </summary>
    Private bad As Boolean = False
    Private drList As List(Of VMTN_PERSON_EMPLOYEE_VO1)
    ''' <summary>
    ''' One entry per validation failure, filled on the worker thread and read by RunWorkerCompleted
    ''' after the worker ends. It is cleared at the start of each validation pass.
    ''' </summary>
    Private ValidationMessages As New List(Of ValidationMessage)()
    Private ValidatorResult As String = ""

    ''' <summary>
    ''' Requires the constructor to have created Context and the DAOs. If the worker is already
    ''' busy, StartWorker1 returns without starting a second pass, but drList is still replaced.
    ''' </summary>
    Public Sub Initialize(ByRef _ctx As SecurityContext, Uid As String, drList As List(Of VMTN_PERSON_EMPLOYEE_VO1))
        ctx = _ctx
        Me.Uid = Uid
        Me.drList = drList
        StartWorker1()
        SetResources()
    End Sub

    Private Sub SetResources()
        Name = "Interfaz Terceros/Empleado"
    End Sub

#Region "Tables & Controls"

    ''' <summary>
    ''' These lookup lists are reloaded from the database at the start of every validation pass.
    ''' Their initial empty values are overwritten before use.
    ''' </summary>
    Private Cities As New List(Of TMTN_CITIES)
    Private TmtnCitiesDao As TmtnCitiesDao

    Private Person As New TMTN_PERSONS
    Private TmtnPersonsDao As TmtnPersonsDao
    Private Persons As New List(Of TMTN_PERSONS)

    Private Employee As New TMTN_EMPLOYEES
    Private TmtnEmployeesDao As TmtnEmployeesDao
    Private Employees As New List(Of DropDownListItem)

    Private TmtnDepartmentDao As TmtnDepartmentDao
    Private Department As New List(Of DropDownListItem)

    Private TmtnBranchesDao As TmtnBranchesDao
    Private Branches As New List(Of DropDownListItem)

    Private TmtnEmployeeGroupsDao As TmtnEmployeeGroupsDao
    Private Groups As New List(Of DropDownListItem)

    Private TmtnRolesDao As TmtnRolesDao
    Private Roles As New List(Of DropDownListItem)

#End Region

    ''' <summary>
    ''' Passing the same AcsContext to every DAO makes lookups, tracked changes and the final save
    ''' share one unit of work.
    ''' </summary>
    Public Sub New(ByRef _ctx As SecurityContext)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        ctx = _ctx
        Context = New AcsContext

        Me.TmtnPersonsDao = New TmtnPersonsDao(Context)
        Me.TmtnEmployeesDao = New TmtnEmployeesDao(Context)
        Me.TmtnCitiesDao = New TmtnCitiesDao(Context)
        Me.TmtnBranchesDao = New TmtnBranchesDao(Context)
        Me.TmtnDepartmentDao = New TmtnDepartmentDao(Context)
        Me.TmtnEmployeeGroupsDao = New TmtnEmployeeGroupsDao(Context)
        Me.TmtnRolesDao = New TmtnRolesDao(Context)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It validates every row first, and only if no message was produced
    ''' does it write anything, so one bad row blocks the whole batch. Exceptions are caught here,
    ''' so they never reach DoWork.
    ''' </summary>
    Private Sub ValidateAndSaveRows()
        Try
            ' 1-based position of the row in drList. For example, all failures of the third row
            ' get Line = 3, however many there are.
            Dim cont As Long = 1
            ValidationMessages.Clear()

            ' All lookup lists are read once before the loop and shared by every row's validator.
            Cities = TmtnCitiesDao.GetList()
            Branches = TmtnBranchesDao.GetDropDownList()
            Department = TmtnDepartmentDao.GetDropDownList()
            Groups = TmtnEmployeeGroupsDao.GetDropDownList()
            Roles = TmtnRolesDao.GetDropDownList()

            Employees = TmtnEmployeesDao.GetDropDownList()


            For Each item In drList
                ' A fresh validator is made for each row and receives the lookup lists both in its
                ' constructor and in the call.
                Dim Validator = New ValidatorPersonEmployee(Cities, Department, Branches, Groups, Roles, Employees)
                Dim result As IList(Of ValidationFailure) = Validator.validator(item, Cities, Department, Branches, Groups, Roles, Employees)
                For Each obj In result
                    Dim ErrorEntry = New ValidationMessage()
                    ErrorEntry.Line = cont
                    ErrorEntry.propertyName = obj.PropertyName
                    ErrorEntry.errorMessage = obj.ErrorMessage
                    ' IIf evaluates both branches, then turns a Nothing attempted value into the
                    ' text "null" so the grid shows something.
                    ErrorEntry.attemptedValue = IIf(obj.AttemptedValue Is Nothing, "null", obj.AttemptedValue)
                    ValidationMessages.Add(ErrorEntry)
                Next
                cont = cont + 1
            Next

            ' Reached only when every row passed validation. Otherwise nothing is written and the
            ' message list is shown instead.
            If ValidationMessages.Count <= 0 Then

                ' Each new row takes the value read last and reads the next one from the sequence,
                ' so the sequence stays ahead of every id given here. Rows that update an existing
                ' person use no id.
                Dim SeqPerson = Util.GetSequence("TMTN_PERSONS_SEQ", Context)
                Dim SeqEmployees = Util.GetSequence("TMTN_EMPLOYEES_SEQ", Context)

                For Each Row As VMTN_PERSON_EMPLOYEE_VO1 In drList

                    ' The row's PER_UID decides the path: no match inserts a new person, and a
                    ' match updates the existing one in place.
                    Dim PersonVal As TMTN_PERSONS = TmtnPersonsDao.GetByUid(Row.PER_UID, Nothing)

                    ' Carries the person id, new or existing, into the employee lookup below.
                    Dim PerId As Long = 0

                    If PersonVal Is Nothing Then
                        Me.Person = New TMTN_PERSONS
                        Me.Person.PER_UID = Row.PER_UID
                        Me.Person.PER_FIRST_NAME = Row.PER_FIRST_NAME
                        Me.Person.PER_LAST_NAME = Row.PER_LAST_NAME
                        Me.Person.PER_UID_TYPE_ID = Row.PER_UID_TYPE_ID
                        Me.Person.PER_ADDRESS = Row.PER_ADDRESS
                        Me.Person.PER_GENDER_ID = Row.PER_GENDER_ID
                        Me.Person.PER_PHONE = Row.PER_PHONE
                        Me.Person.PER_CITY_ID = Row.PER_CITY_ID
                        Me.Person.PER_ENABLED = Row.PER_ENABLED
                        ' Display name is first name, one space, last name. For example, "Ana" and
                        ' "Ruiz" give "Ana Ruiz".
                        Me.Person.PER_NAME = Row.PER_FIRST_NAME & " " & Row.PER_LAST_NAME
                        Me.Person.PER_CREATED_BY = ctx.UserName
                        Me.Person.PER_CREATED_ON = DateTime.Now
                        Me.Person.PER_MODIFIED_BY = ctx.UserName
                        Me.Person.PER_MODIFIED_ON = DateTime.Now
                        Me.Person.PER_VERSION = 1
                        Me.Person.PER_DELETED = "N"
                        Me.Person.PER_VERSION = 1

                        Me.Person.PER_ID = SeqPerson
                        SeqPerson = Util.GetSequence("TMTN_PERSONS_SEQ", Context)
                        ' The new person is only added to the context here. It reaches the
                        ' database at SaveChanges, with the sequence value as its id.
                        PerId = Me.Person.PER_ID
                        Context.TMTN_PERSONS.Add(Me.Person)
                    Else

                        PersonVal.PER_UID = Row.PER_UID
                        PersonVal.PER_FIRST_NAME = Row.PER_FIRST_NAME
                        PersonVal.PER_LAST_NAME = Row.PER_LAST_NAME
                        PersonVal.PER_UID_TYPE_ID = Row.PER_UID_TYPE_ID
                        PersonVal.PER_ADDRESS = Row.PER_ADDRESS
                        PersonVal.PER_GENDER_ID = Row.PER_GENDER_ID
                        PersonVal.PER_PHONE = Row.PER_PHONE
                        PersonVal.PER_CITY_ID = Row.PER_CITY_ID
                        PersonVal.PER_ENABLED = Row.PER_ENABLED
                        PersonVal.PER_NAME = Row.PER_FIRST_NAME & " " & Row.PER_LAST_NAME
                        PersonVal.PER_MODIFIED_BY = ctx.UserName
                        PersonVal.PER_MODIFIED_ON = DateTime.Now
                        ' Version goes up by one per import, for example 3 to 4. PER_DELETED is
                        ' reset to "N", so a person marked deleted is restored.
                        PersonVal.PER_VERSION = PersonVal.PER_VERSION + 1
                        PersonVal.PER_DELETED = "N"
                        PerId = PersonVal.PER_ID
                    End If

                    ' The employee is matched by person id, not by row content. For a person
                    ' created in this pass, PerId is the sequence value just assigned.
                    Dim EmployeeVal As TMTN_EMPLOYEES = TmtnEmployeesDao.GetByPersonId(PerId)
                    If EmployeeVal Is Nothing Then
                        ' The field Me.Employee is replaced for each new row. The unqualified
                        ' Employee references below refer to the same field.
                        Me.Employee = New TMTN_EMPLOYEES
                        Employee.EMP_PERSON_ID = PerId
                        Employee.EMP_BRANCH_ID = Row.EMP_BRANCH_ID
                        Employee.EMP_GROUP_ID = Row.EMP_GROUP_ID
                        Employee.EMP_PHONE = Row.EMP_PHONE
                        Employee.EMP_SALARY = Row.EMP_SALARY
                        Employee.EMP_ROLE_ID = Row.EMP_ROLE_ID
                        Employee.EMP_EMAIL = Row.EMP_EMAIL
                        Employee.EMP_REPORT_TO = Row.EMP_REPORT_TO
                        Employee.EMP_DEPARTMENT_ID = Row.EMP_DEPARTMENT_ID
                        Employee.EMP_BIRTH_DATE = Row.EMP_BIRTH_DATE
                        Employee.EMP_HIRE_DATE = Row.EMP_HIRE_DATE
                        Employee.EMP_ENABLED = Row.EMP_ENABLED
                        Employee.EMP_CREATED_BY = ctx.UserName
                        Employee.EMP_CREATED_ON = Now
                        Employee.EMP_MODIFIED_BY = ctx.UserName
                        Employee.EMP_MODIFIED_ON = Now
                        Employee.EMP_VERSION = 1
                        Employee.EMP_DELETED = "N"
                        ' Uses the same take-then-read-next pattern as persons, so each inserted
                        ' employee gets a distinct sequence value.
                        Employee.EMP_ID = SeqEmployees
                        SeqEmployees = Util.GetSequence("TMTN_EMPLOYEES_SEQ", Context)
                        Context.TMTN_EMPLOYEES.Add(Me.Employee)
                    Else
                        EmployeeVal.EMP_BRANCH_ID = Row.EMP_BRANCH_ID
                        EmployeeVal.EMP_GROUP_ID = Row.EMP_GROUP_ID
                        EmployeeVal.EMP_PHONE = Row.EMP_PHONE
                        EmployeeVal.EMP_SALARY = Row.EMP_SALARY
                        EmployeeVal.EMP_ROLE_ID = Row.EMP_ROLE_ID
                        EmployeeVal.EMP_EMAIL = Row.EMP_EMAIL
                        EmployeeVal.EMP_REPORT_TO = Row.EMP_REPORT_TO
                        EmployeeVal.EMP_DEPARTMENT_ID = Row.EMP_DEPARTMENT_ID
                        EmployeeVal.EMP_BIRTH_DATE = Row.EMP_BIRTH_DATE
                        EmployeeVal.EMP_HIRE_DATE = Row.EMP_HIRE_DATE
                        EmployeeVal.EMP_ENABLED = Row.EMP_ENABLED
                        EmployeeVal.EMP_MODIFIED_BY = ctx.UserName
                        EmployeeVal.EMP_MODIFIED_ON = Now
                        ' Same versioning as persons. EMP_DELETED is also reset to "N" for an
                        ' employee that already exists.
                        EmployeeVal.EMP_VERSION = EmployeeVal.EMP_VERSION + 1
                        EmployeeVal.EMP_DELETED = "N"
                    End If

                Next
                ' One commit for all inserts and updates. If it throws, the catch below sets bad
                ' and no success message follows.
                Context.SaveChanges()
            End If
        Catch ex As Exception
            ' The exception text is shown from the worker thread, and bad stops RunWorkerCompleted
            ' from reporting success or binding rows.
            bad = True
            MessageBox.Show(ex.Message, "Alert", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Try
    End Sub
    ''' <summary>
    ''' Columns are looked up by name, so ColumnName must match a property of the list bound to
    ''' DataGridView1 or the indexer fails.
    ''' </summary>
    Private Sub ApplyCustomStyleDColumn(ColumnName As String, Header As String, Width As Integer, Index As Integer, Optional IsReadOnly As Boolean = True, Optional Align As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft)
        DataGridView1.Columns(ColumnName).Visible = True
        DataGridView1.Columns(ColumnName).HeaderText = Header
        DataGridView1.Columns(ColumnName).Width = Width
        DataGridView1.Columns(ColumnName).DisplayIndex = Index
        DataGridView1.Columns(ColumnName).ReadOnly = IsReadOnly
        DataGridView1.Columns(ColumnName).DefaultCellStyle.Alignment = Align
    End Sub
    ''' <summary>
    ''' Hides every column, then shows the four ValidationMessage fields in the order Line,
    ''' property, message, attempted value.
    ''' </summary>
    Private Sub ApplyCustomStyleDG1()
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.Visible = False
        Next
        ApplyCustomStyleDColumn("Line", "Linea", 70, 0, True, DataGridViewContentAlignment.MiddleLeft)
        ApplyCustomStyleDColumn("propertyName", "Columna", 130, 1, True, DataGridViewContentAlignment.MiddleLeft)
        ApplyCustomStyleDColumn("errorMessage", "Error", 600, 2, True, DataGridViewContentAlignment.MiddleLeft)
        ApplyCustomStyleDColumn("attemptedValue", "Variable", 80, 3, True, DataGridViewContentAlignment.MiddleLeft)
    End Sub

    ''' <summary>
    ''' Hides every column, then shows the imported row fields with display indexes 0 to 19. Person
    ''' fields come first, then employee fields. Any exception is rethrown unchanged.
    ''' </summary>
    Private Sub ApplyCustomStyleDG2()
        Try
            For Each column As DataGridViewColumn In DataGridView1.Columns
                column.Visible = False
            Next
            ApplyCustomStyleDColumn("PER_UID", "Identificación", 70, 0, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("PER_UID_TYPE_ID", "Tipo Identificación", 60, 1, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("PER_FIRST_NAME", "Nombres", 60, 2, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("PER_LAST_NAME", "Apellidos", 60, 3, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("PER_ADDRESS", "Dirección", 60, 4, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("PER_GENDER_ID", "Genero", 60, 5, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("PER_PHONE", "Telefono Tercero", 60, 6, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("PER_CITY_ID", "Ciudad", 60, 7, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("PER_ENABLED", "Habilitado", 60, 8, True, DataGridViewContentAlignment.MiddleLeft)

            ApplyCustomStyleDColumn("EMP_BRANCH_ID", "Sucursal", 60, 9, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("EMP_DEPARTMENT_ID", "Departamento", 60, 10, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("EMP_GROUP_ID", "Grupo", 60, 11, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("EMP_ROLE_ID", "Rol", 60, 12, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("EMP_REPORT_TO", "Jefe Inmediato", 60, 13, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("EMP_EMAIL", "Email", 60, 14, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("EMP_PHONE", "Telefono Empleado", 60, 15, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("EMP_BIRTH_DATE", "Fecha Nacimiento", 60, 16, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("EMP_SALARY", "Salario", 60, 17, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("EMP_HIRE_DATE", "Fecha Ingreso", 60, 18, True, DataGridViewContentAlignment.MiddleLeft)
            ApplyCustomStyleDColumn("EMP_ENABLED", "Habilitado", 60, 19, True, DataGridViewContentAlignment.MiddleLeft)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach DoWork and RunWorkerCompleted to
    ''' this worker.
    ''' </summary>
    Private WithEvents BackgroundWorker1 As New System.ComponentModel.BackgroundWorker()
    ''' <summary>
    ''' Returns early if a pass is running. Otherwise it shows the spinner, starts the worker and
    ''' disables the parent's navigation until RunWorkerCompleted re-enables Next.
    ''' </summary>
    Public Sub StartWorker1()
        If BackgroundWorker1.IsBusy = True Then
            Exit Sub
        End If

        LoadingCircle1.NumberSpoke = 90
        LoadingCircle1.SpokeThickness = 3
        LoadingCircle1.InnerCircleRadius = 20
        LoadingCircle1.OuterCircleRadius = 25
        LoadingCircle1.RotationSpeed = 10

        LoadingCircle1.Visible = True
        LoadingCircle1.Active = True
        BackgroundWorker1.RunWorkerAsync()

        ' CType throws if the parent form is another type. If ParentForm is Nothing, the button
        ' access throws instead.
        Dim frm As InterfaceItemsIBMDI = CType(ParentForm, InterfaceItemsIBMDI)
        frm.BtnBack.Enabled = False
        frm.BtnNext.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. It touches only data fields, not controls, apart from the
    ''' message box in the catch.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object,
         e As System.ComponentModel.DoWorkEventArgs) _
         Handles BackgroundWorker1.DoWork

        Try
            ' ValidateAndSaveRows handles its own exceptions, so RunWorkerCompleted still runs and
            ' picks a grid from ValidationMessages.
            ValidateAndSaveRows()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' There are three outcomes. If validation produced messages, they are shown in the grid. If
    ''' there were no messages and no exception, a success message is shown and the rows are
    ''' displayed. If there was an exception and no messages, only the spinner is hidden and the
    ''' grid is left as it was.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object,
                     e As System.ComponentModel.RunWorkerCompletedEventArgs) _
                     Handles BackgroundWorker1.RunWorkerCompleted
        Try
            LoadingCircle1.Visible = False
            LoadingCircle1.Active = False

            If ValidationMessages.Count > 0 Then
                MsgBox("Archivo con errores, por favor verificar:", MsgBoxStyle.Critical)
                DataGridView1.DataSource = ValidationMessages
                ApplyCustomStyleDG1()
            ElseIf Not bad Then
                ' The count is the number of input rows, so 25 rows report "25" whether each was
                ' inserted or updated.
                MsgBox("Se cargo correctamente la informaciín, se registraron: " & drList.Count & " Terceros/Empleados", MsgBoxStyle.Information)
                DataGridView1.DataSource = drList
                ApplyCustomStyleDG2()
            End If

            Dim frm As InterfaceItemsIBMDI = CType(ParentForm, InterfaceItemsIBMDI)
            ' Only Next is re-enabled here. Back, which StartWorker1 disabled, stays disabled in
            ' every outcome.
            frm.BtnNext.Enabled = True
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
