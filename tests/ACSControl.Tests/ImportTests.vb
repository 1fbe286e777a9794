Imports System.Windows.Forms
Imports ACSControl
Imports Xunit

''' <summary>
''' The bulk import wizard: InterfaceItemsIBMDI shows step 2 (InterfaceItemsIBForm2), which reads and previews a sheet
''' of empleados.xlsx, and step 3 (InterfaceItemsIBForm3). Each sheet has a header row and persons with an employee at
''' branch 1 who reports to employee 1, born 1990-01-02: Hoja1 holds 9221 Raul, and 9222 Olga and 9223 Sara, whose employees
''' are disabled (EMP_ENABLED N); Errores holds 9211 Ivan and 9212 Ines, whose branch 99 does not exist.
''' </summary>
Public Class ImportTests

    Public Sub New()
        LogIn()
    End Sub

    ''' <summary>Chooses empleados.xlsx and Sheet in the wizard and goes to step 2, which reads and previews it.</summary>
    Private Function Step2(Optional Sheet As String = "Hoja1$") As InterfaceItemsIBMDI
        Dim Wizard As New InterfaceItemsIBMDI()
        Wizard.Show()
        Wizard.TxtArchivo.Text = IO.Path.GetFullPath("empleados.xlsx")
        Wizard.TxtHoja.Text = Sheet
        Wizard.BtnNext.PerformClick()
        WaitFor(Function() Wizard.BtnNext.Enabled)
        Return Wizard
    End Function

    Private Shared Sub CloseWizard()
        Application.OpenForms.OfType(Of InterfaceItemsIBMDI)().Single().Close()
    End Sub

    ''' <summary>Goes on to step 3 and waits until it has validated (and saved) the rows.</summary>
    Private Function Step3(Wizard As InterfaceItemsIBMDI) As InterfaceItemsIBForm3
        Wizard.BtnNext.PerformClick()
        WaitFor(Function() Wizard.BtnNext.Enabled)
        Return CType(Wizard.PnlStep.Controls(0), InterfaceItemsIBForm3)
    End Function

    <Fact>
    Public Sub Step2_PreviewsTheSheetsRows()
        Dim Wizard = Step2()
        Dim Preview = CType(Wizard.PnlStep.Controls(0), InterfaceItemsIBForm2)
        Assert.Equal(3, Preview.DataGridView1.Rows.Count)
        Assert.Equal("Identificación", Preview.DataGridView1.Columns("PER_UID").HeaderText)
        Assert.Equal("9222", Preview.DataGridView1.Rows(1).Cells("PER_UID").Value)
        Assert.Equal("Olga", Preview.DataGridView1.Rows(1).Cells("PER_FIRST_NAME").Value)
        Assert.Equal(New Date(1990, 1, 2), Preview.DataGridView1.Rows(1).Cells("EMP_BIRTH_DATE").Value)
        Assert.True(Wizard.BtnBack.Enabled)
        CloseWizard()
        ' A sheet the file does not hold: the error is shown and nothing is previewed.
        Wizard = Step2("NoExiste$")
        Assert.Contains(Messages, Function(m) m.StartsWith("No sheet 'NoExiste'"))
        Assert.Equal(0, CType(Wizard.PnlStep.Controls(0), InterfaceItemsIBForm2).DataGridView1.Rows.Count)
        CloseWizard()
    End Sub

    ''' <summary>One bad row (a branch that does not exist): its error is listed and nothing is saved.</summary>
    <Fact>
    Public Sub Step3_ListsEachErrorWithItsLineAndSavesNothing()
        SqlExec("acs", "DELETE FROM TMTN_PERSONS WHERE PER_UID IN (:P0, :P1)", "9211", "9212")
        Dim Result = Step3(Step2("Errores$"))
        Assert.Contains("Archivo con errores, por favor verificar:", Messages)
        Dim Errors = CType(Result.DataGridView1.DataSource, List(Of ValidationMessage))
        Dim Only = Assert.Single(Errors)
        Assert.Equal(2L, Only.Line)
        Assert.Equal("EMP_BRANCH_ID", Only.propertyName)
        Assert.Equal(99L, Only.attemptedValue)
        Assert.Contains("Sucursal", Only.errorMessage)
        CloseWizard()
        Assert.Equal(0L, CLng(SqlValue("acs", "SELECT COUNT(*) FROM TMTN_PERSONS WHERE PER_UID IN (:P0, :P1)", "9211", "9212")))
    End Sub

    ''' <summary>Two new persons and an existing one: the new are inserted, the existing updated, each with its employee.</summary>
    <Fact>
    Public Sub Step3_InsertsNewAndUpdatesExistingPersonsAndEmployees()
        SqlExec("acs", "DELETE FROM TMTN_PERSONS WHERE PER_UID IN (:P0, :P1)", "9221", "9223")
        NewPerson(9222, "9222", "Olga", "Antes")
        SqlExec("acs", "INSERT INTO TMTN_EMPLOYEES (EMP_ID, EMP_PERSON_ID, EMP_BRANCH_ID, EMP_DEPARTMENT_ID, EMP_GROUP_ID, EMP_ROLE_ID, EMP_EMAIL, EMP_ENABLED, EMP_CREATED_ON, EMP_MODIFIED_ON, EMP_VERSION, EMP_DELETED) VALUES (:P0, :P0, :P1, :P2, :P2, :P2, :P3, :P4, NOW(), NOW(), :P2, :P5)",
                9222, 2, 1, "antes@example.com", "Y", "N")
        Step3(Step2())
        Assert.Contains("Se cargo correctamente la informaciín, se registraron: 3 Terceros/Empleados", Messages)
        CloseWizard()
        Dim NewId = CLng(SqlValue("acs", "SELECT MAX(PER_ID) FROM TMTN_PERSONS WHERE PER_UID IN (:P0, :P1)", "9221", "9223"))
        Assert.Equal("Raul Importado", SqlValue("acs", "SELECT PER_NAME FROM TMTN_PERSONS WHERE PER_UID = :P0", "9221"))
        Assert.Equal("sara@example.com", SqlValue("acs", "SELECT EMP_EMAIL FROM TMTN_EMPLOYEES WHERE EMP_PERSON_ID = :P0", NewId))
        Assert.Equal("N", SqlValue("acs", "SELECT EMP_ENABLED FROM TMTN_EMPLOYEES WHERE EMP_PERSON_ID = :P0", NewId))
        Assert.Equal("Olga Importado", SqlValue("acs", "SELECT PER_NAME FROM TMTN_PERSONS WHERE PER_ID = :P0", 9222))
        Assert.Equal(2L, CLng(SqlValue("acs", "SELECT PER_VERSION FROM TMTN_PERSONS WHERE PER_ID = :P0", 9222)))
        Assert.Equal("olga@example.com", SqlValue("acs", "SELECT EMP_EMAIL FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", 9222))
        Assert.Equal(1L, CLng(SqlValue("acs", "SELECT EMP_BRANCH_ID FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", 9222)))
        Assert.Equal("N", SqlValue("acs", "SELECT EMP_ENABLED FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", 9222))
        ' The updated employee keeps its creator and goes up one version.
        Assert.Equal(2L, CLng(SqlValue("acs", "SELECT EMP_VERSION FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", 9222)))
        Assert.IsType(Of DBNull)(SqlValue("acs", "SELECT EMP_CREATED_BY FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", 9222))
        ' The sequences are ahead of the ids given, so the next person or employee created does not collide.
        Assert.True(CLng(SqlValue("acs", "SELECT TMTN_PERSONS_SEQ.NEXTVAL FROM DUAL")) > NewId)
        Dim EmpId = CLng(SqlValue("acs", "SELECT EMP_ID FROM TMTN_EMPLOYEES WHERE EMP_PERSON_ID = :P0", NewId))
        Assert.True(CLng(SqlValue("acs", "SELECT TMTN_EMPLOYEES_SEQ.NEXTVAL FROM DUAL")) > EmpId)
    End Sub

    ''' <summary>The save fails (a row already holds the id the sequence gives): the error is shown, not a success.</summary>
    <Fact>
    Public Sub Step3_AFailedSaveIsNotReportedAsSuccess()
        SqlExec("acs", "DELETE FROM TMTN_PERSONS WHERE PER_UID IN (:P0, :P1)", "9221", "9223")
        Dim Taken = CLng(SqlValue("acs", "SELECT TMTN_PERSONS_SEQ.NEXTVAL FROM DUAL")) + 1
        NewPerson(Taken, "9230", "Ocupa", "Id")
        Step3(Step2())
        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Se cargo correctamente"))
        Assert.Contains("An error occurred while updating the entries. See the inner exception for details.", Messages)
        CloseWizard()
        Assert.Equal(0L, CLng(SqlValue("acs", "SELECT COUNT(*) FROM TMTN_PERSONS WHERE PER_UID IN (:P0, :P1)", "9221", "9223")))
    End Sub

End Class
