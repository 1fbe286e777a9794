''' <summary>
''' A search-and-list screen for menu item records, built on a paging data grid that it fills
''' through a data-access object. The constructor creates a database context and its DAO, and the
''' Load event only defines the grid columns, so no rows are shown until LoadDatos runs. The search
''' button, the Enter key, grid requests and the closing of any add/edit window all go through
''' LoadDatos, which throws away the current context and DAO and builds new ones before each query.
''' Add and edit open CreateEditMenuItemsForm with References.ctx, not this form's context. Delete
''' works through this form's context and then reloads.
''' </summary>
Public Class QueryMenuItemsForm
    Implements TorreVo.CCLIDatagridControl

    ''' <summary>
    ''' Replaced on every LoadDatos call, so Delete always works against the context created by the
    ''' most recent load.
    ''' </summary>
    Dim Context As AcsContext
    Dim TmtnMenuItemsDao As TmtnMenuItemsDao
    Dim o As TMTN_MENU_ITEMS

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        Me.WindowState = FormWindowState.Maximized
        SetResources()
        ' The DAO is bound to this context, so the two are always created together, here and in
        ' LoadDatos.
        Context = New AcsContext
        TmtnMenuItemsDao = New TmtnMenuItemsDao(Context)
    End Sub

    Private Sub QueryMenuItemsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Columns must be defined before any DataSource call, because the grid binds the query
            ' results to these field names.
            LoadColumnas()
            LoadDetalleColumnasTipoComboBox()
            LoadBotonesPersonalizados()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub SetResources()
        ' The window title and heading share one resource key, and the search button and group box
        ' share another.
        Me.Text = Util.GetResxMessage("TmtMenuItemsNameFrm")
        LblTitle.Text = Util.GetResxMessage("TmtMenuItemsNameFrm")
        BtnSearch.Text = Util.GetResxMessage("AppSearchBtn")
        GrpSearch.Text = Util.GetResxMessage("AppSearchBtn")
        LblName.Text = Util.GetResxMessage("AppNameLbl")
        LblResource.Text = Util.GetResxMessage("AppResourceLbl")
        LblRoot.Text = Util.GetResxMessage("AppRootLbl")
    End Sub

    Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles BtnSearch.Click
        Try
            LoadDatos(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Empty body; the member exists only because the interface requires it.
    ''' </summary>
    Public Sub LoadBotonesPersonalizados() Implements TorreVo.CCLIDatagridControl.LoadBotonesPersonalizados

    End Sub

    Public Sub LoadColumnas() Implements TorreVo.CCLIDatagridControl.LoadColumnas
        Try
            ' The first argument is the result field name and the second is the header, so this ID
            ' column shows its raw field name rather than a resource text.
            BRIVIVIADatagridControl1.AgregarColumnas("MIT_ID", "MIT_ID", True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            ' Name is the only column given ascending default order and a width of 200; the others
            ' use PorDefecto and 100.
            BRIVIVIADatagridControl1.AgregarColumnas("MIT_NAME", Util.GetResxMessage("AppNameLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.Ascendente, True, False, 200, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("MIT_OBJECT_NAME", Util.GetResxMessage("AppResourceLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("MIT_TYPE_ID", Util.GetResxMessage("AppTypeLbl"), True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("MIT_ROOT_ID", Util.GetResxMessage("AppRootLbl"), True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("MIT_SEQUENCE", Util.GetResxMessage("AppSequenceLbl"), True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("MIT_INSTANCES", Util.GetResxMessage("AppInstanceLbl"), True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
            ' A checkbox column whose paired string values are "Y"/"N", where the text columns
            ' pass "A"/"I".
            BRIVIVIADatagridControl1.AgregarColumnas("MIT_SHOWDIALOG", Util.GetResxMessage("AppDialogLbl"), True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.CheckBox, True, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, True, "Y", "N", "", False, TorreVo.Controls.BRIVIVIABoolean.Falso, "", False)
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Initialize is passed only to BRIVIVIAPaginacionRegistroInicial. Search, Enter and
    ''' edit-window closing pass True, while grid requests and the reload after a delete pass False.
    ''' </summary>
    Public Sub LoadDatos(Initialize As Boolean) Implements TorreVo.CCLIDatagridControl.LoadDatos
        Try
            ' The Finally block restores the button and cursor, so a failed query never leaves the
            ' search disabled.
            BtnSearch.Enabled = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Disposing drops any entities the old context tracked, and each query then reads
            ' fresh data through a new DAO.
            If Context IsNot Nothing Then Context.Dispose()
            Context = New AcsContext()
            TmtnMenuItemsDao = New TmtnMenuItemsDao(Context)
            ' Both calls get the same filters, so the total count matches the paged list. VB
            ' treats Nothing as an empty string here, so a blank root box passes Nothing (no root
            ' filter) while "5" passes "5". Name and resource text are passed even when empty.
            BRIVIVIADatagridControl1.DataSource(TmtnMenuItemsDao.GetList_ctl(TxtName.Text, Nothing, TxtResource.Text, If(TxtRoot.Text <> Nothing, TxtRoot.Text, Nothing), BRIVIVIADatagridControl1.BRIVIVIAPaginacionRegistroInicial(Initialize), BRIVIVIADatagridControl1.BRIVIVIAPaginacionCantidadRegistros, BRIVIVIADatagridControl1.BRIVIVIAOrdenamiento()), TmtnMenuItemsDao.GetListCount(TxtName.Text, Nothing, TxtResource.Text, If(TxtRoot.Text <> Nothing, TxtRoot.Text, Nothing)))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            BtnSearch.Enabled = True
        End Try
    End Sub

    Public Sub LoadDetalleColumnasTipoComboBox() Implements TorreVo.CCLIDatagridControl.LoadDetalleColumnasTipoComboBox

    End Sub

    '============================ DETALLE ===============================
    '============================ DETALLE ===============================
    '============================ DETALLE ===============================

    Private Sub BRIVIVIADatagridControl1_DalvodexAbrirFormularioDeAdicion() Handles BRIVIVIADatagridControl1.BRIVIVIAAbrirFormularioDeAdicion
        Try
            Dim create_menuItems As CreateEditMenuItemsForm
            ' Nothing means no existing row, so the form starts blank in Create mode.
            create_menuItems = New CreateEditMenuItemsForm(References.ctx, Util.Action.Create, Nothing)
            ' Sharing this form's MDI parent opens the window as a sibling inside the same MDI
            ' container.
            create_menuItems.MdiParent = Me.MdiParent
            ' Whenever the add window closes, the list reloads from the first page.
            AddHandler create_menuItems.FormClosing, AddressOf EditForm_FormClosing
            create_menuItems.Show()
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub BRIVIVIADatagridControl1_DalvodexAbrirFormularioDeEdicion(Row As DataRow, CurrentCell As DataGridViewCell) Handles BRIVIVIADatagridControl1.BRIVIVIAAbrirFormularioDeEdicion
        Try
            Dim create_menuItems As CreateEditMenuItemsForm
            ' The selected grid row is handed over, so the edit form can load that record's
            ' values.
            create_menuItems = New CreateEditMenuItemsForm(References.ctx, Util.Action.Edit, Row)
            create_menuItems.MdiParent = Me.MdiParent
            create_menuItems.Show()
            AddHandler create_menuItems.FormClosing, AddressOf EditForm_FormClosing
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try

    End Sub

    Private Sub BRIVIVIADatagridControl1_DalvodexEliminarFila(Row As DataRow, CurrentCell As DataGridViewCell) Handles BRIVIVIADatagridControl1.BRIVIVIAEliminarFila
        Try
            ' Button1 (Yes) is the default, so pressing Enter confirms the delete.
            If MessageBox.Show(Util.GetResxMessage("TmtMenuItemsDeleteConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                ' The delete is recorded with the current user name. SaveChanges must run before
                ' LoadDatos, because LoadDatos disposes this context and the pending delete would
                ' be lost.
                TmtnMenuItemsDao.Delete(Row("MIT_ID"), References.ctx.UserName)
                Context.SaveChanges()
                ' False is passed so the reload does not take the fresh-search path.
                LoadDatos(False)
                MessageBox.Show(Util.GetResxMessage("TmtMenuItemsDeleteMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1)
            End If
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub BRIVIVIADatagridControl1_DalvodexConsultarDatos(dtgControl As TorreVo.BRIVIVIADatagridControl) Handles BRIVIVIADatagridControl1.BRIVIVIAConsultarDatos
        Try
            LoadDatos(False)
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub EditForm_FormClosing(sender As Object, e As FormClosingEventArgs)
        ' Runs on every close, including a cancel, and always reloads with Initialize set to True.
        LoadDatos(True)
    End Sub

    Private Sub Search_KeyUp(sender As Object, e As KeyEventArgs)
        ' Only Enter starts a search; all other keys are ignored.
        If e.KeyCode.Equals(Keys.Enter) Then
            LoadDatos(True)
        End If
    End Sub


End Class
