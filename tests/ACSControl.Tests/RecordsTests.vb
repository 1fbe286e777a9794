Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports ACSControl
Imports Microsoft.Reporting.WinForms
Imports Xunit

''' <summary>
''' The entry/exit record screens on the seeded records (Laura Gómez 52100200 in and out yesterday at
''' Sede Principal and inside since today; Carlos Pérez at Sede Norte yesterday and inside Sede Principal
''' today; visitor Ana Torres inside), logged in as admin at Sede Principal.
''' </summary>
Public Class RecordsTests

    Public Sub New()
        Screens.LogIn()
    End Sub

    ''' <summary>The person inside Sede Principal since an hour ago; gives back its REC_ID.</summary>
    Private Shared Function NewEntry(PersonId As Long) As Long
        ' The next id is the highest REC_ID plus one, or 1 on an empty table. For example, if the
        ' highest is 7, the new id is 8. :P3 fills both the date and the check-in, and
        ' REC_CHECK_OUT stays null, so the person counts as inside.
        Dim Id = CLng(Db.Scalar("SELECT COALESCE(MAX(REC_ID), 0) + 1 FROM TREC_RECORDS"))
        Db.Scalar("INSERT INTO TREC_RECORDS (REC_ID, REC_BRANCH_ID, REC_PERSON_ID, REC_DATE, REC_CHECK_IN) VALUES (:P0, :P1, :P2, :P3, :P3)", Id, 1, PersonId, Date.Now.AddHours(-1))
        Return Id
    End Function

    <Fact>
    Public Sub HistorySearchesByBranchCityIdNameAndDates()
        Dim Screen = Shown(New QueryRecordsForm())
        ' If() turns a combo with no value yet into 0. Until the login branch 1 is selected, the
        ' filters below would not be set up.
        WaitFor(Function() CLng(If(Screen.CmbBranches.SelectedValue, 0L)) = 1)
        ' Once a branch is selected, the city list must be enabled.
        Assert.True(Screen.CmbCities.Enabled)
        Screen.TxtUid.Text = "52100200"
        Search(Screen)
        Dim Found = Column(Screen.BRIVIVIADatagridControl1, "REC_ID")
        ' Records 1 and 4 are the seeded ones for this id at branch 1.
        Assert.Contains("1", Found)
        Assert.Contains("4", Found)
        Assert.All(Column(Screen.BRIVIVIADatagridControl1, "BRC_NAME"), Sub(b) Assert.Equal("Sede Principal", b))

        ' City 0 clears the city filter and the id is cleared too, so only the name and the dates
        ' narrow the search.
        Screen.CmbCities.SelectedValue = 0L
        Screen.TxtUid.Text = ""
        ' A lowercase part of a surname, accent included, must still match.
        Screen.TxtName.Text = "pérez"
        Screen.ChkDates.Checked = True
        Screen.DtpStartDate.Value = Date.Today.AddDays(-1)
        Screen.DtpEndDate.Value = Date.Today.AddDays(-1)
        Search(Screen)
        ' With yesterday as both start and end, only seeded record 3 is left.
        Assert.Equal({"3"}, Column(Screen.BRIVIVIADatagridControl1, "REC_ID"))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub HistoryVO4GivesOneRowPerPersonAndDayUpToTheEndDay()
        ' Adds a second check-in today for person 1, on top of the seeded one.
        Dim RecId = NewEntry(1)
        Dim Screen = Shown(New QueryRecordsForm_Mod())
        WaitFor(Function() CLng(If(Screen.CmbBranches.SelectedValue, 0L)) = 1)
        Screen.TxtUid.Text = "52100200"
        Screen.ChkDates.Checked = True
        Screen.DtpStartDate.Value = Date.Today.AddDays(-1)
        Screen.DtpEndDate.Value = Date.Today
        Search(Screen)
        ' Laura Gómez came in once yesterday and twice today.
        Dim CheckIns = Screen.BRIVIVIADatagridControl1.BRIVIVIADatos.Tables("Datos").Rows.Cast(Of DataRow)().Select(Function(r) CDate(r("REC_CHECK_IN"))).OrderBy(Function(d) d).ToList()
        ' Three check-ins over two days must come back as two rows, one for yesterday and one for
        ' today.
        Assert.Equal({Date.Today.AddDays(-1), Date.Today}, CheckIns.Select(Function(d) d.Date))
        ' Yesterday's row must carry the seeded check-in time exactly, 475 minutes after midnight.
        Assert.Equal(Date.Today.AddDays(-1).AddMinutes(475), CheckIns(0))
        Screen.Close()
        ' Gives the added entry an exit, so later tests don't see the person still inside.
        Db.Scalar("UPDATE TREC_RECORDS SET REC_CHECK_OUT = NOW() WHERE REC_ID = :P0", RecId)
    End Sub

    <Fact>
    Public Sub TheReportShowsOnePersonsRecordsAndPhoto()
        Dim Screen = Shown(New QueryRecordsForm_Reports())
        Dim Viewer = CType(Screen.Controls.Find("ReportViewer1", True).Single(), ReportViewer)
        Screen.TxtUid.Text = "52100200"
        Screen.BtnSearch.PerformClick()

        ' The report must receive two data sources, with these names and in this order.
        Assert.Equal({"DataSet1", "DataSet2"}, Viewer.LocalReport.DataSources.Select(Function(d) d.Name))
        Dim Rows = Viewer.LocalReport.DataSources(0).Value.Cast(Of VREC_RECORDS_VO1)().ToList()
        Assert.Contains(Rows, Function(r) r.REC_ID = 1)
        Assert.Contains(Rows, Function(r) r.REC_ID = 4)
        Assert.All(Rows, Sub(r) Assert.Equal("52100200", r.PER_UID))
        ' The second data source must hold exactly one row for the person searched.
        Assert.Single(Viewer.LocalReport.DataSources(1).Value.Cast(Of VREC_RECORDS_VO2)())
        Screen.Close()
    End Sub

    <Fact>
    Public Sub PersonsInsideListAllStaffOrVisitorsWithThePersonsPhoto()
        Dim Photo As New MemoryStream
        ' An 8x8 PNG is enough to give the visitor a photo that is not empty.
        Using Picture As New Bitmap(8, 8)
            Picture.Save(Photo, Imaging.ImageFormat.Png)
        End Using
        Dim PersonId = NewVisitor("Visitante Con Foto", Photo.ToArray())
        Dim RecId = NewEntry(PersonId)
        Dim Screen As New QueryRecordsInstallationPersonalForm()
        Dim Grid = Screen.BRIVIVIADatagridControl1
        ' Showing the screen starts its first load, so Show runs inside Loading.
        Loading(Grid, AddressOf Screen.Show)
        Assert.Contains(PersonId.ToString(), Column(Grid, "PER_ID"))
        Assert.Contains("1", Column(Grid, "PER_ID"))

        Screen.RBtnVisits.Checked = True
        ' Switching the radio button reloads the list, so the test waits until it holds the new
        ' visitor and no longer holds staff person 1.
        WaitFor(Function() Column(Grid, "PER_ID").Contains(PersonId.ToString()) AndAlso Not Column(Grid, "PER_ID").Contains("1"))
        Pick(Grid, "PER_ID", 3L)
        ' Seeded person 3 has no photo, so picking that row must clear the picture box.
        WaitFor(Function() Screen.FotoPictureBox.Image Is Nothing)
        Pick(Grid, "PER_ID", PersonId)
        WaitFor(Function() Screen.FotoPictureBox.Image IsNot Nothing)

        Screen.RBtnPersonal.Checked = True
        ' Switching back to staff must bring person 1 back and drop the visitor.
        WaitFor(Function() Column(Grid, "PER_ID").Contains("1") AndAlso Not Column(Grid, "PER_ID").Contains(PersonId.ToString()))
        Screen.Close()
        Db.Scalar("UPDATE TREC_RECORDS SET REC_CHECK_OUT = NOW() WHERE REC_ID = :P0", RecId)
    End Sub

    ''' <summary>
    ''' Clicks the manual exit of the current row; in ObservationsForm picks Reason (0: none) and saves. Gives
    ''' back whether the dialog stayed open after the save (it is then closed with its Cancel button).
    ''' </summary>
    Private Shared Function ManualExit(Screen As QueryRecordsInstallationPersonalForm, Reason As Long) As Boolean
        Dim StillOpen = False
        ' The action is registered before the click because the modal dialog blocks PerformClick,
        ' and Attend runs it from the dialog's own message loop. The action waits until the
        ' incident list is bound, since before that, setting SelectedValue would not take.
        WhenShown(Of ObservationsForm)(Function(d) d.CmbIncidentTypes.DataSource IsNot Nothing,
                                       Sub(d)
                                           If Reason <> 0 Then d.CmbIncidentTypes.SelectedValue = Reason
                                           d.BtnSave.PerformClick()
                                           ' If DialogResult is still None after the save, the
                                           ' save refused to close the dialog.
                                           StillOpen = d.DialogResult = DialogResult.None
                                           ' Closing the dialog lets the modal call return, so
                                           ' PerformClick below can return.
                                           If StillOpen Then d.BtnClose.PerformClick()
                                       End Sub)
        ' PerformClick returns only after the dialog has closed, so StillOpen has its final value
        ' by the next line.
        Screen.BtnSalidaManual.PerformClick()
        Return StillOpen
    End Function

    <Fact>
    Public Sub AManualExitWithAReasonChecksThePersonOut()
        Dim RecId = NewEntry(NewVisitor("Visitante Sin Salida"))
        Dim Screen As New QueryRecordsInstallationPersonalForm()
        Dim Grid = Screen.BRIVIVIADatagridControl1
        Loading(Grid, AddressOf Screen.Show)
        Pick(Grid, "REC_ID", RecId)

        ' Starts as True, so a dialog whose action never ran fails the check below.
        Dim StillOpen = True
        Loading(Grid, Sub() StillOpen = ManualExit(Screen, 2))
        Assert.False(StillOpen)

        ' The query only returns a row once a check-out is set. That row must hold reason 2.
        Assert.Equal(2L, CLng(Db.Scalar("SELECT REC_INCIDENCE_TYPE_ID FROM TREC_RECORDS WHERE REC_ID = :P0 AND REC_CHECK_OUT IS NOT NULL", RecId)))
        Assert.DoesNotContain(RecId.ToString(), Column(Grid, "REC_ID"))
        Screen.Close()
        ' SP_RECORD_CHECK_OUT refuses a second exit.
        Using Context As New AcsContext
            Assert.Contains("ya tiene salida", Assert.Throws(Of Exception)(Sub() Call New TrecRecordsDao(Context).Update(RecId, New TREC_RECORDS, "admin")).Message)
        End Using
    End Sub

    <Fact>
    Public Sub AManualExitWithoutAReasonKeepsTheDialogOpenAndThePersonInside()
        Dim RecId = NewEntry(NewVisitor("Visitante Sin Motivo"))
        Dim Screen As New QueryRecordsInstallationPersonalForm()
        Dim Grid = Screen.BRIVIVIADatagridControl1
        Loading(Grid, AddressOf Screen.Show)
        Pick(Grid, "REC_ID", RecId)
        Dim Reloads = 0
        ' Counts every grid reload, to prove that a refused save reloads nothing.
        AddHandler Grid.BRIVIVIABackgroundWorkerRunWorkerCompleted, Sub(s, e) Reloads += 1

        Assert.True(ManualExit(Screen, 0))
        ' Messages must hold only the validation message, read from the program's resources.
        Assert.Equal({Util.GetResxMessage("ObservationsValidateIncident")}, Messages)

        Assert.Equal(0, Reloads)
        ' The check-out must still be null, so the person is still inside.
        Assert.IsType(Of DBNull)(Db.Scalar("SELECT REC_CHECK_OUT FROM TREC_RECORDS WHERE REC_ID = :P0", RecId))
        Screen.Close()
        Db.Scalar("UPDATE TREC_RECORDS SET REC_CHECK_OUT = NOW() WHERE REC_ID = :P0", RecId)
    End Sub

    ''' <summary>A vehicle (ABC123, driver Jorge Ramírez, customer Distribuidora Central) on site at Sede Principal since now; gives back its VRC_ID.</summary>
    Private Shared Function NewVehicleOnSite() As Long
        ' The new id comes from the table's sequence.
        Dim Id = CLng(Db.Scalar("SELECT TREC_VEHICLE_RECORDS_SEQ.NEXTVAL FROM DUAL"))
        ' :P1, which is 1, fills branch, city, carrier, vehicle and customer. :P2 is record type 1
        ' and :P3 is person 4. The check-in is NOW with no check-out, so the vehicle is on site.
        Db.Scalar("INSERT INTO TREC_VEHICLE_RECORDS (VRC_ID, VRC_BRANCH_ID, VRC_RECORD_TYPE_ID, VRC_PERSON_ID, VRC_CITY_ID, VRC_CARRIER_ID, VRC_VEHICLE_ID, VRC_CUSTOMER_ID, VRC_DATE, VRC_CHECK_IN, VRC_SEAL, VRC_CREATED_BY, VRC_CREATED_ON, VRC_MODIFIED_BY, VRC_MODIFIED_ON, VRC_DELETED) VALUES (:P0, :P1, :P2, :P3, :P1, :P1, :P1, :P1, :P4, NOW(), :P5, :P6, NOW(), :P6, NOW(), :P7)",
                  Id, 1, 1, 4, Date.Today, "S-9", "admin", "N")
        Return Id
    End Function

    <Fact>
    Public Sub VehiclesOnSiteListThoseNotOutAndADeleteTakesOneOff()
        Dim VrcId = NewVehicleOnSite()
        Dim Screen As New QueryRecordsInstallationVehicleForm()
        Dim Grid = Screen.BRIVIVIADatagridControl1
        Loading(Grid, AddressOf Screen.Show)
        Assert.Contains(VrcId.ToString(), Column(Grid, "VRC_ID"))
        ' Seeded vehicle record 1 must be missing, since this list only holds vehicles not yet
        ' out.
        Assert.DoesNotContain("1", Column(Grid, "VRC_ID"))
        Pick(Grid, "VRC_ID", VrcId)

        Loading(Grid, AddressOf Grid.BRIVIVIABotonEliminar.PerformClick)

        ' The delete only marks the row, setting VRC_DELETED to "Y".
        Assert.Equal("Y", Db.Scalar("SELECT VRC_DELETED FROM TREC_VEHICLE_RECORDS WHERE VRC_ID = :P0", VrcId))
        Assert.DoesNotContain(VrcId.ToString(), Column(Grid, "VRC_ID"))
        Screen.Close()
    End Sub

    <Fact>
    Public Sub PrintingAVehicleOnSiteSendsItsFT01Label()
        ' A new folder for each run, named with a GUID. The variable is set before printing, so
        ' the job is written there as a file.
        Dim Spool = Path.Combine(Path.GetTempPath(), "acs-spool-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("ACS_SPOOL_DIR", Spool)
        Dim VrcId = NewVehicleOnSite()
        Dim Screen As New QueryRecordsInstallationVehicleForm()
        Dim Grid = Screen.BRIVIVIADatagridControl1
        Loading(Grid, AddressOf Screen.Show)
        Pick(Grid, "VRC_ID", VrcId)

        Grid.BRIVIVIAToolBarr.Items("BtnToPrint").PerformClick()

        ' The first job in the new folder lands as 1.prn, under the printer's own folder.
        Dim Printed = File.ReadAllText(Path.Combine(Spool, "Argox OS-2130D PPLA", "1.prn"))
        ' The label must contain this fixed text followed directly by the record's VRC_ID.
        Assert.Contains("1e6303200150125255098" & VrcId, Printed)
        ' The seeded driver, customer and plate must appear on the label, together with the form
        ' code FT-01.
        Assert.Contains("Jorge Ramírez", Printed)
        Assert.Contains("Distribuidora Central", Printed)
        Assert.Contains("ABC123", Printed)
        Assert.Contains("FT-01", Printed)
        Screen.Close()
    End Sub

End Class
