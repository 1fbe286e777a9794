Imports System.Threading
Imports System.Windows.Forms
Imports ACSControl
Imports Xunit

''' <summary>
''' What the employee and import screen tests share: the login, rows in the control ("acs") and reader
''' ("acsreader") databases, and a screen run that pumps the message loop and answers each message box.
''' </summary>
Module EmployeeScreens
    Public Const Machine As String = "TEST-EMPLOYEES"

    ''' <summary>A person with no employee (any earlier employee of that id is removed from both databases).</summary>
    Public Sub NewPerson(Id As Long, Uid As String, FirstName As String, LastName As String)
        SqlExec("acs", "DELETE FROM TMTN_PERSONS WHERE PER_ID = :P0 OR PER_UID = :P1", Id, Uid)
        SqlExec("acs", "DELETE FROM TMTN_EMPLOYEES WHERE EMP_PERSON_ID = :P0", Id)
        SqlExec("acsreader", "DELETE FROM TMTN_EMPLOYEES WHERE EMP_PERSON_ID = :P0", Id)
        SqlExec("acs", "INSERT INTO TMTN_PERSONS (PER_ID, PER_UID_TYPE_ID, PER_UID, PER_FIRST_NAME, PER_LAST_NAME, PER_NAME, PER_GENDER_ID, PER_CITY_ID, PER_ENABLED, PER_CREATED_ON, PER_MODIFIED_ON, PER_VERSION, PER_DELETED) VALUES (:P0, 1, :P1, :P2, :P3, :P4, 1, 1, 'Y', NOW(), NOW(), 1, 'N')", Id, Uid, FirstName, LastName, FirstName & " " & LastName)
    End Sub

    ''' <summary>The enabled sync flow of the test machine, with the key AcsJobDao.TmtnEmployeesDao passes.</summary>
    Public Sub SyncFlowToReader()
        Db.SyncFlowTo(9100, "lector pruebas", Machine, "<CRYPTO_KEY>")
    End Sub
End Module

''' <summary>
''' A screen run on the test's thread: logged in as admin at branch 1 on the test machine, with the
''' message loop's synchronization context (so background workers report back on this thread), and
''' every message box answered with OK and its text kept in Messages.
''' </summary>
Public Class ScreenRun
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Previous As SynchronizationContext = SynchronizationContext.Current
    Private WithEvents Closer As New System.Windows.Forms.Timer With {.Interval = 100}

    Public Sub New()
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        References.ctx = New SecurityContext()
        Using Context As New AcsContext
            References.ctx.Login("admin", "admin", Context.TMTN_BRANCHES.Single(Function(b) b.BRC_ID = 1))
        End Using
        AppModule.MachineId = Machine
        Closer.Start()
    End Sub

    ''' <summary>Mono shows a message box as a form of its own, which keeps the text in msgbox_text.</summary>
    Private Sub Closer_Tick(sender As Object, e As EventArgs) Handles Closer.Tick
        For Each Box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(CStr(Box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Box)))
            ' A box a background worker shows runs on that worker's thread.
            If Box.InvokeRequired Then Box.BeginInvoke(New MethodInvoker(AddressOf Box.Close)) Else Box.Close()
        Next
    End Sub

    ''' <summary>Pumps the message loop until Done holds (at most 60 s).</summary>
    Public Sub WaitFor(Done As Func(Of Boolean))
        Dim Limit = Date.Now.AddSeconds(60)
        Do Until Done() OrElse Date.Now > Limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.True(Done(), "timed out")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Stop()
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        SynchronizationContext.SetSynchronizationContext(Previous)
    End Sub
End Class

''' <summary>CreateEditEmployeesDialog: find the person, create or edit the employee, push it to the reader.</summary>
Public Class EmployeesTests

    Private Function Open(Screen As ScreenRun) As CreateEditEmployeesDialog
        Dim Dialog As New CreateEditEmployeesDialog()
        Dialog.Show()
        Screen.WaitFor(Function() Dialog.CmbImmediateBoss.DataSource IsNot Nothing)
        Return Dialog
    End Function

    <Fact>
    Public Sub Search_ShowsThePersonAndTheirEmployee()
        Using Screen As New ScreenRun()
            Dim Dialog = Open(Screen)
            Dialog.CedulaTextBox.Text = "79300400"
            Dialog.BtnBuscarTercero.PerformClick()
            Assert.Equal("Carlos Pérez", Dialog.LblPersonName.Text)
            Assert.Equal("carlos.perez@example.com", Dialog.EMAILTextBox.Text)
            Assert.Equal(3L, Dialog.CmbRoles.SelectedValue)
            Assert.Equal(1L, Dialog.CmbSucursales.SelectedValue)
            Assert.Equal("15/07/2019", Dialog.MtbDateAdmission.Text)

            Dialog.CedulaTextBox.Text = "000"
            Dialog.BtnBuscarTercero.PerformClick()
            Screen.WaitFor(Function() Screen.Messages.Contains("Documento no registrado."))
        End Using
    End Sub

    ''' <summary>The person searched before had an employee: the form must go back to creating one.</summary>
    <Fact>
    Public Sub Create_SavesTheEmployeeAndPushesItToTheReader()
        NewPerson(9101, "9101", "Marta", "Rojas")
        SyncFlowToReader()
        Using Screen As New ScreenRun()
            Dim Dialog = Open(Screen)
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
            Screen.WaitFor(Function() Screen.Messages.Contains("Empleado Guardado Correctamente"))
        End Using
        Dim EmpId = SqlValue("acs", "SELECT EMP_ID FROM TMTN_EMPLOYEES WHERE EMP_PERSON_ID = 9101")
        Assert.Equal(New Date(2024, 2, 1), SqlValue("acs", "SELECT EMP_HIRE_DATE FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", EmpId))
        Assert.Equal("marta.rojas@example.com", SqlValue("acsreader", "SELECT EMP_EMAIL FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", EmpId))
        Assert.Equal(2L, CLng(SqlValue("acsreader", "SELECT EMP_BRANCH_ID FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", EmpId)))
    End Sub

    ''' <summary>The employee had no hire date: the one typed is saved too, and the version goes up by one.</summary>
    <Fact>
    Public Sub Edit_SavesTheChangesAndPushesThemToTheReader()
        NewPerson(9102, "9102", "Luis", "Mora")
        SyncFlowToReader()
        SqlExec("acs", "INSERT INTO TMTN_EMPLOYEES (EMP_ID, EMP_PERSON_ID, EMP_BRANCH_ID, EMP_DEPARTMENT_ID, EMP_GROUP_ID, EMP_ROLE_ID, EMP_REPORT_TO, EMP_EMAIL, EMP_PHONE, EMP_SALARY, EMP_ENABLED, EMP_CREATED_ON, EMP_MODIFIED_ON, EMP_VERSION, EMP_DELETED) VALUES (9102, 9102, 1, 1, 1, 1, 1, 'luis@example.com', '6019102', 1000, 'Y', NOW(), NOW(), 1, 'N')")
        Call New AcsJobDao.TmtnEmployeesDao(False, 1, Machine).LoadEmployees(9102L)
        Using Screen As New ScreenRun()
            Dim Dialog = Open(Screen)
            Dialog.CedulaTextBox.Text = "9102"
            Dialog.BtnBuscarTercero.PerformClick()
            Assert.Equal("luis@example.com", Dialog.EMAILTextBox.Text)
            Dialog.EMAILTextBox.Text = "luis.mora@example.com"
            Dialog.MtbDateAdmission.Text = "15/03/2021"
            Dialog.BtnGuardar.PerformClick()
            Screen.WaitFor(Function() Screen.Messages.Contains("Empleado Editado Correctamente"))
        End Using
        Assert.Equal(New Date(2021, 3, 15), SqlValue("acs", "SELECT EMP_HIRE_DATE FROM TMTN_EMPLOYEES WHERE EMP_ID = 9102"))
        Assert.Equal(2L, CLng(SqlValue("acs", "SELECT EMP_VERSION FROM TMTN_EMPLOYEES WHERE EMP_ID = 9102")))
        Assert.Equal("luis.mora@example.com", SqlValue("acsreader", "SELECT EMP_EMAIL FROM TMTN_EMPLOYEES WHERE EMP_ID = 9102"))
        Assert.Equal(New Date(2021, 3, 15), SqlValue("acsreader", "SELECT EMP_HIRE_DATE FROM TMTN_EMPLOYEES WHERE EMP_ID = 9102"))
    End Sub

    ''' <summary>New person, then OK and Cancel, each closing with its result.</summary>
    <Fact>
    Public Sub Buttons_NewPersonSavesThePerson_OkAndCancelClose()
        SqlExec("acs", "DELETE FROM TMTN_PERSONS WHERE PER_UID = '9103'")
        Using Screen As New ScreenRun()
            Dim Dialog = Open(Screen)
            Dialog.CedulaTextBox.Text = "9103"
            Dialog.BtnEmployeeNew.PerformClick()
            Dim Person = Application.OpenForms.OfType(Of CreateEditPersonDialog).Single()
            Assert.Equal("9103", Person.TxtUid.Text)
            Person.TxtFirstName.Text = "Pedro"
            Person.TxtLastName.Text = "Suárez"
            Person.CmbUidTypes.SelectedValue = 1L
            Person.CmbGenders.SelectedValue = 2L
            Person.CmbCities.SelectedValue = 2L
            Person.BtnGuardar.PerformClick()
            Screen.WaitFor(Function() Screen.Messages.Contains("Persona Guardada Correctamente"))
            Assert.Equal(DialogResult.OK, Person.DialogResult)

            Dialog.BtnBuscarTercero.PerformClick()
            Assert.Equal("Pedro Suárez", Dialog.LblPersonName.Text)
            Dialog.Cancel_Button.PerformClick()
            Assert.Equal(DialogResult.Cancel, Dialog.DialogResult)

            Dim Other = Open(Screen)
            Other.OK_Button.PerformClick()
            Assert.Equal(DialogResult.OK, Other.DialogResult)
        End Using
        Assert.Equal(2L, CLng(SqlValue("acs", "SELECT PER_CITY_ID FROM TMTN_PERSONS WHERE PER_UID = '9103'")))
    End Sub

End Class
