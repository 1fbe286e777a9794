' A visit search screen that shows matching visits in a paged grid, filtered by organization,
' employee, vehicle, validity date and an optional date range. The constructor creates one shared
' AcsContext and builds every DAO on it. On load, a background worker fetches the dropdown and
' vehicle autocomplete data off the UI thread, and its completion handler binds that data and
' turns on searching. The search button, the grid's query request, a delete, and closing an edit
' form with OK all end in LoadDatos, which gathers the filters and hands the grid one page of rows
' plus a total count.
Imports TorreVo
Imports System.ComponentModel

Public Class QueryVisitsForm
    Implements CCLIDatagridControl

    ''' <summary>
    ''' The constructor builds every DAO on this context. LoadDatos later replaces only this field
    ''' and TmtnVisitsDao, so after a search the other DAOs still use the first context, while
    ''' delete and SaveChanges act on the newest pair.
    ''' </summary>
    Private Context As AcsContext
    Private TmtnVisitsDao As TmtnVisitsDao
    Private CurrentVisit As TREC_VISITS

    ' general data
    Private FlatLoad As Boolean

    ' Branches
    Private TmtnBranchesDao As TmtnBranchesDao
    Private Branches As List(Of DropDownListItem)

    ' Organization
    Private TmtnOrganizationDao As TmtnOrganizationDao
    ''' <summary>
    ''' Filled by the background worker and bound to CmbCompany when the worker completes.
    ''' </summary>
    Private Organizations As List(Of DropDownListItem)

    ' Employees
    Private TmtnEmployeesDao As TmtnEmployeesDao
    ''' <summary>
    ''' Filled by the background worker and bound to CmbFunctionary when the worker completes.
    ''' </summary>
    Private Employees As List(Of DropDownListItem)

    ' Vehicles
    Private TmtnVehicleDao As TmtnVehicleDao
    ''' <summary>
    ''' Vehicles feeds two structures: LVehicle holds the autocomplete suggestions for TxtVehicle,
    ''' and HVehicle maps each display text to its value so LoadDatos can turn typed text into a
    ''' vehicle id.
    ''' </summary>
    Private Vehicles As List(Of DropDownListItem)
    Private LVehicle As AutoCompleteStringCollection
    Private HVehicle As Hashtable

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ' Change current form CurrentState to Maximized.
        Me.WindowState = FormWindowState.Maximized

        ' RunWorkerAsync returns at once, and RunWorkerCompleted is raised on the busy UI thread,
        ' so the Finally in Load sets this flag to True before the dropdowns are bound.
        FlatLoad = False

        ' Initialization context
        Context = New AcsContext()

        ' Initialization dao
        Me.TmtnVisitsDao = New TmtnVisitsDao(Me.Context)

        Me.TmtnEmployeesDao = New TmtnEmployeesDao(Me.Context)

        Me.TmtnBranchesDao = New TmtnBranchesDao(Me.Context)

        Me.TmtnOrganizationDao = New TmtnOrganizationDao(Me.Context)

        Me.TmtnVehicleDao = New TmtnVehicleDao(Me.Context)

        ' Set translate elements of components
        Call SetResources()

    End Sub

    ''' <summary>
    ''' The search button and wait cursor set here are restored only in
    ''' BackgroundWorker1_RunWorkerCompleted, so searching stays off until the lookup lists are
    ''' bound; grid columns are built while the worker runs.
    ''' </summary>
    Private Sub QueryVisitsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            BtnSearch.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            StartWorker1()

            LoadColumnas()

            LoadDetalleColumnasTipoComboBox()

            LoadBotonesPersonalizados()

            ' The pickers stay disabled until ChkDates is checked, matching
            ' ChkDates_CheckedChanged and the ChkDates test in LoadDatos.
            DtpStartDate.Enabled = False
            DtpEndDate.Enabled = False


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            FlatLoad = True
        End Try
    End Sub

    ''' <summary>
    ''' Disables the grid's edit and delete buttons.
    ''' </summary>
    Private Sub LoadValuesForm()
        BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Enabled = False
        BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Enabled = False
    End Sub

#Region "Background Worker1"

    Private WithEvents BackgroundWorker1 As New BackgroundWorker

    ''' <summary>
    ''' Calling RunWorkerAsync on a busy worker throws InvalidOperationException, so a repeat call
    ''' while loading is ignored instead.
    ''' </summary>
    Public Sub StartWorker1()
        If BackgroundWorker1.IsBusy Then
            Exit Sub
        Else
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread and so only fills fields, never controls. If a DAO call throws,
    ''' the error goes only to Debug output and the fields not yet assigned stay as they were,
    ''' possibly Nothing.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Do expensive method here 
        Try

            ' Organizations
            Organizations = Me.TmtnOrganizationDao.GetDropDownList(0)

            ' Employees
            Employees = Me.TmtnEmployeesDao.GetDropDownList()

            ' Vehicles
            Vehicles = Me.TmtnVehicleDao.GetDropDownList()

            ' vehicles 
            LVehicle = New AutoCompleteStringCollection
            ' Both collections are rebuilt on each run, so a rerun does not add duplicate
            ' suggestions.
            HVehicle = New Hashtable

            For Each item In Vehicles
                LVehicle.Add(item.Display)
                ' A repeated display text keeps the value of the last vehicle with that text, so
                ' later vehicles still reach both the suggestions and the lookup.
                HVehicle(item.Display) = item.Value
            Next

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Raised on the UI thread after DoWork, so binding controls here is allowed. A SelectedIndex
    ''' of -1 leaves the combo empty, and CLng of a Nothing SelectedValue gives 0, so an empty combo
    ''' sends 0 to the DAO.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' Update user interface with results 
        Try

            ' Organizations
            CmbCompany.DataSource = Organizations
            CmbCompany.DisplayMember = "Display"
            CmbCompany.ValueMember = "Value"
            CmbCompany.SelectedIndex = -1

            ' Employees
            CmbFunctionary.DataSource = Employees
            CmbFunctionary.DisplayMember = "Display"
            CmbFunctionary.ValueMember = "Value"
            CmbFunctionary.SelectedIndex = -1


            ' Suggest mode shows a dropdown of the LVehicle entries that match the typed prefix;
            ' the text box still accepts any text.
            TxtVehicle.AutoCompleteMode = AutoCompleteMode.Suggest
            TxtVehicle.AutoCompleteSource = AutoCompleteSource.CustomSource
            TxtVehicle.AutoCompleteCustomSource = LVehicle

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        Finally
            ' The Finally block runs even when binding fails, so the form never stays locked with
            ' search off and the wait cursor showing.
            FlatLoad = True
            BtnSearch.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Multilanguage"
    ''' <summary>
    ''' Called from the constructor after InitializeComponent, so every control named here already
    ''' exists; GrpInformacion reuses the search button's resource key.
    ''' </summary>
    Private Sub SetResources()

        ' Set translate elements of components of form
        Me.Text = Util.GetResxMessage("TmtnVisitsNameFrm")

        ' panel header
        LblTitle.Text = Util.GetResxMessage("TmtnVisitsNameFrm")

        ' Buttons of the footer
        BtnSearch.Text = Util.GetResxMessage("AppSearchBtn")

        GrpInformacion.Text = Util.GetResxMessage("AppSearchBtn")

        LblCompany.Text = Util.GetResxMessage("AppOrganizationLbl")
        LblFunctionary.Text = Util.GetResxMessage("AppFunctionaryLbl")
        LblVehicle.Text = Util.GetResxMessage("AppVehicleLbl")
        LblValidity.Text = Util.GetResxMessage("AppValidityLbl")

        GrpDate.Text = Util.GetResxMessage("AppDateLbl")
        LblStartDate.Text = Util.GetResxMessage("AppDateStartLbl")
        LblEndDate.Text = Util.GetResxMessage("AppDateEndLbl")
    End Sub

#End Region

    ''' <summary>
    ''' Adds the grid's print button, whose clicks arrive in the grid button-click handler under the
    ''' name "BtnToPrint"; any error here is swallowed without a message.
    ''' </summary>
    Public Sub LoadBotonesPersonalizados() Implements TorreVo.CCLIDatagridControl.LoadBotonesPersonalizados
        Try
            BRIVIVIADatagridControl1.AgregarBoton("BtnToPrint", "Imprimir", My.Resources.BtnToPrint, True)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The grid passes the clicked button's name; only "BtnToPrint" is handled. After a Yes, the
    ''' row's VST_ID is converted to Long, the printable visit is loaded, and the shared
    ''' CreateEditVisitsForm.ImprimirEtiquetaFT02 prints it.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_DalvodexClickBotones(ByVal NombreBoton As String, ByVal Row As DataRow, ByVal CurrentCell As DataGridViewCell, ByVal DatosSeleccionados As DataTable) Handles BRIVIVIADatagridControl1.BRIVIVIAClickBotones
        Try
            Select Case NombreBoton
                Case "BtnToPrint"
                    Dim Result = MessageBox.Show("Confirma la impresion de la etiqueta?", "Confirmar", MessageBoxButtons.YesNo)
                    If Result = DialogResult.Yes Then
                        CreateEditVisitsForm.ImprimirEtiquetaFT02(Me.TmtnVisitsDao.GetByKey_ToPrint(CLng(Row("VST_ID"))))
                    End If

            End Select

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex)
        End Try
    End Sub

#Region "Routine load grid"

    ''' <summary>
    ''' The calls differ only in field, header, type and a few arguments: VST_ID sorts descending,
    ''' EMP_GROUP has width 250 and False in the eleventh argument, and PER_UID has False in the
    ''' seventh. The edit, delete and print handlers read Row("VST_ID"), so that column must stay.
    ''' </summary>
    Public Sub LoadColumnas() Implements TorreVo.CCLIDatagridControl.LoadColumnas
        Try

            BRIVIVIADatagridControl1.AgregarColumnas("VST_ID", "ID", True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("ORG_NAME", Util.GetResxMessage("AppOrganizationLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("PER_NAME", Util.GetResxMessage("AppVisitorsLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("EMP_NAME", Util.GetResxMessage("AppFunctionaryLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("EMP_DESPARTMENT", Util.GetResxMessage("AppDeparmentLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("EMP_GROUP", Util.GetResxMessage("AppGroupsLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, False, 250, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VST_REASON", Util.GetResxMessage("AppMotiveLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VST_EFFECTIVE_DATE", Util.GetResxMessage("AppValidityLbl"), True, GetType(DateTime), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("REC_CHECK_IN", Util.GetResxMessage("AppCheckInLbl"), True, GetType(DateTime), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("REC_CHECK_OUT", Util.GetResxMessage("AppCheckOutLbl"), True, GetType(DateTime), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VST_NOTES", Util.GetResxMessage("AppObservationsLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VHC_NAME", Util.GetResxMessage("AppVehicleLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)

            ' Hidden fields
            BRIVIVIADatagridControl1.AgregarColumnas("PER_UID", "PER_UID", True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, False, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Initialize goes to BRIVIVIAPaginacionRegistroInicial. Searches and edit-form closes pass
    ''' True; the grid's query request and the delete handler pass False.
    ''' </summary>
    Public Sub LoadDatos(ByVal Initialize As Boolean) Implements TorreVo.CCLIDatagridControl.LoadDatos
        Try
            ' Nothing for a DateTime is DateTime.MinValue, so an empty validity filter or date
            ' range reaches the DAO as MinValue, not as a null.
            Dim vFecha As DateTime = Nothing
            Dim VehicleID As Long = 0
            Dim vFechai, vFechaf As DateTime

            Try

                BtnSearch.Enabled = False

                Cursor.Current = Cursors.WaitCursor
                ' Each search gets a fresh context and visits DAO, and the delete handler's
                ' SaveChanges uses this same pair.
                Context = New AcsContext()
                Me.TmtnVisitsDao = New TmtnVisitsDao(Me.Context)

                vFecha = Nothing
                ' MaskCompleted is True only when every required mask position is filled. CDate
                ' parses with the current culture and throws on an impossible date; the inner
                ' Catch shows that error and the grid keeps its previous rows.
                If MskValidity.MaskCompleted Then
                    vFecha = CDate(MskValidity.Text)
                Else
                    vFecha = Nothing
                End If

                VehicleID = 0
                ' The typed text must exactly match a vehicle display text, since the Hashtable
                ' compares string keys case-sensitively. Any other text, or lookups not yet
                ' loaded, leaves VehicleID at 0.
                If HVehicle IsNot Nothing AndAlso HVehicle.ContainsKey(TxtVehicle.Text) Then
                    VehicleID = CLng(HVehicle(TxtVehicle.Text))
                End If

                ' get last minute in format to dao 
                vFechai = Nothing
                vFechaf = Nothing

                ' Times are dropped and the end date moves one day on, which gives a half-open
                ' range. For example, a start of day D at 15:30 becomes D at 00:00, and an end of
                ' day E at 10:00 becomes midnight at the start of E+1, so all of E is included.
                If ChkDates.Checked Then
                    vFechai = New Date(DtpStartDate.Value.Year, DtpStartDate.Value.Month, DtpStartDate.Value.Day)
                    vFechaf = New Date(DtpEndDate.Value.Year, DtpEndDate.Value.Month, DtpEndDate.Value.Day).AddDays(1.0)
                Else
                    vFechai = Nothing
                    vFechaf = Nothing
                End If

                ' GetList and GetListCount get the same branch, organization, employee,
                ' String.Empty, validity, vehicle and range arguments; only GetList adds paging
                ' start, page size and ordering. Any new filter must go to both, or the grid's
                ' total will not match its rows.
                BRIVIVIADatagridControl1.DataSource(Me.TmtnVisitsDao.GetList(References.ctx.Branch.BRC_ID, CLng(CmbCompany.SelectedValue), CLng(CmbFunctionary.SelectedValue),
                                          String.Empty, vFecha, VehicleID, vFechai, vFechaf,
                                          BRIVIVIADatagridControl1.BRIVIVIAPaginacionRegistroInicial(Initialize), BRIVIVIADatagridControl1.BRIVIVIAPaginacionCantidadRegistros, BRIVIVIADatagridControl1.BRIVIVIAOrdenamiento()), Me.TmtnVisitsDao.GetListCount(References.ctx.Branch.BRC_ID, CLng(CmbCompany.SelectedValue), CLng(CmbFunctionary.SelectedValue),
                                          String.Empty, vFecha, VehicleID, vFechai, vFechaf))

                ' Control of buttons update and delete
                If (BRIVIVIADatagridControl1.CantidadTotalFilasEstimadas > 0) Then
                    ' Edit and delete are offered only when the grid reports more than zero
                    ' estimated rows.
                    BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Enabled = True
                    BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Enabled = True
                Else
                    BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Enabled = False
                    BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Enabled = False
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        Finally
            ' The outer Finally restores the cursor and the search button whether the inner block
            ' succeeded or showed an error.
            Cursor.Current = Cursors.Default
            BtnSearch.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Left empty but required by CCLIDatagridControl; Load still calls it.
    ''' </summary>
    Public Sub LoadDetalleColumnasTipoComboBox() Implements TorreVo.CCLIDatagridControl.LoadDetalleColumnasTipoComboBox
    End Sub

#End Region

#Region "Routine CRUD"

    ''' <summary>
    ''' The create form gets action Create with id 0 and becomes a sibling MDI child. Its
    ''' FormClosing is routed to EditForm_FormClosing so the grid reloads after a save.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_DalvodexAbrirFormularioDeAdicion() Handles BRIVIVIADatagridControl1.BRIVIVIAAbrirFormularioDeAdicion
        Try
            Dim CreateEditfrm As New CreateEditVisitsForm(References.ctx, Util.Action.Create, 0)
            CreateEditfrm.MdiParent = Me.MdiParent
            AddHandler CreateEditfrm.FormClosing, AddressOf EditForm_FormClosing
            CreateEditfrm.Show()

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub BRIVIVIADatagridControl1_DalvodexAbrirFormularioDeEdicion(ByVal Row As System.Data.DataRow, ByVal CurrentCell As System.Windows.Forms.DataGridViewCell) Handles BRIVIVIADatagridControl1.BRIVIVIAAbrirFormularioDeEdicion
        Try
            ' Show is non-modal and returns at once, so attaching FormClosing after it still
            ' happens before the user can close the form.
            Dim CreateEditfrm As New CreateEditVisitsForm(References.ctx, Util.Action.Edit, CLng(Row("VST_ID")))
            CreateEditfrm.MdiParent = Me.MdiParent
            CreateEditfrm.Show()
            AddHandler CreateEditfrm.FormClosing, AddressOf EditForm_FormClosing

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub BRIVIVIADatagridControl1_DalvodexEliminarFila(ByVal Row As DataRow, ByVal CurrentCell As System.Windows.Forms.DataGridViewCell) Handles BRIVIVIADatagridControl1.BRIVIVIAEliminarFila
        Try

            If MessageBox.Show(Util.GetResxMessage("TmtnVisitsDeleteConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ' After a Yes, the delete goes through the current visits DAO with the session
                ' user name. SaveChanges commits it on Context, the context that DAO was built on,
                ' and LoadDatos(False) then reloads the grid, replacing both, before the success
                ' message appears.
                Me.TmtnVisitsDao.Delete(Row("VST_ID"), References.ctx.UserName)

                ' Save
                Context.SaveChanges()

                ' Reload form
                LoadDatos(False)

                MessageBox.Show(Util.GetResxMessage("TmtnVisitsDeleteMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The grid's data request reloads with Initialize False, unlike a user search, which passes
    ''' True.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_DalvodexConsultarDatos(ByVal dtgControl As TorreVo.BRIVIVIADatagridControl) Handles BRIVIVIADatagridControl1.BRIVIVIAConsultarDatos
        Try
            LoadDatos(False)
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only create and edit forms are attached to this handler, so the cast holds. A close with any
    ''' DialogResult other than OK leaves the grid as it is.
    ''' </summary>
    Private Sub EditForm_FormClosing(sender As Object, e As FormClosingEventArgs)
        Dim frm = CType(sender, CreateEditVisitsForm)

        ' Refresh if necessary
        If frm.DialogResult = DialogResult.OK Then
            LoadDatos(True)
        End If
    End Sub

    ''' <summary>
    ''' There is no Handles clause here, so this runs only for controls it is attached to with
    ''' AddHandler. Enter starts a fresh search just like the button.
    ''' </summary>
    Private Sub Search_KeyUp(sender As Object, e As KeyEventArgs)
        If e.KeyCode.Equals(Keys.Enter) Then
            LoadDatos(True)
        End If
    End Sub

    ''' <summary>
    ''' LoadDatos catches its own errors, so this Catch only sees failures outside that method.
    ''' </summary>
    Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles BtnSearch.Click
        Try
            LoadDatos(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only enables or disables the pickers; their values are used in LoadDatos only while ChkDates
    ''' is checked.
    ''' </summary>
    Private Sub ChkDates_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDates.CheckedChanged
        Try
            If ChkDates.Checked Then
                DtpStartDate.Enabled = True
                DtpEndDate.Enabled = True
            Else
                DtpStartDate.Enabled = False
                DtpEndDate.Enabled = False
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
