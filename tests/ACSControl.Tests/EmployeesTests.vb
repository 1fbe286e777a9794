Imports System.Windows.Forms
Imports ACSControl
Imports Xunit

''' <summary>CreateEditEmployeesDialog: find the person, create or edit the employee, push it to the reader.</summary>
Public Class EmployeesTests

    ''' <summary>
    ''' xUnit makes a new instance for each Fact, so LogIn runs before every test.
    ''' </summary>
    Public Sub New()
        LogIn()
    End Sub

    Private Shared Function Open() As CreateEditEmployeesDialog
        Dim Dialog = Shown(New CreateEditEmployeesDialog())
        ' Open returns only once the boss combo has a data source, so later SelectedValue settings
        ' find the combo's items loaded.
        WaitFor(Function() Dialog.CmbImmediateBoss.DataSource IsNot Nothing)
        Return Dialog
    End Function

    ''' <summary>The enabled sync flow of the test machine, with the key AcsJobDao.TmtnEmployeesDao passes.</summary>
    Private Shared Sub SyncFlowToReader()
        ' Any flow for ScreensMachine is replaced by flow 9100. Its password is reader_pw
        ' encrypted with this key string, so the key must match the one the DAO decrypts with.
        Db.SyncFlowTo(9100, "lector pruebas", ScreensMachine, "<CRYPTO_KEY>")
    End Sub

    <Fact>
    Public Sub Search_ShowsThePersonAndTheirEmployee()
        Dim Dialog = Open()
        Dialog.CedulaTextBox.Text = "79300400"
        Dialog.BtnBuscarTercero.PerformClick()
        Assert.Equal("Carlos Pérez", Dialog.LblPersonName.Text)
        Assert.Equal("carlos.perez@example.com", Dialog.EMAILTextBox.Text)
        Assert.Equal(3L, Dialog.CmbRoles.SelectedValue)
        Assert.Equal(1L, Dialog.CmbSucursales.SelectedValue)
        ' The masked date reads day first: 15/07/2019 is 15 July 2019.
        Assert.Equal("15/07/2019", Dialog.MtbDateAdmission.Text)

        ' 000 matches no person, so the search only raises the message checked below.
        Dialog.CedulaTextBox.Text = "000"
        Dialog.BtnBuscarTercero.PerformClick()
        WaitFor(Function() Messages.Contains("Documento no registrado."))
        Dialog.Close()
    End Sub

    ''' <summary>The person searched before had an employee: the form must go back to creating one.</summary>
    <Fact>
    Public Sub Create_SavesTheEmployeeAndPushesItToTheReader()
        NewPerson(9101, "9101", "Marta", "Rojas")
        SyncFlowToReader()
        Dim Dialog = Open()
        ' Searching a person who already has an employee puts the dialog into editing. The second
        ' search, for 9101 who has none, checks that it turns back to creating.
        Dialog.CedulaTextBox.Text = "79300400"
        Dialog.BtnBuscarTercero.PerformClick()
        Dialog.CedulaTextBox.Text = "9101"
        Dialog.BtnBuscarTercero.PerformClick()
        Assert.Equal("Marta Rojas", Dialog.LblPersonName.Text)
        Dialog.CmbCities.SelectedValue = 1L
        Dialog.CmbSucursales.SelectedValue = 2L
        Dialog.CmbDeparment.SelectedValue = 2L
        Dialog.CmbGroups.SelectedValue = 2L
        Dialog.CmbRoles.SelectedValue = 2L
        Dialog.CmbImmediateBoss.SelectedValue = 1L
        Dialog.TELEFONO_TextBox.Text = "6019101"
        Dialog.SALARIO_ACTUALTextBox.Text = "3000000"
        Dialog.EMAILTextBox.Text = "marta.rojas@example.com"
        Dialog.MtbDateAdmission.Text = "01/02/2024"
        Dialog.BtnGuardar.PerformClick()
        WaitFor(Function() Messages.Contains("Empleado Guardado Correctamente"))
        Dialog.Close()

        ' The reader rows below are looked up with the EMP_ID given in acs, so the push is
        ' expected to keep the same id.
        Dim EmpId = SqlValue("acs", "SELECT EMP_ID FROM TMTN_EMPLOYEES WHERE EMP_PERSON_ID = :P0", 9101)
        ' The typed 01/02/2024 is read day first and saved as 1 February 2024.
        Assert.Equal(New Date(2024, 2, 1), SqlValue("acs", "SELECT EMP_HIRE_DATE FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", EmpId))
        Assert.Equal("marta.rojas@example.com", SqlValue("acsreader", "SELECT EMP_EMAIL FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", EmpId))
        Assert.Equal(2L, CLng(SqlValue("acsreader", "SELECT EMP_BRANCH_ID FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", EmpId)))
    End Sub

    ''' <summary>The employee had no hire date nor salary: the salary of the employee searched before is not kept, the hire date typed is saved too, and the version goes up by one.</summary>
    <Fact>
    Public Sub Edit_SavesTheChangesAndPushesThemToTheReader()
        NewPerson(9102, "9102", "Luis", "Mora")
        SyncFlowToReader()
        ' P0 fills both EMP_ID and EMP_PERSON_ID, so the employee id is 9102. P1 (1) fills branch,
        ' department, group, role, boss and version. The salary is NULL.
        SqlExec("acs", "INSERT INTO TMTN_EMPLOYEES (EMP_ID, EMP_PERSON_ID, EMP_BRANCH_ID, EMP_DEPARTMENT_ID, EMP_GROUP_ID, EMP_ROLE_ID, EMP_REPORT_TO, EMP_EMAIL, EMP_PHONE, EMP_SALARY, EMP_ENABLED, EMP_CREATED_ON, EMP_MODIFIED_ON, EMP_VERSION, EMP_DELETED) VALUES (:P0, :P0, :P1, :P1, :P1, :P1, :P1, :P2, :P3, NULL, :P4, NOW(), NOW(), :P1, :P5)",
                9102, 1, "luis@example.com", "6019102", "Y", "N")
        Call New AcsJobDao.TmtnEmployeesDao(False, 1, ScreensMachine).LoadEmployees(9102L)
        Dim Dialog = Open()
        Dialog.CedulaTextBox.Text = "79300400"
        Dialog.BtnBuscarTercero.PerformClick()
        Dialog.CedulaTextBox.Text = "9102"
        Dialog.BtnBuscarTercero.PerformClick()
        Assert.Equal("luis@example.com", Dialog.EMAILTextBox.Text)
        ' The salary stays empty even though the employee searched first had one, so no value is
        ' carried over between searches.
        Assert.Equal("", Dialog.SALARIO_ACTUALTextBox.Text)
        Dialog.SALARIO_ACTUALTextBox.Text = "1000"
        Dialog.EMAILTextBox.Text = "luis.mora@example.com"
        Dialog.MtbDateAdmission.Text = "15/03/2021"
        Dialog.BtnGuardar.PerformClick()
        WaitFor(Function() Messages.Contains("Empleado Editado Correctamente"))
        Dialog.Close()

        Dim Employee = "SELECT {0} FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0"
        Assert.Equal(New Date(2021, 3, 15), SqlValue("acs", String.Format(Employee, "EMP_HIRE_DATE"), 9102))
        ' The employee was inserted with version 1, so one edit should leave it at 2.
        Assert.Equal(2L, CLng(SqlValue("acs", String.Format(Employee, "EMP_VERSION"), 9102)))
        Assert.Equal("luis.mora@example.com", SqlValue("acsreader", String.Format(Employee, "EMP_EMAIL"), 9102))
        Assert.Equal(New Date(2021, 3, 15), SqlValue("acsreader", String.Format(Employee, "EMP_HIRE_DATE"), 9102))
    End Sub

    ''' <summary>A person not yet registered is made from the dialog's new-person button, and then found.</summary>
    <Fact>
    Public Sub NewPerson_SavesThePersonToBeFound()
        ' 9103 is removed first, so the new-person button creates the person rather than finding
        ' an old row.
        SqlExec("acs", "DELETE FROM TMTN_PERSONS WHERE PER_UID = :P0", "9103")
        Dim Dialog = Open()
        Dialog.CedulaTextBox.Text = "9103"
        Dialog.BtnEmployeeNew.PerformClick()
        Dim Person = Window(Of CreateEditPersonDialog)()
        Assert.Equal("9103", Person.TxtUid.Text)
        Person.TxtFirstName.Text = "Pedro"
        Person.TxtLastName.Text = "Suárez"
        Person.CmbUidTypes.SelectedValue = 1L
        Person.CmbGenders.SelectedValue = 2L
        Person.CmbCities.SelectedValue = 2L
        Person.BtnGuardar.PerformClick()
        WaitFor(Function() Messages.Contains("Persona Guardada Correctamente"))
        Assert.Equal(DialogResult.OK, Person.DialogResult)

        Dialog.BtnBuscarTercero.PerformClick()
        Assert.Equal("Pedro Suárez", Dialog.LblPersonName.Text)
        Dialog.Close()
        ' City 2 was chosen in the person dialog at step 638.
        Assert.Equal(2L, CLng(SqlValue("acs", "SELECT PER_CITY_ID FROM TMTN_PERSONS WHERE PER_UID = :P0", "9103")))
    End Sub

End Class
