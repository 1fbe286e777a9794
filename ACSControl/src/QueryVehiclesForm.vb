' Lets the user search vehicles by plate, type, brand, model and year and shows the matches in a
' paged grid with add, edit and delete actions. On load, a background worker fetches the type,
' brand and vehicle lists while the grid columns are defined on the UI thread. When the worker
' completes, the lists are bound to the filter controls and Search is enabled again. Each search
' rebuilds the data context and vehicle DAO and fills the grid from a list query and a matching
' count query. The add, edit and delete actions all refresh the grid afterwards.
Imports System.ComponentModel
Imports AcsJobDao

Public Class QueryVehiclesForm
    Inherits System.Windows.Forms.Form
    Implements TorreVo.CCLIDatagridControl
    ''' <summary>
    ''' Shared by the four DAOs built in the constructor; LoadDatos replaces it together with
    ''' TmtnVehicleDao, so deletes save through the context the current vehicle DAO uses.
    ''' </summary>
    Private Context As AcsContext
    Private action As Util.Action
    Private FlatLoad As Boolean
    '-----------------------------------------------------------
    Private TmtnVehicleDao As TmtnVehicleDao
    ''' <summary>
    ''' Vehicles, LVehicles and HVehicles are filled by the background worker and are only complete
    ''' once it has finished.
    ''' </summary>
    Dim Vehicles As List(Of DropDownListItem)
    Dim LVehicles As AutoCompleteStringCollection
    ''' <summary>
    ''' Maps a vehicle's display text to its Value; built in the same loop as the plate
    ''' auto-complete list.
    ''' </summary>
    Dim HVehicles As Hashtable

    Dim o As New TMTN_VEHICLES
    '-----------------------------------------------------------
    Private TmtnVehicleTypeDao As TmtnVehicleTypeDao
    ''' <summary>
    ''' Type and brand lists are loaded once by the worker, while models are reloaded each time the
    ''' brand changes.
    ''' </summary>
    Dim VehicleType As List(Of DropDownListItem)
    Dim LVehicleType As AutoCompleteStringCollection
    '--------------------------------------------------------------------
    Private TmtnVehicleModelsDao As TmtnVehicleModelsDao
    Dim VehicleModels As List(Of DropDownListItem)
    Dim LVehicleModels As AutoCompleteStringCollection
    '------------------------------------------------------------------
    Private TmtnVehicleBrandsDao As TmtnVehicleBrandsDao
    Dim VehicleBrands As List(Of DropDownListItem)
    Dim LVehicleBrands As AutoCompleteStringCollection
    ''' <summary>
    ''' Any failure while building the DAOs or setting texts is shown to the user, and the form is
    ''' still constructed.
    ''' </summary>
    Sub New()
        Try
            InitializeComponent()
            WindowState = FormWindowState.Maximized
            Me.action = action
            ' One context is passed to all four DAOs, so their queries and changes go through the
            ' same instance until LoadDatos swaps in a new one.
            Context = New AcsContext()
            Me.TmtnVehicleDao = New TmtnVehicleDao(Context)
            '----------------------------------
            Me.TmtnVehicleTypeDao = New TmtnVehicleTypeDao(Context)
            Me.TmtnVehicleModelsDao = New TmtnVehicleModelsDao(Context)
            Me.TmtnVehicleBrandsDao = New TmtnVehicleBrandsDao(Context)
            SetResources()
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Search stays disabled and the wait cursor stays up until RunWorkerCompleted resets both, so
    ''' no query runs with the filter lists half loaded.
    ''' </summary>
    Private Sub QueryVehiclesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Try

            Me.BtnSearch.Enabled = False
            Cursor = Cursors.WaitCursor
            ' Starts the list loading in the background and returns at once; the column and button
            ' setup below runs while it is still loading.
            StartWorker1()
            LoadColumnas()
            LoadDetalleColumnasTipoComboBox()
            LoadBotonesPersonalizados()
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        Finally
            ' Set here even though the worker may still be running; RunWorkerCompleted sets it
            ' again when loading ends.
            Me.FlatLoad = True
        End Try
    End Sub
    Private WithEvents BackgroundWorker1 As New BackgroundWorker

    ''' <summary>
    ''' RunWorkerAsync throws if the worker is already running, so a busy worker is left alone and
    ''' no second load starts.
    ''' </summary>
    Public Sub StartWorker1()
        If (BackgroundWorker1.IsBusy) Then

        Else
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Runs off the UI thread, so it only fills fields and touches no controls; RunWorkerCompleted
    ''' does the binding.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            VehicleType = Me.TmtnVehicleTypeDao.GetDropDownList()
            VehicleBrands = Me.TmtnVehicleBrandsDao.GetDropDownList()
            ' Each DropDownListItem is read through its Display text and its Value, which the
            ' combo boxes use as display and value members.
            Vehicles = Me.TmtnVehicleDao.GetDropDownList()
            LVehicleType = New AutoCompleteStringCollection
            For Each item As DropDownListItem In VehicleType
                LVehicleType.Add(item.Display)
            Next
            LVehicleBrands = New AutoCompleteStringCollection
            For Each item As DropDownListItem In VehicleBrands
                LVehicleBrands.Add(item.Display)
            Next
            LVehicles = New AutoCompleteStringCollection
            HVehicles = New Hashtable
            For Each item As DropDownListItem In Vehicles
                LVehicles.Add(item.Display)
                ' Two vehicles may share a Display text. The indexer keeps the last Value for it
                ' instead of throwing, so the loop goes on and the lists stay complete.
                HVehicles(item.Display) = item.Value

            Next
        Catch ex As Exception
            Debug.WriteLine(ex.Message())
            ' The rethrown exception does not reach the UI directly; BackgroundWorker passes it to
            ' RunWorkerCompleted as e.Error.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' When the worker is started from the UI thread, this runs back on that thread, so setting
    ''' control properties here is allowed.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        Try
            ' After the error is shown, the binding below still runs. Any exception it raises goes
            ' only to debug output, and Finally still turns Search back on.
            If e.Error IsNot Nothing Then
                TorreVo.BRIVIVIAUtilidades.ShowError(e.Error)
            End If

            'TIPO
            CmbVehicleType.DataSource = VehicleType
            CmbVehicleType.ValueMember = "Value"
            CmbVehicleType.DisplayMember = "Display"
            ' An index of -1 leaves the combo blank, so its SelectedValue is Nothing until the
            ' user picks an item, and LoadDatos passes that on as the filter.
            CmbVehicleType.SelectedIndex = -1
            CmbVehicleType.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            CmbVehicleType.AutoCompleteSource = AutoCompleteSource.CustomSource
            CmbVehicleType.AutoCompleteCustomSource = LVehicleType
            CmbVehicleType.DataSource = VehicleType

            'Marca
            CmbBrand.DataSource = VehicleBrands
            CmbBrand.ValueMember = "Value"
            CmbBrand.DisplayMember = "Display"
            ' Setting the index to -1 raises SelectedIndexChanged with nothing selected, which
            ' clears the model list.
            CmbBrand.SelectedIndex = -1
            CmbBrand.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            CmbBrand.AutoCompleteSource = AutoCompleteSource.CustomSource
            CmbBrand.AutoCompleteCustomSource = LVehicleBrands
            CmbBrand.DataSource = VehicleBrands

            'Lista de Placas 

            Me.TxtCode.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            Me.TxtCode.AutoCompleteSource = AutoCompleteSource.CustomSource
            Me.TxtCode.AutoCompleteCustomSource = LVehicles


        Catch ex As Exception
            Debug.WriteLine(ex.Message())

        Finally
            Me.BtnSearch.Enabled = True
            Me.FlatLoad = True
            Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Every caption comes from resource keys, so the texts follow the resource files rather than
    ''' the designer.
    ''' </summary>
    Private Sub SetResources()


        ' The window and the title label use the same key, and the search button and the group box
        ' share another.
        Me.Text = Util.GetResxMessage("TmtnVehiclesNameFrm")
        Me.LblTitle.Text = Util.GetResxMessage("TmtnVehiclesNameFrm")
        Me.BtnSearch.Text = Util.GetResxMessage("AppSearchBtn")
        Me.GrpInformacion.Text = Util.GetResxMessage("AppSearchBtn")

        Me.LblCode.Text = Util.GetResxMessage("AppPlateLbl")
        Me.LblVehicleType.Text = Util.GetResxMessage("AppVehicleTypeLbl")
        Me.LblModel.Text = Util.GetResxMessage("AppVehicleModelLbl")
        Me.LblBrand.Text = Util.GetResxMessage("AppBrandsLbl")
        Me.LblYear.Text = Util.GetResxMessage("AppYearLbl")
    End Sub

    ''' <summary>
    ''' Defines the grid's columns by field key. The edit handler reads VHC_NAME from the selected
    ''' row and the delete handler reads VHC_ID, so both keys must stay.
    ''' </summary>
    Public Sub LoadColumnas() Implements TorreVo.CCLIDatagridControl.LoadColumnas
        Try

            Me.BRIVIVIADatagridControl1.AgregarColumnas("VHC_CODE", Util.GetResxMessage("AppCodeLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, Nothing, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            Me.BRIVIVIADatagridControl1.AgregarColumnas("VHC_NAME", Util.GetResxMessage("AppPlateLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, Nothing, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            Me.BRIVIVIADatagridControl1.AgregarColumnas("VHC_DESCRIPTION", Util.GetResxMessage("AppDescriptionLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, Nothing, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            Me.BRIVIVIADatagridControl1.AgregarColumnas("VHT_NAME", Util.GetResxMessage("AppVehicleTypeLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, Nothing, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            Me.BRIVIVIADatagridControl1.AgregarColumnas("VHB_NAME", Util.GetResxMessage("AppBrandsLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, Nothing, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            Me.BRIVIVIADatagridControl1.AgregarColumnas("VHM_NAME", Util.GetResxMessage("AppVehicleModelLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, Nothing, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            Me.BRIVIVIADatagridControl1.AgregarColumnas("VHC_YEAR", Util.GetResxMessage("AppYearLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, Nothing, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            Me.BRIVIVIADatagridControl1.AgregarColumnas("VHC_NOTES", Util.GetResxMessage("AppNotesLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, Nothing, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            ' The id column has a Long type and a different caption, and it differs from the
            ' others in the seventh argument.
            Me.BRIVIVIADatagridControl1.AgregarColumnas("VHC_ID", "VHC_ID", True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, False, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, Nothing, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)


        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try


    End Sub

    Public Sub LoadDetalleColumnasTipoComboBox() Implements TorreVo.CCLIDatagridControl.LoadDetalleColumnasTipoComboBox
        Try


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Initialize is passed to the grid's paging start-row call; searches pass True and refreshes
    ''' after paging, editing or deleting pass False.
    ''' </summary>
    Public Sub LoadDatos(ByVal Initialize As Boolean) Implements TorreVo.CCLIDatagridControl.LoadDatos
        Try

            Me.BtnSearch.Enabled = False
            Cursor.Current = Cursors.WaitCursor
            ' Each query gets a fresh context and vehicle DAO, while the type, model and brand
            ' DAOs keep the context made in the constructor.
            Context = New AcsContext()
            Me.TmtnVehicleDao = New TmtnVehicleDao(Context)
            ' The page query and the count query get the same five filters so that the total used
            ' for paging matches the rows. The page query also gets the grid's start row, page
            ' size and sort order.
            BRIVIVIADatagridControl1.DataSource(Of VMTN_VEHICLES_VO1)(Me.TmtnVehicleDao.GetList(Me.TxtCode.Text, Me.CmbVehicleType.SelectedValue, Me.CmbBrand.SelectedValue, Me.CmbModel.SelectedValue, TxtYear.Text, Me.BRIVIVIADatagridControl1.BRIVIVIAPaginacionRegistroInicial(Initialize), Me.BRIVIVIADatagridControl1.BRIVIVIAPaginacionCantidadRegistros, BRIVIVIADatagridControl1.BRIVIVIAOrdenamiento), Me.TmtnVehicleDao.GetListCount(Me.TxtCode.Text, Me.CmbVehicleType.SelectedValue, Me.CmbBrand.SelectedValue, Me.CmbModel.SelectedValue, Me.TxtYear.Text))
            ' Example: a search with no matches gives a count of 0, so Edit and Delete are
            ' disabled until a search returns rows.
            If Me.BRIVIVIADatagridControl1.CantidadTotalFilasEstimadas > 0 Then
                Me.BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Enabled = True
                Me.BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Enabled = True
            Else
                Me.BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Enabled = False
                Me.BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Enabled = False
            End If
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex)

        Finally
            ' Finally re-enables Search even when the query fails, so a failed search does not
            ' lock the form.
            Cursor.Current = Cursors.Default
            Me.BtnSearch.Enabled = True
        End Try
    End Sub

    Public Sub LoadBotonesPersonalizados() Implements TorreVo.CCLIDatagridControl.LoadBotonesPersonalizados
        Try


        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The create form gets the shared References context, not this form's Context, and opens as a
    ''' sibling child of the same MDI parent.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_DalvodexAbrirFormularioDeAdicion() Handles BRIVIVIADatagridControl1.BRIVIVIAAbrirFormularioDeAdicion
        Try
            Dim fdVehiclesForm As New CreateEditVehiclesForm(References.ctx, Util.Action.Create, Nothing, "N")
            fdVehiclesForm.MdiParent = Me.MdiParent
            ' Refreshes the grid when the child form closes, so a newly created vehicle shows up
            ' without searching again.
            AddHandler fdVehiclesForm.FormClosing, AddressOf EditForm_FormClosing
            fdVehiclesForm.Show()
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub BRIVIVIADatagridControl1_DalvodexAbrirFormularioDeEdicion(Row As System.Data.DataRow, CurrentCell As System.Windows.Forms.DataGridViewCell) Handles BRIVIVIADatagridControl1.BRIVIVIAAbrirFormularioDeEdicion
        Try

            ' The edit form is told which vehicle to open by the row's VHC_NAME value, not by its
            ' id.
            Dim fdVehiclesForm As New CreateEditVehiclesForm(References.ctx, Util.Action.Edit, Row("VHC_NAME"), "N")

            fdVehiclesForm.MdiParent = Me.MdiParent
            fdVehiclesForm.Show()
            ' The handler is attached after Show, but closing only happens later, so the grid
            ' still refreshes when the editor closes.
            AddHandler fdVehiclesForm.FormClosing, AddressOf EditForm_FormClosing
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes only after a Yes answer. The delete goes through the current vehicle DAO and its
    ''' context, and the grid then reloads, keeping the current paging.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_DalvodexEliminarFila(Row As System.Data.DataRow, CurrentCell As System.Windows.Forms.DataGridViewCell) Handles BRIVIVIADatagridControl1.BRIVIVIAEliminarFila
        Try

            If MessageBox.Show(Util.GetResxMessage("TmtnVehiclesDeleteConfirm"), Util.GetResxMessage("AppMessageConfirm"),
                             MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                'Delete in DB
                Me.TmtnVehicleDao.Delete(Row("VHC_ID"), References.ctx.UserName)
                ' This Context is the one LoadDatos created together with TmtnVehicleDao, so it is
                ' the context holding the pending delete.
                Context.SaveChanges()
                ' Reloads with Initialize False so the grid stays on the same page instead of
                ' starting over.
                LoadDatos(False)
                MessageBox.Show(Util.GetResxMessage("TmtnVehiclesDeleteMessage"), Util.GetResxMessage("AppMessage"),
                    MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' The grid raises this when it needs its data reloaded, and the reload keeps the current
    ''' paging.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_DalvodexConsultarDatos(dtgControl As TorreVo.BRIVIVIADatagridControl) Handles BRIVIVIADatagridControl1.BRIVIVIAConsultarDatos
        Try
            Me.LoadDatos(False)
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Attached to every create or edit form this grid opens, so closing any of them reloads the
    ''' current page.
    ''' </summary>
    Private Sub EditForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Try
            LoadDatos(False)
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter in any of the five filter controls runs a new search, just like clicking
    ''' Search. LoadDatos catches its own errors, so no Try block is needed here.
    ''' </summary>
    Private Sub Search_KeyUp(sender As Object, e As KeyEventArgs) Handles CmbBrand.KeyUp, CmbModel.KeyUp, CmbVehicleType.KeyUp, TxtCode.KeyUp, TxtYear.KeyUp

        If e.KeyCode.Equals(Keys.Enter) Then

            LoadDatos(True)

        End If
    End Sub

    Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles BtnSearch.Click
        Try
            LoadDatos(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the model list in step with the chosen brand, because models are looked up per brand.
    ''' </summary>
    Private Sub CmbBrand_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbBrand.SelectedIndexChanged

        Try

            ' Binding the brand list raises this event, so SelectedItem can be Nothing here. No
            ' brand, or the blank one (Value 0), clears the model list so no model filters.
            If CmbBrand.SelectedItem IsNot Nothing AndAlso Long.Parse(CmbBrand.SelectedItem.Value) <> 0 Then
                '------------------------------------------------MARCAS
                VehicleModels = TmtnVehicleModelsDao.GetDropDownList(Convert.ToInt64(CmbBrand.SelectedValue))
                LVehicleModels = New AutoCompleteStringCollection
                For Each item As DropDownListItem In VehicleModels
                    LVehicleModels.Add(item.Display)
                Next
                CmbModel.DataSource = VehicleModels
                CmbModel.ValueMember = "Value"
                CmbModel.DisplayMember = "Display"
                ' The model combo starts blank, so no model filter applies until the user chooses
                ' one.
                CmbModel.SelectedIndex = -1
                CmbModel.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                CmbModel.AutoCompleteSource = AutoCompleteSource.CustomSource
                CmbModel.AutoCompleteCustomSource = LVehicleModels
                CmbModel.DataSource = VehicleModels

            Else
                ' A cleared data source makes CmbModel.SelectedValue Nothing, so LoadDatos
                ' searches without a model filter.
                CmbModel.DataSource = Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
