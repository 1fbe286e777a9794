Imports System.IO
Imports System.Windows.Forms
Imports ACSControl
Imports Xunit

''' <summary>
''' The visit jobs of QueryVisitsForm and CreateEditVisitsForm. The test machine has one sync flow, to the
''' reader database acsreader; labels go to a spool folder of their own (the winspool.drv stand-in).
''' </summary>
Public Class VisitsTests
    ''' <summary>
    ''' A new folder per instance, so a label written by another test is never read.
    ''' </summary>
    Private ReadOnly Spool As String = Path.Combine(Path.GetTempPath(), "acs-spool-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The path where the first label printed lands.
    ''' </summary>
    Private ReadOnly Label As String = Path.Combine(Spool, "Argox OS-2130D PPLA", "1.prn")

    Public Sub New()
        ' Set before the login and before any form, so every label of this class goes to Spool.
        Environment.SetEnvironmentVariable("ACS_SPOOL_DIR", Spool)
        Screens.LogIn()
        ' The reader password as TrecVisitsDao decrypts it (with the key it passes).
        Db.SyncFlowTo(910, "Lector de pruebas", ScreensMachine, "Crypt0")
    End Sub

    ''' <summary>A visit of the person (company 2, employee 2) valid until Days from today at 18:00; gives back its VST_ID.</summary>
    Private Shared Function NewVisit(PersonId As Long, Days As Integer) As Long
        ' The id is taken from the sequence first, so it is known to be returned.
        Dim Id = CLng(Db.Scalar("SELECT TREC_VISITS_SEQ.NEXTVAL FROM DUAL"))
        ' Written straight to the table at version 1, not deleted, for company 2 and employee 2;
        ' Days 2 gives the day after tomorrow at 18:00.
        Db.Scalar("INSERT INTO TREC_VISITS (VST_ID, VST_BRANCH_ID, VST_PERSON_ID, VST_ORGANIZATION_ID, VST_EMPLOYEE_ID, VST_REASON, VST_EFFECTIVE_DATE, VST_CREATED_BY, VST_CREATED_ON, VST_MODIFIED_BY, VST_MODIFIED_ON, VST_VERSION, VST_DELETED) VALUES (:P0, :P1, :P2, :P3, :P4, :P5, :P6, :P7, NOW(), :P8, NOW(), :P9, :P10)",
                  Id, 1, PersonId, 2, 2, "Entrega", Date.Today.AddDays(Days).AddHours(18), "admin", "admin", 1, "N")
        Return Id
    End Function

    Private Shared Function Searched(Screen As QueryVisitsForm) As QueryVisitsForm
        Search(Screen)
        Return Screen
    End Function

    ''' <summary>Opens the add (or edit) form from the grid's button and waits until its lists are bound.</summary>
    Private Shared Function Opened(Button As ToolStripItem) As CreateEditVisitsForm
        Button.PerformClick()
        ' Single throws if none or more than one such form is open, so an earlier test's form left
        ' open breaks it.
        Dim Form = Application.OpenForms.OfType(Of CreateEditVisitsForm)().Single()
        WaitFor(Function() Form.CmbEmployee.DataSource IsNot Nothing)
        Return Form
    End Function

    Private Shared Function Mask(Days As Integer) As String
        ' The same 18:00 that NewVisit uses, so a validity typed here matches the dates asserted
        ' from the database.
        Return Date.Today.AddDays(Days).ToString("dd/MM/yyyy") & " 18:00"
    End Function

    <Fact>
    Public Sub SearchFiltersByCompanyEmployeeValidityVehicleAndCheckIn()
        Dim Screen = Shown(New QueryVisitsForm())
        WaitFor(Function() Screen.BtnSearch.Enabled)
        Screen.CmbCompany.SelectedValue = 2L
        Screen.CmbFunctionary.SelectedValue = 2L
        ' Validity from midnight today, with check-in dates limited to yesterday only.
        Screen.MskValidity.Text = Date.Today.ToString("dd/MM/yyyy") & " 00:00"
        Screen.TxtVehicle.Text = "XYZ789"
        Screen.ChkDates.Checked = True
        Screen.DtpStartDate.Value = Date.Today.AddDays(-1)
        Screen.DtpEndDate.Value = Date.Today.AddDays(-1)
        Searched(Screen)
        ' The seeded visit 2: Contratistas del Norte, Carlos Pérez, valid tomorrow, truck XYZ789, in and out yesterday.
        Assert.Equal({"2"}, Column(Screen.BRIVIVIADatagridControl1, "VST_ID"))

        ' Company 1 with no employee, vehicle or dates and a validity three days ahead.
        Screen.CmbCompany.SelectedValue = 1L
        Screen.CmbFunctionary.SelectedIndex = -1
        Screen.TxtVehicle.Text = ""
        Screen.ChkDates.Checked = False
        Screen.MskValidity.Text = Date.Today.AddDays(3).ToString("dd/MM/yyyy") & " 00:00"
        Searched(Screen)
        Dim Found = Column(Screen.BRIVIVIADatagridControl1, "VST_ID")
        Assert.Contains("1", Found)
        ' Visit 2 belongs to company 2, so it drops out.
        Assert.DoesNotContain("2", Found)
        Screen.Close()
    End Sub

    <Fact>
    Public Sub AddingAVisitSavesItPushesItToTheReaderRefreshesTheGridAndPrintsItsLabel()
        Dim PersonId = NewVisitor("Visitante Nuevo")
        Dim Screen = Searched(Shown(New QueryVisitsForm()))
        Dim Form = Opened(Screen.BRIVIVIADatagridControl1.BRIVIVIABotonAgregar)
        ' A visitor's uid is 9 followed by the id NewVisitor returned, in every test of this
        ' class.
        Form.TxtPersonUid.Text = "9" & PersonId
        Form.TxtMotive.Text = "Mantenimiento"
        Form.CmbCompany.SelectedValue = 1L
        Form.CmbEmployee.SelectedValue = 1L
        Form.MskValidity.Text = Mask(3)
        Form.TxtVehicle.Text = "ABC123"
        Form.ChkPrint.Checked = True

        Loading(Screen.BRIVIVIADatagridControl1, AddressOf Form.BtnSave.PerformClick)

        ' The scalar reads the single visit of this new visitor.
        Dim VisitId = CLng(Db.Scalar("SELECT VST_ID FROM TREC_VISITS WHERE VST_PERSON_ID = :P0", PersonId))
        Assert.Equal("admin", Db.Scalar("SELECT VST_CREATED_BY FROM TREC_VISITS WHERE VST_ID = :P0", VisitId))
        ' Read from the acsreader schema: the visit reached the reader database with the validity
        ' Mask(3) typed.
        Assert.Equal(Date.Today.AddDays(3).AddHours(18), CDate(Db.Scalar("SELECT VST_EFFECTIVE_DATE FROM acsreader.TREC_VISITS WHERE VST_ID = :P0", VisitId)))
        Assert.True(Form.IsDisposed)
        ' The grid was refreshed and now shows the new visit.
        Assert.Contains(VisitId.ToString(), Column(Screen.BRIVIVIADatagridControl1, "VST_ID"))
        Dim Printed = File.ReadAllText(Label)
        Assert.Contains("9" & PersonId, Printed)
        Assert.Contains("Visitante Nuevo", Printed)
        Assert.Contains("FT-02", Printed)
        Screen.Close()
    End Sub

    <Fact>
    Public Sub EditingAVisitInForceMovesItsValidityKeepsItsCreatorAndUpdatesTheReader()
        Dim PersonId = NewVisitor("Visitante Editado")
        Dim VisitId = NewVisit(PersonId, 2)
        Dim Screen = Shown(New QueryVisitsForm())
        WaitFor(Function() Screen.BtnSearch.Enabled)
        ' Company 2, the company NewVisit gives every visit.
        Screen.CmbCompany.SelectedValue = 2L
        Searched(Screen)
        Pick(Screen.BRIVIVIADatagridControl1, "VST_ID", VisitId)
        Dim Form = Opened(Screen.BRIVIVIADatagridControl1.BRIVIVIABotonEditar)
        ' The edit form is ready once it shows this visitor's uid.
        WaitFor(Function() Form.TxtPersonUid.Text = "9" & PersonId)
        Form.MskValidity.Text = Mask(5)

        Loading(Screen.BRIVIVIADatagridControl1, AddressOf Form.BtnSave.PerformClick)

        Assert.Equal(Date.Today.AddDays(5).AddHours(18), CDate(Db.Scalar("SELECT VST_EFFECTIVE_DATE FROM TREC_VISITS WHERE VST_ID = :P0", VisitId)))
        Assert.Equal("admin", Db.Scalar("SELECT VST_CREATED_BY FROM TREC_VISITS WHERE VST_ID = :P0", VisitId))
        ' The reader holds the row at the version the edit gave it, one past the 1 it was created
        ' with.
        Assert.Equal(2L, CLng(Db.Scalar("SELECT VST_VERSION FROM acsreader.TREC_VISITS WHERE VST_ID = :P0", VisitId)))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub DeletingAVisitMarksItDeletedAndTakesItOffTheGrid()
        Dim VisitId = NewVisit(NewVisitor("Visitante Borrado"), 2)
        Dim Screen = Searched(Shown(New QueryVisitsForm()))
        Pick(Screen.BRIVIVIADatagridControl1, "VST_ID", VisitId)

        Loading(Screen.BRIVIVIADatagridControl1, AddressOf Screen.BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.PerformClick)

        ' The row stays, only marked deleted.
        Assert.Equal("Y", Db.Scalar("SELECT VST_DELETED FROM TREC_VISITS WHERE VST_ID = :P0", VisitId))
        Assert.DoesNotContain(VisitId.ToString(), Column(Screen.BRIVIVIADatagridControl1, "VST_ID"))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub PrintingFromTheGridSendsTheVisitsFT02Label()
        Dim PersonId = NewVisitor("Visitante Impreso")
        Dim VisitId = NewVisit(PersonId, 1)
        Dim Screen = Searched(Shown(New QueryVisitsForm()))
        Pick(Screen.BRIVIVIADatagridControl1, "VST_ID", VisitId)

        Screen.BRIVIVIADatagridControl1.BRIVIVIAToolBarr.Items("BtnToPrint").PerformClick()

        Dim Printed = File.ReadAllText(Label)
        ' The visitor's uid must follow that label field prefix directly.
        Assert.Contains("1e6303200150125" & "9" & PersonId, Printed)
        Assert.Contains("Visitante Impreso", Printed)
        Assert.Contains("Entrega", Printed)
        Assert.Contains("FT-02", Printed)
        Screen.Close()
    End Sub

    <Fact>
    Public Sub ANewVisitMayNotOverlapOneInForceNorRunPastThirtyDays()
        Dim InForce = NewVisitor("Visitante Frecuente")
        ' Valid two days from now, so a new visit for this person overlaps it.
        NewVisit(InForce, 2)
        Dim Returning = NewVisitor("Visitante de Regreso")
        ' Expired yesterday, so it blocks no new visit.
        NewVisit(Returning, -1)
        Dim Form = Shown(New CreateEditVisitsForm(References.ctx, Util.Action.Create, 0))
        WaitFor(Function() Form.CmbEmployee.DataSource IsNot Nothing)
        Form.TxtPersonUid.Text = "9" & InForce
        Form.TxtMotive.Text = "Auditoría"
        Form.CmbCompany.SelectedValue = 1L
        Form.CmbEmployee.SelectedValue = 1L
        Form.MskValidity.Text = Mask(5)
        ' Refused: the new visit would overlap the one in force.
        Form.BtnSave.PerformClick()

        Form.TxtPersonUid.Text = "9" & Returning
        Form.MskValidity.Text = Mask(31)
        ' Refused: 31 days is past the limit, even for a returning visitor.
        Form.BtnSave.PerformClick()
        ' A first visit is held to the 30 days too.
        Dim First = NewVisitor("Visitante Primero")
        Form.TxtPersonUid.Text = "9" & First
        Form.BtnSave.PerformClick()
        ' Exactly these three messages in this order, one for each refused save and nothing more.
        Assert.Equal({Util.GetResxMessage("AppValidateVisitEfectiveDateLbl"), "La vigencia de la visita no debe superar los 30 días", "La vigencia de la visita no debe superar los 30 días"}, Messages)
        Assert.Equal(0L, CLng(Db.Scalar("SELECT COUNT(*) FROM TREC_VISITS WHERE VST_PERSON_ID = :P0", First)))

        Form.TxtPersonUid.Text = "9" & Returning
        Form.MskValidity.Text = Mask(29)
        ' 29 days is within the limit and this visitor's only visit has expired, so it is saved.
        Form.BtnSave.PerformClick()
        Assert.Equal(1L, CLng(Db.Scalar("SELECT COUNT(*) FROM TREC_VISITS WHERE VST_PERSON_ID = :P0", InForce)))
        ' The expired visit plus the one just saved.
        Assert.Equal(2L, CLng(Db.Scalar("SELECT COUNT(*) FROM TREC_VISITS WHERE VST_PERSON_ID = :P0", Returning)))
    End Sub

    <Fact>
    Public Sub AnsweringNoSavesNothingAndPrintsNothing()
        Dim PersonId = NewVisitor("Visitante Indeciso")
        Dim Form = Shown(New CreateEditVisitsForm(References.ctx, Util.Action.Create, 0))
        WaitFor(Function() Form.CmbEmployee.DataSource IsNot Nothing)
        Form.TxtPersonUid.Text = "9" & PersonId
        Form.TxtMotive.Text = "Auditoría"
        Form.CmbCompany.SelectedValue = 1L
        Form.CmbEmployee.Text = "Nadie"
        Form.ChkPrint.Checked = True
        ' An employee typed that is not in the list is refused.
        Form.BtnSave.PerformClick()
        ' A listed employee, so the next save gets as far as the confirmation.
        Form.CmbEmployee.SelectedValue = 1L

        ' The answer given to the next question, the confirmation to create.
        Answer(DialogResult.No)
        Form.BtnSave.PerformClick()
        ' The refused employee first, then the confirmation question answered No.
        Assert.Equal({Util.GetResxMessage("TmtnVisitsValidateFunctionary"), Util.GetResxMessage("TmtnVisitsCreateConfirm")}, Messages)

        Assert.Equal(0L, CLng(Db.Scalar("SELECT COUNT(*) FROM TREC_VISITS WHERE VST_PERSON_ID = :P0", PersonId)))
        Assert.False(File.Exists(Label))
        ' Answering No leaves the form open with its data.
        Assert.False(Form.IsDisposed)
        Form.Close()
    End Sub

End Class
