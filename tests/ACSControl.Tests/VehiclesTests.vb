Imports System.IO
Imports System.Windows.Forms
Imports ACSControl
Imports Xunit

''' <summary>
''' Vehicles and vehicle records from their query screens: search, add, edit, delete, check-in and
''' check-out, and the FT-01 label on the printer stand-in.
''' </summary>
Public Class VehiclesTests

    Public Sub New()
        ' Each test runs with a fresh login, as xUnit builds a new instance per test.
        LogIn()
    End Sub

    Private Shared Function Plate() As String
        ' Ticks mod 100000000 keeps at most eight digits after T, so ticks ending in 0012345678
        ' give "T12345678"; two calls in the same tick give the same plate.
        Return "T" & (DateTime.Now.Ticks Mod 100000000L).ToString()
    End Function

    ''' <summary>A Hino Dutro truck of 2021.</summary>
    Private Shared Function NewVehicle() As TMTN_VEHICLES
        Using Context As New AcsContext
            ' Brand 3 with model 3 is the pair the search test finds listed together, and type 2
            ' the one it filters by.
            Dim v As New TMTN_VEHICLES With {.VHC_CODE = Plate(), .VHC_VEHICLE_TYPE_ID = 2, .VHC_VEHICLE_BRAND_ID = 3, .VHC_VEHICLE_MODEL_ID = 3, .VHC_YEAR = "2021"}
            ' The name is the plate, so searching by code and by name finds the same vehicle.
            v.VHC_NAME = v.VHC_CODE
            Call New TmtnVehicleDao(Context).Create(v, "admin")
            Context.SaveChanges()
            ' v is returned after SaveChanges, and callers use its VHC_ID and VHC_CODE.
            Return v
        End Using
    End Function

    ''' <summary>An unloading of that vehicle by Jorge Ramírez at Sede Principal, neither checked in nor out.</summary>
    Private Shared Function NewRecord(Vehicle As TMTN_VEHICLES) As Long
        Using Context As New AcsContext
            ' Person 4 is the one whose uid 80500600 the edit test expects the form to show; no
            ' check-in or check-out is set, which TheRegisterButtonChecksInAndOut depends on.
            Dim r As New TREC_VEHICLE_RECORDS With {.VRC_BRANCH_ID = 1, .VRC_RECORD_TYPE_ID = 2, .VRC_PERSON_ID = 4, .VRC_CITY_ID = 1, .VRC_CARRIER_ID = 1,
                                                   .VRC_VEHICLE_ID = Vehicle.VHC_ID, .VRC_CUSTOMER_ID = 1, .VRC_DATE = DateTime.Now}
            Call New TmtnVehicleRecordsDao(Context).Create(r, "admin")
            Context.SaveChanges()
            ' The id is read after SaveChanges and is what tests pick in the grid.
            Return r.VRC_ID
        End Using
    End Function

    Private Shared Function Records(Vehicle As TMTN_VEHICLES) As QueryVehicleRecordsForm
        Dim q = Shown(New QueryVehicleRecordsForm)
        ' Filters are only set once BtnSearch is enabled, as every query screen here does.
        WaitFor(Function() q.BtnSearch.Enabled)
        ' Filtering by this vehicle's plate leaves only its records in the grid.
        q.TxtVehicle.Text = Vehicle.VHC_CODE
        Search(q)
        Return q
    End Function

    <Fact>
    Public Sub VehiclesAreSearchedByCodeTypeBrandModelAndYear()
        Dim q = Shown(New QueryVehiclesForm)
        WaitFor(Function() q.BtnSearch.Enabled)
        q.CmbBrand.SelectedValue = 3L
        ' Choosing brand 3 rebinds CmbModel: its list becomes the blank entry plus that brand's
        ' one model.
        Dim Models = CType(q.CmbModel.DataSource, List(Of DropDownListItem))
        Assert.Equal({"", "Dutro"}, Models.Select(Function(m) m.Display))
        q.CmbModel.SelectedValue = 3L
        q.CmbVehicleType.SelectedValue = 2L
        q.TxtYear.Text = "2020"
        q.TxtCode.Text = "XYZ789"
        Search(q)
        ' One row matches every filter with year 2020.
        Assert.Equal({"XYZ789"}, Column(Grid(q), "VHC_CODE"))
        Assert.Equal({"Dutro"}, Column(Grid(q), "VHM_NAME"))

        q.TxtYear.Text = "2019"
        Search(q)
        ' Changing only the year to 2019 empties the grid, showing the year filter is applied.
        Assert.Empty(Column(Grid(q), "VHC_CODE"))

        ' The blank brand takes the model filter away with it.
        q.CmbBrand.SelectedValue = 0L
        q.CmbVehicleType.SelectedValue = 1L
        q.TxtYear.Text = ""
        q.TxtCode.Text = "ABC123"
        Search(q)
        ' With brand blank, a model filter left from before would have excluded this row.
        Assert.Equal({"Spark"}, Column(Grid(q), "VHM_NAME"))
        q.Close()
    End Sub

    <Fact>
    Public Sub AVehicleIsAddedOnceForItsPlate()
        Dim q = Shown(New QueryVehiclesForm)
        WaitFor(Function() q.BtnSearch.Enabled)
        Dim Code = Plate()
        ' The same plate is saved twice: the first save succeeds, the second must be refused.
        For Each Time In {1, 2}
            Grid(q).BRIVIVIAToolBarr.Items("btnAgregar").PerformClick()
            Dim f = Window(Of CreateEditVehiclesForm)()
            WaitFor(Function() f.CmbVehicleType.DataSource IsNot Nothing)
            f.TxtCode.Text = Code
            f.CmbVehicleType.SelectedValue = 1L
            f.CmbBrand.SelectedValue = 2L
            f.CmbModel.SelectedValue = 2L
            f.TxtYear.Text = "2019"
            f.BtnSave.PerformClick()
            ' A successful save closes the form itself, so Close is only called on a form still
            ' open.
            If Not f.IsDisposed Then f.Close()
        Next

        ' The last message is the refusal of the second save.
        Assert.Equal("La Placa que esta ingresando ya se encuentra registrada, por favor registre otra!", Messages.Last())
        Assert.Equal(1, CInt(Db.Scalar("SELECT COUNT(*) FROM TMTN_VEHICLES WHERE VHC_CODE = :P0", Code)))
        ' Model 2 is what both attempts entered; the single row comes from the first.
        Assert.Equal("2", Db.Scalar("SELECT VHC_VEHICLE_MODEL_ID FROM TMTN_VEHICLES WHERE VHC_CODE = :P0", Code).ToString())
        q.Close()
    End Sub

    <Fact>
    Public Sub AVehicleIsEditedFromTheGrid()
        Dim v = NewVehicle()
        Dim q = Shown(New QueryVehiclesForm)
        q.TxtCode.Text = v.VHC_CODE
        Search(q)
        Pick(Grid(q), "VHC_ID", v.VHC_ID)
        Press(Grid(q), "btnEditar")
        Dim f = Window(Of CreateEditVehiclesForm)()
        WaitFor(Function() f.TxtCode.Text = v.VHC_CODE)
        ' The plate box is disabled when editing, so the code of an existing vehicle cannot be
        ' changed.
        Assert.False(f.TxtCode.Enabled)
        Assert.Equal(3L, f.CmbModel.SelectedValue)
        f.TxtYear.Text = "2022"
        f.TxtNotes.Text = "Carpa azul"
        f.BtnSave.PerformClick()

        Using Context As New AcsContext
            Dim Saved = Context.TMTN_VEHICLES.Find(v.VHC_ID)
            ' Year and notes take the new values while the model keeps the 3 it was loaded with.
            Assert.Equal({"2022", "Carpa azul", "3"}, {Saved.VHC_YEAR, Saved.VHC_NOTES, Saved.VHC_VEHICLE_MODEL_ID.ToString()})
        End Using
        q.Close()
    End Sub

    <Fact>
    Public Sub ADeletedVehicleLeavesTheSearch()
        Dim v = NewVehicle()
        Dim q = Shown(New QueryVehiclesForm)
        q.TxtCode.Text = v.VHC_CODE
        Search(q)
        Pick(Grid(q), "VHC_ID", v.VHC_ID)
        ' The press runs inside Loading, and the grid read afterwards must no longer hold the id.
        Loading(Grid(q), Sub() Press(Grid(q), "btnEliminar"))
        Assert.Empty(Column(Grid(q), "VHC_ID"))
        ' The row stays in the table, only marked deleted.
        Assert.Equal("Y", Db.Scalar("SELECT VHC_DELETED FROM TMTN_VEHICLES WHERE VHC_ID = :P0", v.VHC_ID))
        q.Close()
    End Sub

    <Fact>
    Public Sub VehicleRecordsAreSearchedByTypeCityCarrierCustomerAndVehicle()
        Dim q = Shown(New QueryVehicleRecordsForm)
        WaitFor(Function() q.BtnSearch.Enabled)
        q.CmbVehicleRecordType.SelectedValue = 1L
        q.CmbCities.SelectedValue = 1L
        q.CmbCarrier.SelectedValue = 2L
        q.CmbCustomer.SelectedValue = 2L
        q.TxtVehicle.Text = "XYZ789"
        Search(q)
        ' Only record 2 matches type 1, city 1, carrier 2, customer 2 and that plate.
        Assert.Equal({"2"}, Column(Grid(q), "VRC_ID"))
        Assert.Equal({"Jorge Ramírez"}, Column(Grid(q), "PER_NAME"))

        q.CmbCustomer.SelectedValue = 1L
        Search(q)
        ' Changing just the customer empties the grid, so that filter is applied too.
        Assert.Empty(Column(Grid(q), "VRC_ID"))
        q.Close()
    End Sub

    <Fact>
    Public Sub ARecordIsAddedForADriverAndANewVehicle()
        Dim Spool = Path.Combine(Path.GetTempPath(), "acs-spool-" & Guid.NewGuid().ToString("N"))
        ' Set before the forms are made, so the label lands in this test's own folder.
        Environment.SetEnvironmentVariable("ACS_SPOOL_DIR", Spool)
        Dim q = Shown(New QueryVehicleRecordsForm)
        WaitFor(Function() q.BtnSearch.Enabled)
        Grid(q).BRIVIVIAToolBarr.Items("btnAgregar").PerformClick()
        Dim f = Window(Of CreateEditVehicleRecordsForm)()
        WaitFor(Function() f.CmbCarrier.DataSource IsNot Nothing)
        f.TxtPersonUid.Text = "80500600"
        f.BtnEmployee.PerformClick()
        ' BtnEmployee looks the person up by uid and shows the name found.
        Assert.Equal("Jorge Ramírez", f.LblPersonName.Text)
        Dim Code = Plate()
        f.TxtVehicle.Text = Code
        f.CmbVehicleRecordType.SelectedValue = 1L
        f.CmbCities.SelectedValue = 2L
        f.CmbCarrier.SelectedValue = 1L
        f.CmbCustomer.SelectedValue = 2L

        ' The plate is unknown: saving stops and the vehicle button offers to create it.
        f.BtnSave.PerformClick()
        Assert.True(f.BtnVehicle.Visible)
        ' Registered before BtnVehicle is clicked, because the vehicle form opens during that
        ' click; it saves without choosing a model.
        WhenShown(Of CreateEditVehiclesForm)(Function(v) v.CmbVehicleType.DataSource IsNot Nothing,
                                             Sub(v)
                                                 v.CmbVehicleType.SelectedValue = 2L
                                                 v.CmbBrand.SelectedValue = 3L
                                                 v.TxtYear.Text = "2018"
                                                 v.BtnSave.PerformClick()
                                             End Sub)
        f.BtnVehicle.PerformClick()
        ' Creating the vehicle keeps the plate typed on the record form.
        Assert.Equal(Code, f.TxtVehicle.Text)
        Dim Id As Long
        Using Context As New AcsContext
            Id = New TmtnVehicleDao(Context).GetByKey(Code).VHC_ID
        End Using
        ' The second save waits until the new plate is among the box's suggestions.
        WaitFor(Function() CType(f.TxtVehicle.AutoCompleteCustomSource, AutoCompleteStringCollection).Contains(Code))
        f.ChkPrint.Checked = True
        f.BtnSave.PerformClick()

        Using Context As New AcsContext
            Dim r = Context.TREC_VEHICLE_RECORDS.Single(Function(x) x.VRC_VEHICLE_ID = Id)
            ' Type 1, city 2, carrier 1 and customer 2 are what was chosen; branch 1 was never
            ' chosen on the form.
            Assert.Equal({4L, 1L, 1L, 2L, 1L, 2L}, {r.VRC_PERSON_ID, r.VRC_BRANCH_ID, r.VRC_RECORD_TYPE_ID, r.VRC_CITY_ID, r.VRC_CARRIER_ID, r.VRC_CUSTOMER_ID})
            Assert.Equal("admin", r.VRC_CREATED_BY)
            ' The line must end with the new record's id followed by a line break.
            Assert.Contains("1911A1000010180" & r.VRC_ID & Environment.NewLine, File.ReadAllText(Path.Combine(Spool, "Argox OS-2130D PPLA", "1.prn")))
        End Using
        q.Close()
    End Sub

    <Fact>
    Public Sub ARecordIsEditedAndKeepsItsCreator()
        Dim v = NewVehicle()
        Dim Id = NewRecord(v)
        Dim q = Records(v)
        Pick(Grid(q), "VRC_ID", Id)
        Press(Grid(q), "btnEditar")
        Dim f = Window(Of CreateEditVehicleRecordsForm)()
        WaitFor(Function() f.TxtVehicle.Text = v.VHC_CODE)
        Assert.Equal("80500600", f.TxtPersonUid.Text)
        f.CmbCustomer.SelectedValue = 2L
        f.TxtNotes.Text = "Sello roto"
        f.BtnSave.PerformClick()

        Using Context As New AcsContext
            Dim r = Context.TREC_VEHICLE_RECORDS.Find(Id)
            ' Creator and modifier are both admin, the only user logged in; the edit leaves the
            ' creator as it was.
            Assert.Equal({"2", "Sello roto", "admin", "admin"}, {r.VRC_CUSTOMER_ID.ToString(), r.VRC_NOTES, r.VRC_CREATED_BY, r.VRC_MODIFIED_BY})
        End Using
        q.Close()
    End Sub

    <Fact>
    Public Sub ADeletedRecordLeavesTheSearch()
        Dim v = NewVehicle()
        Dim Id = NewRecord(v)
        Dim q = Records(v)
        Pick(Grid(q), "VRC_ID", Id)
        Loading(Grid(q), Sub() Press(Grid(q), "btnEliminar"))
        Assert.Empty(Column(Grid(q), "VRC_ID"))
        Assert.Equal("Y", Db.Scalar("SELECT VRC_DELETED FROM TREC_VEHICLE_RECORDS WHERE VRC_ID = :P0", Id))
        q.Close()
    End Sub

    <Fact>
    Public Sub TheRegisterButtonChecksInAndOut()
        Dim v = NewVehicle()
        Dim Id = NewRecord(v)
        Dim q = Records(v)
        ' The row is picked again before each button, since each press acts on the picked row and
        ' the grid reloads after it.
        Pick(Grid(q), "VRC_ID", Id)
        Loading(Grid(q), Sub() Press(Grid(q), "BtnCheckIn"))
        ' After check-in only the check-in column has a value; an unset time shows as an empty
        ' string.
        Assert.NotEqual("", Column(Grid(q), "VRC_CHECK_IN").Single())
        Assert.Equal("", Column(Grid(q), "VRC_CHECK_OUT").Single())
        Pick(Grid(q), "VRC_ID", Id)
        Loading(Grid(q), Sub() Press(Grid(q), "BntCheckOut"))
        Assert.NotEqual("", Column(Grid(q), "VRC_CHECK_OUT").Single())
        ' No row with either time still null means both were stored.
        Assert.Equal(0, CInt(Db.Scalar("SELECT COUNT(*) FROM TREC_VEHICLE_RECORDS WHERE VRC_ID = :P0 AND (VRC_CHECK_IN IS NULL OR VRC_CHECK_OUT IS NULL)", Id)))
        q.Close()
    End Sub

    <Fact>
    Public Sub TheFT01LabelReachesTheLabelPrinter()
        Dim Spool = Path.Combine(Path.GetTempPath(), "acs-spool-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("ACS_SPOOL_DIR", Spool)
        Dim v = NewVehicle()
        Dim Id = NewRecord(v)
        Dim q = Records(v)
        Pick(Grid(q), "VRC_ID", Id)
        Press(Grid(q), "BtnToPrint")

        Dim Label = File.ReadAllText(Path.Combine(Spool, "Argox OS-2130D PPLA", "1.prn"))
        Assert.StartsWith(Char.ConvertFromUtf32(2) & "L", Label)
        ' Each expected line must appear whole and end with a line break, so a value running into
        ' the next field fails the check.
        For Each Line In {"1911A1000010180" & Id, "1911A1001310033Jorge Ramírez", "1911A0801200033" & "80500600", "1911A1000900033" & v.VHC_CODE,
                           "1911A1000550033Distribuidora Central", "1911A1000900150Descargue:", "1911A0801650330FT-01"}
            Assert.Contains(Line & Environment.NewLine, Label)
        Next
        q.Close()
    End Sub

End Class
