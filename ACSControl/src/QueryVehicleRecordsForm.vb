' Searches the vehicle records of the current branch and shows them in a paged grid control, with
' filters for record type, city, carrier, customer and vehicle, plus actions to print, check in,
' check out, create, edit and delete. On load, a BackgroundWorker fetches the five drop-down lists
' and builds autocomplete sources, and a display-to-id table for vehicles. Its completion handler
' binds them to the combo boxes and text box and enables search. LoadDatos is the one routine that
' fills the grid: the search button, the grid's data requests, child-form closing and the row
' actions all call it.
Imports System.ComponentModel
Imports TorreVo
Imports TorreVo.Controls

Public Class QueryVehicleRecordsForm
    Implements CCLIDatagridControl
    ''' <summary>
    ''' Created in the constructor and shared by every DAO built there. LoadDatos replaces it
    ''' together with TmtnVehicleRecordsDao, so after the first search the records DAO and this
    ''' field share a newer context while the other DAOs keep the first one.
    ''' </summary>
    Private Context As AcsContext
    Private FlatLoad As Boolean
    Private TmtnVehicleRecordsDao As TmtnVehicleRecordsDao

    Private o As New TREC_VEHICLE_RECORDS

    Private TmtnPersonsDao As TmtnPersonsDao
    Private TmtnVehicleDao As TmtnVehicleDao
    ''' <summary>
    ''' Filled on the worker thread. Vehicles is the raw list, LVehicles feeds TxtVehicle's
    ''' autocomplete, and HVehicles maps display text to id so LoadDatos can turn typed text into a
    ''' vehicle filter.
    ''' </summary>
    Private Vehicles As List(Of DropDownListItem)
    Private LVehicles As AutoCompleteStringCollection
    Private HVehicles As Hashtable

    Private TmtnVehicleRecordTypeDao As TmtnVehicleRecordTypeDao
    Private VehicleRecordType As List(Of DropDownListItem)
    Private LVehicleRecordType As AutoCompleteStringCollection


    Private TmtnCitiesDao As TmtnCitiesDao
    Private Cities As List(Of DropDownListItem)
    Private LCitites As AutoCompleteStringCollection

    Private TmtnCustomersDao As TmtnCustomersDao
    Private Customer As List(Of DropDownListItem)
    Private LCustomer As AutoCompleteStringCollection

    Private TmtnCarriersDao As TmtnCarriersDao
    Private Carriers As List(Of DropDownListItem)
    Private LCarriers As AutoCompleteStringCollection

    Public Sub New()

        ' La llamada a InitializeComponent() es necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.WindowState = FormWindowState.Maximized
        ' Every DAO gets the same context, so the worker's five list queries all run against one
        ' context instance.
        FlatLoad = False
        Context = New AcsContext
        Me.TmtnVehicleRecordsDao = New TmtnVehicleRecordsDao(Context)
        Me.TmtnPersonsDao = New TmtnPersonsDao(Context)
        Me.TmtnVehicleDao = New TmtnVehicleDao(Context)
        Me.TmtnVehicleRecordTypeDao = New TmtnVehicleRecordTypeDao(Context)
        Me.TmtnCitiesDao = New TmtnCitiesDao(Context)
        Me.TmtnCustomersDao = New TmtnCustomersDao(Context)
        Me.TmtnCarriersDao = New TmtnCarriersDao(Context)
        ' Runs after InitializeComponent because it writes into controls that InitializeComponent
        ' creates.
        SetResources()
    End Sub

    ''' <summary>
    ''' The controls are set up on the UI thread while the worker loads lists in parallel.
    ''' StartWorker1 returns at once, so the grid columns and buttons exist before any list data
    ''' arrives.
    ''' </summary>
    Private Sub QueryVehicleRecordsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Search stays disabled until RunWorkerCompleted binds the combo boxes. That handler's
            ' Finally re-enables it even when loading failed.
            BtnSearch.Enabled = False
            Cursor = Cursors.WaitCursor
            StartWorker1()
            LoadColumnas()
            LoadDetalleColumnasTipoComboBox()
            LoadBotonesPersonalizados()
        Catch ex As Exception
            ' Only failures from the synchronous setup land here; worker failures arrive later in
            ' RunWorkerCompleted.
            MessageBox.Show(ex.Message)
        Finally
            FlatLoad = True
        End Try
    End Sub
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below attach DoWork and RunWorkerCompleted
    ''' without AddHandler.
    ''' </summary>
    Dim WithEvents BackgroundWorker1 As New BackgroundWorker
    Sub StartWorker1()
        ' RunWorkerAsync throws InvalidOperationException while the worker is busy, so a second
        ' start is simply ignored.
        If BackgroundWorker1.IsBusy = True Then
        Else
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' Runs on a thread-pool thread, so it only writes fields and touches no control.
    ''' RunWorkerCompleted reads those fields afterwards on the UI thread.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try

            ' The five queries run in sequence. An exception stops the rest, and the lists after
            ' it stay Nothing.
            VehicleRecordType = Me.TmtnVehicleRecordTypeDao.GetDropDownList()
            Customer = Me.TmtnCustomersDao.GetDropDownList()
            Carriers = Me.TmtnCarriersDao.GetDropDownList()
            Cities = Me.TmtnCitiesDao.GetDropDownList()
            Vehicles = Me.TmtnVehicleDao.GetDropDownList()

            ' Each autocomplete collection holds the Display texts in the same order as its list.
            LVehicleRecordType = New AutoCompleteStringCollection
            For Each item As DropDownListItem In VehicleRecordType
                LVehicleRecordType.Add(item.Display)
            Next

            LCustomer = New AutoCompleteStringCollection
            For Each item As DropDownListItem In Customer
                LCustomer.Add(item.Display)
            Next

            LCarriers = New AutoCompleteStringCollection
            For Each item As DropDownListItem In Carriers
                LCarriers.Add(item.Display)
            Next

            LCitites = New AutoCompleteStringCollection
            For Each item As DropDownListItem In Cities
                LCitites.Add(item.Display)
            Next

            LVehicles = New AutoCompleteStringCollection
            ' A new table on each run, so a repeated load does not keep ids from an earlier list.
            HVehicles = New Hashtable
            For Each item As DropDownListItem In Vehicles
                LVehicles.Add(item.Display)
                ' A repeated display text keeps the id of the last vehicle with that text.
                HVehicles(item.Display) = item.Value
            Next
        Catch ex As Exception
            ' Failures are written to Debug and passed on, so RunWorkerCompleted receives them in
            ' e.Error.
            Debug.WriteLine(ex.Message)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork, whether DoWork succeeded or failed.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            If e.Error IsNot Nothing Then
                BRIVIVIAUtilidades.ShowError(e.Error)
                ' Return still runs the Finally block, so search is enabled and the cursor reset,
                ' but the combo boxes stay unbound. Their SelectedValue is then Nothing in
                ' LoadDatos.
                Return
            End If

            CmbVehicleRecordType.DataSource = VehicleRecordType
            CmbVehicleRecordType.ValueMember = "Value"
            CmbVehicleRecordType.DisplayMember = "Display"
            ' Binding a DataSource selects the first item. Setting -1 clears it, so SelectedValue
            ' is Nothing and no record type is preselected as a filter. The other combo boxes do
            ' the same.
            CmbVehicleRecordType.SelectedIndex = -1
            CmbVehicleRecordType.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            CmbVehicleRecordType.AutoCompleteSource = AutoCompleteSource.CustomSource
            CmbVehicleRecordType.AutoCompleteCustomSource = LVehicleRecordType
            CmbVehicleRecordType.DataSource = VehicleRecordType

            ' For these combo boxes the members are set before DataSource, so binding picks up
            ' Value and Display from the start.
            CmbCustomer.ValueMember = "Value"
            CmbCustomer.DisplayMember = "Display"
            CmbCustomer.DataSource = Customer
            CmbCustomer.SelectedIndex = -1
            CmbCustomer.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            CmbCustomer.AutoCompleteSource = AutoCompleteSource.CustomSource
            CmbCustomer.AutoCompleteCustomSource = LCustomer

            CmbCarrier.ValueMember = "Value"
            CmbCarrier.DisplayMember = "Display"
            CmbCarrier.DataSource = Carriers
            CmbCarrier.SelectedIndex = -1
            CmbCarrier.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            CmbCarrier.AutoCompleteSource = AutoCompleteSource.CustomSource
            CmbCarrier.AutoCompleteCustomSource = LCarriers

            CmbCities.ValueMember = "Value"
            CmbCities.DisplayMember = "Display"
            CmbCities.DataSource = Cities
            CmbCities.SelectedIndex = -1
            CmbCities.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            CmbCities.AutoCompleteSource = AutoCompleteSource.CustomSource
            CmbCities.AutoCompleteCustomSource = LCitites

            ' TxtVehicle is free text with suggestions only. It becomes a filter only when its
            ' text exactly matches a key of HVehicles.
            TxtVehicle.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            TxtVehicle.AutoCompleteSource = AutoCompleteSource.CustomSource
            TxtVehicle.AutoCompleteCustomSource = LVehicles

        Catch ex As Exception
            ' Binding errors are only written to Debug. The user sees no message, but Finally
            ' still enables search.
            Debug.WriteLine(ex.Message)
        Finally
            BtnSearch.Enabled = True
            FlatLoad = True
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' All captions come from resource keys through Util.GetResxMessage. The group box reuses the
    ''' search button's key.
    ''' </summary>
    Private Sub SetResources()
        Me.Text = Util.GetResxMessage("TmtnVehicleRecordsNameFrm")
        LblTitle.Text = Util.GetResxMessage("TmtnVehicleRecordsNameFrm")

        BtnSearch.Text = Util.GetResxMessage("AppSearchBtn")
        GrpInformacion.Text = Util.GetResxMessage("AppSearchBtn")

        LblVehicleType.Text = Util.GetResxMessage("AppVehicleRecordTypesLbl")
        LblCustomer.Text = Util.GetResxMessage("AppCustomerLbl")
        LblCarrier.Text = Util.GetResxMessage("AppCarrierLbl")
        LblVehicle.Text = Util.GetResxMessage("AppVehicleLbl")
        LblCities.Text = Util.GetResxMessage("AppCititesLbl")
    End Sub
    ''' <summary>
    ''' Each call adds one grid column. The first argument is the row field it shows, and it must
    ''' match names read elsewhere, such as VRC_ID, which the row actions read from the DataRow.
    ''' </summary>
    Public Sub LoadColumnas() Implements TorreVo.CCLIDatagridControl.LoadColumnas
        Try

            ' VRC_ID is the only column given TipoOrden.Ascendente; every other column is given
            ' Descendente.
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_ID", Util.GetResxMessage("AppIdLbl"), True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Ascendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("PER_NAME", Util.GetResxMessage("AppDriverLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("CIT_NAME", Util.GetResxMessage("AppCititesLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("CRR_NAME", Util.GetResxMessage("AppCarrierLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("VHC_CODE", Util.GetResxMessage("AppVehicleLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("VRT_NAME", Util.GetResxMessage("AppVehicleRecordTypesLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("CST_NAME", Util.GetResxMessage("AppCustomerLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_CHECK_IN", Util.GetResxMessage("AppCheckInLbl"), True, GetType(Date), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_CHECK_OUT", Util.GetResxMessage("AppCheckOutLbl"), True, GetType(Date), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_SEAL", Util.GetResxMessage("AppSealLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_NOTES", Util.GetResxMessage("AppNoteLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_CREATED_BY", Util.GetResxMessage("AppCreatedByLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_CREATED_ON", Util.GetResxMessage("AppCretedOnLbl"), True, GetType(Date), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
            ' The header here is the raw field name rather than a resource text, and the seventh
            ' argument is False where every other column passes True.
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_BRANCH_ID", "VRC_BRANCH_ID", True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, False, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100)
        Catch ex As Exception
            ' A failed column setup is shown to the user, but the columns added before the failure
            ' remain.
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Callers pass True for a new search and when a child form closes. They pass False for the
    ''' grid's own requests and for refreshes after check-in, check-out or delete. The flag goes to
    ''' BRIVIVIAPaginacionRegistroInicial to choose the first row requested.
    ''' </summary>
    Public Sub LoadDatos(Initialize As Boolean) Implements TorreVo.CCLIDatagridControl.LoadDatos
        Try
            ' Disabled during the query so the button cannot start an overlapping load. Finally
            ' turns it back on.
            BtnSearch.Enabled = False
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Dim VEH_ID As Long = 0

            ' Vehicles match by exact display text, because the Hashtable uses case-sensitive
            ' string keys. Any other text, including empty, leaves VEH_ID at 0. HVehicles is
            ' filled by the worker and is Nothing until then, which also leaves VEH_ID at 0.
            If HVehicles IsNot Nothing AndAlso HVehicles.ContainsKey(TxtVehicle.Text) Then
                ' Hashtable.Item returns Object, and VB converts it to Long implicitly on
                ' assignment.
                VEH_ID = HVehicles.Item(TxtVehicle.Text)
            End If

            ' A fresh context and records DAO for each query. The Delete handler's SaveChanges on
            ' Me.Context depends on these two being replaced together, so they share the same
            ' context.
            Context = New AcsContext
            Me.TmtnVehicleRecordsDao = New TmtnVehicleRecordsDao(Context)
            ' The page query and the count query take the same six filters. The grid gets the
            ' current page rows plus the total count. The start row comes from
            ' BRIVIVIAPaginacionRegistroInicial(Initialize), and the page size and ordering come
            ' from the grid itself.
            BRIVIVIADatagridControl1.DataSource(Of VREC_VEHICLE_RECORDS_VO1)(
                TmtnVehicleRecordsDao.GetList(ctx.Branch.BRC_ID, CmbVehicleRecordType.SelectedValue, CmbCities.SelectedValue, CmbCarrier.SelectedValue, CmbCustomer.SelectedValue, VEH_ID, BRIVIVIADatagridControl1.BRIVIVIAPaginacionRegistroInicial(Initialize), BRIVIVIADatagridControl1.BRIVIVIAPaginacionCantidadRegistros, BRIVIVIADatagridControl1.BRIVIVIAOrdenamiento("")),
                   TmtnVehicleRecordsDao.GetListCount(ctx.Branch.BRC_ID, CmbVehicleRecordType.SelectedValue, CmbCities.SelectedValue, CmbCarrier.SelectedValue, CmbCustomer.SelectedValue, VEH_ID)
                )
            ' If the total count is zero, the edit and delete buttons are disabled, so those
            ' actions cannot run on an empty result.
            If BRIVIVIADatagridControl1.CantidadTotalFilasEstimadas > 0 Then
                BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Enabled = True
                BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Enabled = True
            Else
                BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Enabled = False
                BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Enabled = False
            End If
        Catch ex As Exception
            ' Errors from either query are shown here and do not reach the callers. Finally
            ' restores the cursor and the button.
            BRIVIVIAUtilidades.ShowError(ex)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            BtnSearch.Enabled = True
        End Try
    End Sub
    Public Sub LoadBotonesPersonalizados() Implements TorreVo.CCLIDatagridControl.LoadBotonesPersonalizados
        Try

            ' The names given here are the ones matched in the click handler's Select Case.
            ' BntCheckOut must keep the same spelling in both places.
            BRIVIVIADatagridControl1.AgregarBoton("BtnToPrint", "Imprimir", My.Resources.BtnToPrint, True)
            ' BtnRegister is a drop-down parent, and the next two calls add its check-in and
            ' check-out items.
            BRIVIVIADatagridControl1.AgregarBotonDesplegable("BtnRegister", "Registro", My.Resources.BtnNew)
            BRIVIVIADatagridControl1.AgregarBotonDesplegable("BtnRegister", "BtnCheckIn", Util.GetResxMessage("AppCheckInLbl"))
            BRIVIVIADatagridControl1.AgregarBotonDesplegable("BtnRegister", "BntCheckOut", Util.GetResxMessage("AppCheckOutLbl"))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BRIVIVIADatagridControl1_DalvodexClickBotones(NombreBoton As String, Row As DataRow, CurrentCell As DataGridViewCell, DatosSeleccionados As DataTable) Handles BRIVIVIADatagridControl1.BRIVIVIAClickBotones
        Try
            ' The grid passes the clicked button's name together with the current row. VRC_ID in
            ' that row identifies the record to act on.
            Select Case NombreBoton
                Case "BtnToPrint"
                    If MessageBox.Show("Confirma la impresion de la etiqueta?", "Confirmar", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        ' The record is reloaded by key before printing rather than built from the
                        ' grid row. A shared method on CreateEditVehicleRecordsForm then prints
                        ' the label.
                        CreateEditVehicleRecordsForm.ImprimirEtiquetaFT01(Me.TmtnVehicleRecordsDao.GetByKey(Row.Item("VRC_ID")))
                    End If
                Case "BtnCheckIn"
                    If MessageBox.Show(Util.GetResxMessage("TmtnVehiclesRecordTypeCheckInConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        ' Check-in is recorded with the current user name. LoadDatos(False) then
                        ' refreshes the grid, and the confirmation message appears only after the
                        ' refresh.
                        Me.TmtnVehicleRecordsDao.Check_In(Row("VRC_ID"), ctx.UserName)
                        LoadDatos(False)
                        MessageBox.Show(Util.GetResxMessage("TmtnVehiclesRecordTypeCheckInMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                Case "BntCheckOut"
                    If MessageBox.Show(Util.GetResxMessage("TmtnVehiclesRecordTypeCheckOutConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        ' Check-out follows the same steps as check-in: the DAO call, then a
                        ' refresh with False, then a message.
                        Me.TmtnVehicleRecordsDao.Check_Out(Row("VRC_ID"), ctx.UserName)
                        LoadDatos(False)
                        MessageBox.Show(Util.GetResxMessage("TmtnVehiclesRecordTypeCheckOutMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                ' Any other button name, including the BtnRegister parent, does nothing.
                Case Else
            End Select
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex)
        End Try
    End Sub

    Public Sub LoadDetalleColumnasTipoComboBox() Implements TorreVo.CCLIDatagridControl.LoadDetalleColumnasTipoComboBox
        Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BRIVIVIADatagridControl1_DalvodexAbrirFormularioDeAdicion() Handles BRIVIVIADatagridControl1.BRIVIVIAAbrirFormularioDeAdicion
        Try
            ' The child form opens in create mode with id 0. Sharing this form's MdiParent makes
            ' it a sibling window in the same MDI container.
            Dim Form As New CreateEditVehicleRecordsForm(ctx, ACSControl.Util.Action.Create, 0)
            Form.MdiParent = Me.MdiParent
            ' The closing handler reloads the grid from the start once the child form closes.
            AddHandler Form.FormClosing, AddressOf EditForm_FormClosing
            Form.Show()
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub BRIVIVIADatagridControl1_DalvodexAbrirFormularioDeEdicion(ByVal Row As System.Data.DataRow, ByVal CurrentCell As System.Windows.Forms.DataGridViewCell) Handles BRIVIVIADatagridControl1.BRIVIVIAAbrirFormularioDeEdicion
        Try
            ' Edit mode takes the VRC_ID of the selected row.
            Dim Form As New CreateEditVehicleRecordsForm(ctx, ACSControl.Util.Action.Edit, Row("VRC_ID"))
            Form.MdiParent = Me.MdiParent
            Form.Show()
            ' Show returns at once for a modeless form, so the handler is attached before the user
            ' can close it.
            AddHandler Form.FormClosing, AddressOf EditForm_FormClosing
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub
    Private Sub BRIVIVIADatagridControl1_DalvodexEliminarFila(ByVal Row As System.Data.DataRow, ByVal CurrentCell As System.Windows.Forms.DataGridViewCell) Handles BRIVIVIADatagridControl1.BRIVIVIAEliminarFila
        Try
            If MessageBox.Show(Util.GetResxMessage("TrecVehicleRecordsDeleteConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                'Eliminacion del Objecto
                Me.TmtnVehicleRecordsDao.Delete(Row("VRC_ID"), ctx.UserName)
                ' Saves through Me.Context, which LoadDatos keeps paired with
                ' TmtnVehicleRecordsDao. The refresh that follows therefore runs after the delete
                ' is saved.
                Me.Context.SaveChanges()
                LoadDatos(False)
                MessageBox.Show(Util.GetResxMessage("TrecVehicleRecordsDeleteMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The grid raises this when it needs data. The call passes False, unlike a new search, which
    ''' passes True.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_DalvodexConsultarDatos(ByVal dtgControl As TorreVo.BRIVIVIADatagridControl) Handles BRIVIVIADatagridControl1.BRIVIVIAConsultarDatos
        Try
            LoadDatos(False)
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for every closing of a create or edit form, whether or not anything was saved, and
    ''' reloads with True.
    ''' </summary>
    Private Sub EditForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Try
            LoadDatos(True)
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex)
        End Try
    End Sub

    Private Sub Search_KeyUp(sender As Object, e As KeyEventArgs)
        ' Enter starts a new search, the same as the search button.
        If e.KeyCode.Equals(Keys.Enter) Then
            LoadDatos(True)
        End If
    End Sub

#Region "BOTON BARRA SEARCH"
    Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles BtnSearch.Click
        Try
            ' LoadDatos shows its own errors, so this Catch only sees exceptions thrown outside
            ' LoadDatos's Try block.
            LoadDatos(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region
End Class
