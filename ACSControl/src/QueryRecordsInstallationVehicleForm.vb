' A Windows Forms screen that lists vehicle records for the branch in ctx.Branch in a paged grid
' control, with actions to print a label for a row or delete a row. The constructor creates the
' first context and DAO, and the Load handler then hides the edit and add buttons, registers the
' print button, defines the columns and fetches the first page. LoadDatos disposes and recreates
' the context and the DAO on every call, so each refresh reads fresh data. The grid raises events
' for data queries, row deletion and custom buttons, and these route back into LoadDatos or into
' calls on the current DAO.
Imports TorreVo
Imports TorreVo.BRIVIVIADatagridControl
Imports AcsJobDao

Public Class QueryRecordsInstallationVehicleForm : Implements CCLIDatagridControl

    ''' <summary>
    ''' Owned by the form and replaced on every LoadDatos call, so Delete and SaveChanges always
    ''' work on the context made by the most recent load; the DAO must be rebuilt with it.
    ''' </summary>
    Dim Context As AcsContext
    ''' <summary>
    ''' Stays False until the Load handler's Finally block runs, and becomes True whether or not
    ''' loading failed.
    ''' </summary>
    Dim FlatLoad As Boolean
    Private TmtnVehicleRecordsDao As TmtnVehicleRecordsDao
    Dim o As TREC_VEHICLE_RECORDS = New TREC_VEHICLE_RECORDS()

    ''' <summary>
    ''' Builds a context and DAO straight away so the members exist before Load runs; SetResources
    ''' then fills in the localized texts.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        WindowState = FormWindowState.Maximized
        FlatLoad = False
        Context = New AcsContext
        Me.TmtnVehicleRecordsDao = New TmtnVehicleRecordsDao(Context)
        SetResources()
    End Sub

    ''' <summary>
    ''' Order matters here: the custom button and the columns are defined before LoadDatos binds
    ''' data to them. BtnSearch stays disabled until the Finally block of LoadDatos enables it
    ''' again.
    ''' </summary>
    Private Sub QueryRecordsInstallationVehicleForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            BtnSearch.Enabled = False
            BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Visible = False
            BRIVIVIADatagridControl1.BRIVIVIABotonAgregar.Visible = False
            LoadBotonesPersonalizados()
            LoadColumnas()
            LoadDatos(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            FlatLoad = True
        End Try
    End Sub

    Private Sub SetResources()
        ' The window caption and the title label use the same resource key, so they always show
        ' the same text.
        Text = GetResxMessage("TmtnRecordsInstallationVehicleNameFrm")
        LblTitle.Text = GetResxMessage("TmtnRecordsInstallationVehicleNameFrm")
        BtnSearch.Text = GetResxMessage("AppRefreshBtn")
    End Sub

    ''' <summary>
    ''' Each column is keyed by a field name that the bound VREC_VEHICLE_RECORDS_VO1 objects must
    ''' supply. The event handlers read row values such as "VRC_ID" by these same names, so renaming
    ''' a key breaks them.
    ''' </summary>
    Public Sub LoadColumnas() Implements CCLIDatagridControl.LoadColumnas
        Try
            ' VRC_ID is the only column given TipoOrden.Ascendente; every other column passes
            ' Descendente.
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_ID", GetResxMessage("AppIdLbl"), True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Ascendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("PER_NAME", GetResxMessage("AppDriverLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("CIT_NAME", GetResxMessage("AppCititesLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("CRR_NAME", GetResxMessage("AppCarrierLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VHC_CODE", GetResxMessage("AppVehicleLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VHT_NAME", GetResxMessage("AppVehicleTypeLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VRT_NAME", GetResxMessage("AppVehicleRecordTypesLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("CST_NAME", GetResxMessage("AppCustomerLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_CHECK_IN", GetResxMessage("AppCheckInLbl"), True, GetType(DateTime), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_SEAL", GetResxMessage("AppSealLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_NOTES", GetResxMessage("AppNoteLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_CREATED_BY", GetResxMessage("AppCreatedByLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_CREATED_ON", GetResxMessage("AppCretedOnLbl"), True, GetType(DateTime), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            ' Unlike the other columns, this header is the raw field name rather than a resource
            ' string, and like VRC_CHECK_OUT it passes False as the seventh argument where the
            ' rest pass True.
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_BRANCH_ID", "VRC_BRANCH_ID", True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, False, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VRC_CHECK_OUT", GetResxMessage("AppCheckOutLbl"), True, GetType(DateTime), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, False, True, TorreVo.Controls.TipoOrden.Descendente, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Initialize is passed to BRIVIVIAPaginacionRegistroInicial. Load, the search button and the
    ''' add handler pass True, while the delete handler and the grid's own data query pass False.
    ''' </summary>
    Public Sub LoadDatos(ByVal Initialize As Boolean) Implements CCLIDatagridControl.LoadDatos
        Try
            BtnSearch.Enabled = False
            ' Disposing the previous context before replacing it means that any unsaved change on
            ' it is gone once this line runs.
            If Context IsNot Nothing Then Context.Dispose()
            Context = New AcsContext
            Me.TmtnVehicleRecordsDao = New TmtnVehicleRecordsDao(Context)
            ' The grid receives one page, picked by start row, row count and ordering, together
            ' with the total count for the same branch id. The pager can therefore work out how
            ' many pages exist, for example 3 pages when 250 records are shown 100 at a time.
            BRIVIVIADatagridControl1.DataSource(Of VREC_VEHICLE_RECORDS_VO1)(Me.TmtnVehicleRecordsDao.GetList_VO2(ctx.Branch.BRC_ID, BRIVIVIADatagridControl1.BRIVIVIAPaginacionRegistroInicial(Initialize), BRIVIVIADatagridControl1.BRIVIVIAPaginacionCantidadRegistros, BRIVIVIADatagridControl1.BRIVIVIAOrdenamiento), Me.TmtnVehicleRecordsDao.GetListCount_VO2(ctx.Branch.BRC_ID))
            ' Edit stays disabled in both branches, and delete is enabled only when the estimated
            ' total is above zero.
            If BRIVIVIADatagridControl1.CantidadTotalFilasEstimadas > 0 Then
                BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Enabled = False
                BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Enabled = True
            Else
                BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Enabled = False
                BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Enabled = False
            End If
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex)
        Finally
            ' Runs even when the query throws, so the cursor is reset and the search button never
            ' stays disabled.
            Cursor.Current = Cursors.Default
            BtnSearch.Enabled = True
        End Try
    End Sub

    Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles BtnSearch.Click
        Try
            LoadDatos(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Every column defined in LoadColumnas is a TextBox, so no combo box details are supplied.
    ''' </summary>
    Public Sub LoadDetalleColumnasTipoComboBox() Implements CCLIDatagridControl.LoadDetalleColumnasTipoComboBox
        Try
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Any exception while adding the button is caught and ignored, so the Load handler still goes
    ''' on to define the columns and load data.
    ''' </summary>
    Public Sub LoadBotonesPersonalizados() Implements CCLIDatagridControl.LoadBotonesPersonalizados

        Try
            ' "BtnToPrint" must match the Case in BRIVIVIADatagridControl1_BRIVIVIAClickBotones, or clicks
            ' on this button do nothing.
            BRIVIVIADatagridControl1.AgregarBoton("BtnToPrint", "Imprimir", My.Resources.BtnToPrint, True)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Custom grid buttons arrive here by name. Row is the clicked grid row, and its VRC_ID selects
    ''' the record to act on.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_BRIVIVIAClickBotones(ByVal NombreBoton As String, ByVal Row As System.Data.DataRow, ByVal CurrentCell As System.Windows.Forms.DataGridViewCell, ByVal DatosSeleccionados As System.Data.DataTable) Handles BRIVIVIADatagridControl1.BRIVIVIAClickBotones
        Try
            Select Case NombreBoton
                Case "BtnToPrint"
                    If (MessageBox.Show("Confirma la impresion de la etiqueta?", "Confirmar", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes) Then
                        ' The record is fetched through the DAO from the latest LoadDatos call
                        ' before it is handed to the label printing routine, so the print uses
                        ' current data rather than the grid row's values.
                        Call CreateEditVehicleRecordsForm.ImprimirEtiquetaFT01(Me.TmtnVehicleRecordsDao.GetByKey(CLng(Row("VRC_ID"))))
                    End If
            End Select
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads from the first page, as the search button does; any exception is caught and ignored.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_DalvodexAgregarClick(sender As Object, e As EventArgs)
        Try
            LoadDatos(True)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Asks for confirmation, deletes by the row's VRC_ID while recording ctx.UserName, commits the
    ''' change, refreshes the grid and then confirms to the user.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_BRIVIVIAEliminarFila(ByVal Row As System.Data.DataRow, ByVal CurrentCell As System.Windows.Forms.DataGridViewCell) Handles BRIVIVIADatagridControl1.BRIVIVIAEliminarFila
        Try

            If (MessageBox.Show(GetResxMessage("TrecVehicleRecordsDeleteConfirm"), GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes) Then
                Me.TmtnVehicleRecordsDao.Delete(Row("VRC_ID"), ctx.UserName)
                ' The commit has to happen on this same context before LoadDatos disposes it and
                ' builds a new one; reloading first would drop the pending delete.
                Context.SaveChanges()
                ' Reloads with False, as the grid's own data queries do, rather than True as the
                ' Load handler and the search button do.
                LoadDatos(False)
                MessageBox.Show(GetResxMessage("TrecVehicleRecordsDeleteMessage"), GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

            End If
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Raised by the grid control when it asks for data; the reload passes False so the grid's
    ''' paging start is not initialised again.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_BRIVIVIAConsultarDatos(ByVal dtgControl As TorreVo.BRIVIVIADatagridControl) Handles BRIVIVIADatagridControl1.BRIVIVIAConsultarDatos
        Try
            LoadDatos(False)
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub
End Class
