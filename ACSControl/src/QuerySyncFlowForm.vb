Imports System.Data.Entity
''' <summary>
''' A list form for sync-flow records: it builds the grid columns on load, fills the grid from the
''' DAO filtered by the name box, and opens a separate create/edit form whose closing triggers a
''' reload. Because it implements the grid-control interface, the grid calls back into LoadColumnas,
''' LoadDatos and the other interface methods.
''' </summary>
Public Class QuerySyncFlowForm
    Implements TorreVo.CCLIDatagridControl

    ''' <summary>
    ''' Used only through the DAO below; LoadDatos disposes and replaces both together, so the DAO
    ''' is always rebuilt whenever Context is, and never queries a disposed context.
    ''' </summary>
    Dim Context As AcsContext
    Dim TmtnSyncFlowDao As TmtnSyncFlowDao
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.WindowState = FormWindowState.Maximized
        SetResources()
        ' The context made here serves until the first LoadDatos call, which disposes it and
        ' creates a fresh one.
        Context = New AcsContext()
        TmtnSyncFlowDao = New TmtnSyncFlowDao(Context)

    End Sub
    ''' <summary>
    ''' Columns must exist before any rows are bound, so LoadColumnas runs first. The other two
    ''' calls have empty bodies, and Load never calls LoadDatos, so the grid stays empty until a
    ''' search, Enter or a grid request.
    ''' </summary>
    Private Sub QuerySyncFlowForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            LoadColumnas()
            LoadDetalleColumnasTipoComboBox()
            LoadBotonesPersonalizados()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

	Private Sub SetResources()
		Me.Text = GetResxMessage("TmtSyncFlowFrm")
        LblTitle.Text = GetResxMessage("TmtSyncFlowFrm")
		BtnSearch.Text = GetResxMessage("AppSearchBtn")
        ' The group box reuses the search-button resource key rather than a key of its own.
        GrpSearch.Text = GetResxMessage("AppSearchBtn")
		LblName.text=GetResxMessage("AppNameLbl")
	End Sub

	Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles BtnSearch.Click
		Try
			LoadDatos(True)
		Catch ex As Exception
			MessageBox.Show(ex.Message)
		End Try
	End Sub

	Public Sub LoadBotonesPersonalizados() Implements TorreVo.CCLIDatagridControl.LoadBotonesPersonalizados

    End Sub
    Public Sub LoadColumnas() Implements TorreVo.CCLIDatagridControl.LoadColumnas
        Try
            ' Each call registers one column whose first argument is the field name; this ID
            ' column's header is the literal field name rather than resource text.
            BRIVIVIADatagridControl1.AgregarColumnas("SFW_ID", "SFW_ID" ,True , GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox ,True , False , True , TorreVo.Controls.TipoOrden.Ascendente, True , True , 100,TorreVo.Controls.TipoDeLetra.Normal,0,False,False, "A","I", "" , False , TorreVo.Controls.BRIVIVIABoolean.Falso , "" , False )
            BRIVIVIADatagridControl1.AgregarColumnas("SFW_NAME", GetResxMessage("AppNameLbl") ,True , GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox ,True , True , True , TorreVo.Controls.TipoOrden.PorDefecto, True , False , 200,TorreVo.Controls.TipoDeLetra.Normal,0,False,False, "A","I", "" , False , TorreVo.Controls.BRIVIVIABoolean.Falso , "" , False )
            BRIVIVIADatagridControl1.AgregarColumnas("SFW_LOCALHOST_UID", GetResxMessage("AppUidLbl") ,True , GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox ,True , True , True , TorreVo.Controls.TipoOrden.Ascendente, True , False , 250,TorreVo.Controls.TipoDeLetra.Normal,0,False,False, "A","I", "" , False , TorreVo.Controls.BRIVIVIABoolean.Falso , "" , False )
            BRIVIVIADatagridControl1.AgregarColumnas("SFW_HOSTNAME", GetResxMessage("AppHostNameLbl") ,True , GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox ,True , True , True , TorreVo.Controls.TipoOrden.Ascendente, True , True , 100,TorreVo.Controls.TipoDeLetra.Normal,0,False,False, "A","I", "" , False , TorreVo.Controls.BRIVIVIABoolean.Falso , "" , False )
            BRIVIVIADatagridControl1.AgregarColumnas("SFW_PORT", GetResxMessage("AppPortLbl") ,True , GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox ,True , True , True , TorreVo.Controls.TipoOrden.Ascendente, True , True , 100,TorreVo.Controls.TipoDeLetra.Normal,0,False,False, "A","I", "" , False , TorreVo.Controls.BRIVIVIABoolean.Falso , "" , False )
            BRIVIVIADatagridControl1.AgregarColumnas("SFW_SERVICE_NAME", GetResxMessage("AppServiceNameLbl") ,True , GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox ,True , True , True , TorreVo.Controls.TipoOrden.Ascendente, True , True , 100,TorreVo.Controls.TipoDeLetra.Normal,0,False,False, "A","I", "" , False , TorreVo.Controls.BRIVIVIABoolean.Falso , "" , False )
            ' This is the only checkbox column, and the only one that passes "Y" and "N" where the
            ' others pass "A" and "I".
            BRIVIVIADatagridControl1.AgregarColumnas("SFW_ENABLED", GetResxMessage("AppEnabledLbl") ,True , GetType(String), TorreVo.Controls.TipoCampoDataGridView.CheckBox ,True , True , True , TorreVo.Controls.TipoOrden.Ascendente, True , True , 100,TorreVo.Controls.TipoDeLetra.Normal,0,False,True, "Y","N", "" , False , TorreVo.Controls.BRIVIVIABoolean.Falso , "" , False )
        Catch ex As Exception
            ' Column errors go through the library's error dialog, while Load, search and
            ' LoadDatos show a plain MessageBox.
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub
 
    Public Sub LoadDatos(ByVal Initialize As Boolean) Implements TorreVo.CCLIDatagridControl.LoadDatos
        Try
            ' Disabling the button blocks a second search while a query runs; the Finally block
            ' re-enables it and resets the cursor whether the query succeeds or throws.
            BtnSearch.Enabled = False
            Cursor.Current = Cursors.WaitCursor
			' A new context per query keeps entities tracked by an earlier query from being
			' reused, and the DAO is rebuilt so it uses the new context.
			If Context IsNot Nothing Then Context.Dispose()
			Context = New AcsContext()
			TmtnSyncFlowDao = New TmtnSyncFlowDao(Context)
			' The page of rows and the total count are queried separately with the same name
			' filter, and the grid gets both. Search, Enter and a closing edit form pass
			' Initialize as True; delete and grid requests pass False.
			BRIVIVIADatagridControl1.DataSource(Of TMTN_SYNC_FLOW)(TmtnSyncFlowDao.GetList(TxtName.Text , BRIVIVIADatagridControl1.BRIVIVIAPaginacionRegistroInicial(Initialize) , BRIVIVIADatagridControl1.BRIVIVIAPaginacionCantidadRegistros ,BRIVIVIADatagridControl1.BRIVIVIAOrdenamiento) , TmtnSyncFlowDao.GetListCount(TxtName.Text))

		Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            Cursor.Current = Cursors.Default
            BtnSearch.Enabled = True
        End Try
    End Sub

    Public Sub LoadDetalleColumnasTipoComboBox() Implements TorreVo.CCLIDatagridControl.LoadDetalleColumnasTipoComboBox

    End Sub

    Private Sub BRIVIVIADatagridControl1_DalvodexAbrirFormularioDeAdicion() Handles BRIVIVIADatagridControl1.BRIVIVIAAbrirFormularioDeAdicion
        Try
           
            ' Create passes Nothing as the row. The new form gets References.ctx, not this form's
            ' own Context.
            Dim oForm = New CreateEditSyncFlowForm(References.ctx, Util.Action.Create, Nothing)
            ' Show is non-modal, so this method returns at once, and the grid refresh depends on
            ' the FormClosing handler attached next.
            oForm.MdiParent = Me.MdiParent
            oForm.Show()

            ' Suscribirse al evento FormClosing
            AddHandler oForm.FormClosing, AddressOf EditForm_FormClosing


        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub


    Private Sub BRIVIVIADatagridControl1_DalvodexAbrirFormularioDeEdicion(ByVal Row As System.Data.DataRow, ByVal CurrentCell As System.Windows.Forms.DataGridViewCell) Handles BRIVIVIADatagridControl1.BRIVIVIAAbrirFormularioDeEdicion
        Try

            ' Edit passes the grid's selected DataRow, which the create path leaves as Nothing.
            Dim oForm = New CreateEditSyncFlowForm(References.ctx, Util.Action.Edit, Row)
            oForm.MdiParent = Me.MdiParent
            oForm.Show()

            ' Suscribirse al evento FormClosing
            AddHandler oForm.FormClosing, AddressOf EditForm_FormClosing

        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub BRIVIVIADatagridControl1_DalvodexEliminarFila(ByVal Row As System.Data.DataRow, ByVal CurrentCell As System.Windows.Forms.DataGridViewCell) Handles BRIVIVIADatagridControl1.BRIVIVIAEliminarFila
        Try
            ' The delete runs only on Yes; No leaves the data and the grid untouched.
            If MessageBox.Show(GetResxMessage("TmtSyncFlowDeleteConfirm"), GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ' The ID comes from the row's SFW_ID column, and the current user name is passed
                ' along. SaveChanges must run on this same Context before LoadDatos disposes and
                ' replaces it.
                TmtnSyncFlowDao.Delete(Row("SFW_ID"), References.ctx.UserName)
                 Context.SaveChanges()
                   LoadDatos(False)
                ' The success message appears only after the reload. If the delete or save throws,
                ' the Catch shows the error and the reload is skipped.
                MessageBox.Show(GetResxMessage("TmtSyncFlowDeleteMessage"), GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try

    End Sub


    Private Sub BRIVIVIADatagridControl1_DalvodexConsultarDatos(ByVal dtgControl As TorreVo.BRIVIVIADatagridControl) Handles BRIVIVIADatagridControl1.BRIVIVIAConsultarDatos
        Try
            ' Grid-initiated requests pass False, unlike the search button.
            LoadDatos(False)
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Attached to every create or edit form opened above, so closing either kind refreshes the
    ''' list.
    ''' </summary>
    Private Sub EditForm_FormClosing(sender As Object, e As FormClosingEventArgs)
        ' FormClosing also fires when the close is cancelled, so the grid reloads either way. True
        ' is passed to BRIVIVIAPaginacionRegistroInicial, as the search button does.
        LoadDatos(True)
    End Sub
    Private Sub Search_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtName.KeyUp


        ' Other keys do nothing; only Enter runs the filter.
        If e.KeyCode.Equals(Keys.Enter) Then
            ' Enter in the name box passes True, as the search button does.
            LoadDatos(True)
        End If

    End Sub
End Class
