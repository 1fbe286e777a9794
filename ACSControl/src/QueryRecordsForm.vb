' Shows a paged, filterable grid of records with person identification, name, check-in and
' check-out times, vehicle, visit, branch and city, queried through TrecRecordsDao. On load the
' form reads the user's resource list to decide whether the city and branch filters can be
' changed, and defines the grid columns. It fills the city combo in the background worker's
' completion handler, and each city change reloads the branch combo. Every search goes through
' LoadDatos, whether it comes from the button, Enter in the identification box or the grid's own
' query event. LoadDatos reads all filters and hands the page and the total count to the grid.
Imports TorreVo
Imports TorreVo.Controls
Public Class QueryRecordsForm
    Implements CCLIDatagridControl
    Dim Context As AcsContext
    Dim TrecRecordsDao As TrecRecordsDao
    Dim TmtnCitiesDao As TmtnCitiesDao
    Dim TmtnBranchesDao As TmtnBranchesDao
    Dim TsecResourcesDao As TsecResourcesDao
    ''' <summary>
    ''' Resource name that the user's resource list must contain for the city and branch combos to
    ''' be enabled; boolRecordsViewSearch holds that result and stays False until
    ''' InitializeSecurityForm finds it.
    ''' </summary>
    ReadOnly RecordsViewSearch As String = "ResourcesRecordsViewSearch"
    Dim boolRecordsViewSearch As Boolean = False

    Public Sub New()

        ' Llamada necesaria al diseñador.
        InitializeComponent()
        WindowState = FormWindowState.Maximized
        SetResources()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Context = New AcsContext()
        ' The four DAOs are built on this one context; LoadDatos later replaces the context only
        ' for TrecRecordsDao.
        TrecRecordsDao = New TrecRecordsDao(Context)
        TmtnCitiesDao = New TmtnCitiesDao(Context)
        TmtnBranchesDao = New TmtnBranchesDao(Context)
        TsecResourcesDao = New TsecResourcesDao(Context)
    End Sub

    Private Sub QueryRecordsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' InitializeSecurityForm must set boolRecordsViewSearch before LoadValuesForm reads
            ' it. The worker's completion handler runs on the UI thread once this handler has
            ' finished, so the combos are filled after the columns are defined.
            InitializeSecurityForm()
            LoadValuesForm()
            StartWorker1()
            LoadColumnas()
            LoadDetalleColumnasTipoComboBox()
            LoadBotonesPersonalizados()
        Catch ex As Exception
            ' An exception from any step above skips every later step in this handler.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub LoadValuesForm()
        ' Hides the grid's delete, edit and add buttons; the date pickers are disabled here and
        ' re-enabled only by ChkDates_CheckedChanged.
        BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Visible = False
        BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Visible = False
        BRIVIVIADatagridControl1.BRIVIVIABotonAgregar.Visible = False
        DtpStartDate.Enabled = False
        DtpEndDate.Enabled = False
        CmbCities.Enabled = False
        CmbBranches.Enabled = False
        ' Without the resource, city and branch stay disabled and keep the user's own city and
        ' branch chosen in RunWorkerCompleted, so searches use only those values.
        If boolRecordsViewSearch = True Then
            CmbCities.Enabled = True
            CmbBranches.Enabled = True
        End If
    End Sub

    Public Sub InitializeSecurityForm()
        Try
            ' Looks up the resource names granted to ctx.UserName. If the lookup throws, the
            ' message is shown and boolRecordsViewSearch keeps False, so the filters stay locked.
            Dim ResourcesByUserList As List(Of String) = TsecResourcesDao.GetListByUser(ctx.UserName.ToString)
            boolRecordsViewSearch = ResourcesByUserList.Contains(RecordsViewSearch)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

#Region "BackgroundWorker1"
    Private WithEvents BackgroundWorker1 As New System.ComponentModel.BackgroundWorker
    Public Sub StartWorker1()
        ' RunWorkerAsync throws InvalidOperationException while the worker is already running, so
        ' a second call while it is busy is ignored.
        If BackgroundWorker1.IsBusy Then
            ''If It Is Busy Don’t Start Another Task
            Exit Sub
        End If
        BackgroundWorker1.RunWorkerAsync()
    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, _
    ByVal e As System.ComponentModel.DoWorkEventArgs) _
    Handles BackgroundWorker1.DoWork
        Try
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub
    ''In the UI Thread Do Your UI Operation 
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            ' "Todas" with id 0 is inserted first, so index 0 stands for every city, and the
            ' records query receives 0 when it is chosen.
            Dim ListCities As New List(Of TMTN_CITIES)
            Dim AllCities As New TMTN_CITIES()
            AllCities.CIT_NAME = "Todas"
            AllCities.CIT_ID = 0
            ListCities.Add(AllCities)
            ListCities.AddRange(TmtnCitiesDao.GetList())
            ' DisplayMember and ValueMember are set before DataSource. When binding raises
            ' SelectedIndexChanged, SelectedValue is then already a CIT_ID that the handler
            ' converts to Long.
            CmbCities.DisplayMember = "CIT_NAME"
            CmbCities.ValueMember = "CIT_ID"
            CmbCities.DataSource = ListCities
            ' Each selection change reloads CmbBranches through CmbCities_SelectedIndexChanged.
            ' Setting the user's city here loads that city's branches first, which is why the
            ' branch can be selected on the next line.
            CmbCities.SelectedIndex = 0
            CmbCities.SelectedValue = ctx.Branch.BRC_CITY_ID
            CmbBranches.SelectedValue = ctx.Branch.BRC_ID
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
        End Try
    End Sub
#End Region


    Private Sub SetResources()
        ' Captions come from resource strings through Util.GetResxMessage; GrpInformacion reuses
        ' the search button's text.
        Me.Text = Util.GetResxMessage("TmtRecordsNameFrm")
        LblTitle.Text = Util.GetResxMessage("TmtRecordsNameFrm")
        BtnSearch.Text = Util.GetResxMessage("AppSearchBtn")
        GrpInformacion.Text = Util.GetResxMessage("AppSearchBtn")
        LblUid.Text = Util.GetResxMessage("AppIdentificationLbl")
        LblName.Text = Util.GetResxMessage("AppNameLbl")
        GrpDate.Text = Util.GetResxMessage("AppDateLbl")
        LblStartDate.Text = Util.GetResxMessage("AppDateStartLbl")
        LblEndDate.Text = Util.GetResxMessage("AppDateEndLbl")
    End Sub

    Public Sub LoadBotonesPersonalizados() Implements CCLIDatagridControl.LoadBotonesPersonalizados

    End Sub

    Public Sub LoadColumnas() Implements CCLIDatagridControl.LoadColumnas
        Try
            ' Each call adds one grid column named after a VREC_RECORDS_VO1 property. REC_CHECK_IN
            ' is the only column given TipoOrden.Descendente, and REC_ID and REC_DATE use their
            ' raw names as headers.
            BRIVIVIADatagridControl1.AgregarColumnas("PER_UID", Util.GetResxMessage("AppIdentificationLbl"), True, GetType(String), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.Ascendente, True, False, 90, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("PER_NAME", Util.GetResxMessage("AppNameLbl"), True, GetType(String), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.Ascendente, True, False, 300, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("REC_CHECK_IN", Util.GetResxMessage("AppCheckInLbl"), True, GetType(DateTime), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.Descendente, True, False, 150, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("REC_CHECK_OUT", Util.GetResxMessage("AppCheckOutLbl"), True, GetType(DateTime), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.Ascendente, True, False, 150, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("VHC_CODE", Util.GetResxMessage("AppVehicleLbl"), True, GetType(String), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.Ascendente, True, True, 100, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("REC_VISIT_ID", Util.GetResxMessage("AppVisitLbl"), True, GetType(Long), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.Ascendente, True, True, 100, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("BRC_NAME", Util.GetResxMessage("LoginFrmBranchLbl"), True, GetType(String), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.Ascendente, True, True, 100, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("CIT_NAME", Util.GetResxMessage("LoginFrmCititesLbl"), True, GetType(String), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.Ascendente, True, True, 100, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("REC_ID", "REC_ID", True, GetType(Long), TipoCampoDataGridView.TextBox, True, False, True, TipoOrden.Ascendente, True, True, 100, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Falso, "", False)
            BRIVIVIADatagridControl1.AgregarColumnas("REC_DATE", "REC_DATE", True, GetType(DateTime), TipoCampoDataGridView.TextBox, True, False, True, TipoOrden.Ascendente, True, True, 100, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Falso, "", False)
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Public Sub LoadDatos(Initialize As Boolean) Implements CCLIDatagridControl.LoadDatos
        Try
            ' The outer Try exists for its Finally, which re-enables BtnSearch and restores the
            ' cursor even after the inner catch has shown an error.
            Try
                BtnSearch.Enabled = False
                Cursor.Current = Cursors.WaitCursor
                ' A new context and records DAO are created on every search, so each query runs on
                ' a fresh context rather than the one from the constructor.
                Context = New AcsContext()
                TrecRecordsDao = New TrecRecordsDao(Context)
                Dim StartDate As New DateTime
                Dim EndDate As New DateTime
                ' Dates are cut to midnight. For example, start 10 and end 12 of a month give 10th
                ' 00:00 and 13th 00:00, so times during the 12th fall below the end bound. When
                ' the box is unchecked, both values are Nothing, which for a DateTime in Visual
                ' Basic is DateTime.MinValue.
                If ChkDates.Checked = True Then
                    StartDate = New DateTime(DtpStartDate.Value.Year, DtpStartDate.Value.Month, DtpStartDate.Value.Day)
                    EndDate = New DateTime(DtpEndDate.Value.Year, DtpEndDate.Value.Month, DtpEndDate.Value.Day)
                    EndDate = EndDate.AddDays(1)
                Else
                    StartDate = Nothing
                    EndDate = Nothing
                End If
                ' GetList and GetListCount receive the same branch, city, identification, name and
                ' date filters, so the total given to the grid matches the listed rows. Paging
                ' start, page size and ordering come from the grid, and Initialize is passed to
                ' BRIVIVIAPaginacionRegistroInicial.
                BRIVIVIADatagridControl1.DataSource(Of VREC_RECORDS_VO1)(TrecRecordsDao.GetList(CmbBranches.SelectedValue, CmbCities.SelectedValue, TxtUid.Text, TxtName.Text, StartDate, EndDate, BRIVIVIADatagridControl1.BRIVIVIAPaginacionRegistroInicial(Initialize), BRIVIVIADatagridControl1.BRIVIVIAPaginacionCantidadRegistros, BRIVIVIADatagridControl1.BRIVIVIAOrdenamiento("")), TrecRecordsDao.GetListCount(CmbBranches.SelectedValue, CmbCities.SelectedValue, TxtUid.Text, TxtName.Text, StartDate, EndDate))
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Finally
            Cursor.Current = Cursors.Default
            BtnSearch.Enabled = True
        End Try
    End Sub

    Public Sub LoadDetalleColumnasTipoComboBox() Implements CCLIDatagridControl.LoadDetalleColumnasTipoComboBox
        Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BRIVIVIADatagridControl1_BRIVIVIAConsultarDatos(dtgControl As BRIVIVIADatagridControl) Handles BRIVIVIADatagridControl1.BRIVIVIAConsultarDatos
        Try
            ' Requests raised by the grid itself pass False, while the button and Enter searches
            ' pass True.
            LoadDatos(False)
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub EditForm_FormClosing(sender As Object, e As FormClosingEventArgs)
        LoadDatos(True)
    End Sub

    Private Sub Search_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtUid.KeyUp
        ' Only Enter in TxtUid starts a search from the keyboard; no key handler is attached to
        ' TxtName.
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

    Private Sub ChkDates_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDates.CheckedChanged
        Try
            ' The pickers' Enabled state only controls input; LoadDatos decides whether to use the
            ' dates from ChkDates.Checked.
            If ChkDates.Checked = True Then
                DtpStartDate.Enabled = True
                DtpEndDate.Enabled = True
            Else
                DtpStartDate.Enabled = False
                DtpEndDate.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CmbCities_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbCities.SelectedIndexChanged
        Try
            ' SelectedValue is Nothing when the list is unbound or has no selection, and in that
            ' case the branch combo is emptied instead of queried.
            If CmbCities.SelectedValue IsNot Nothing Then
                ' This conversion relies on ValueMember already being CIT_ID when the event fires.
                Dim cityId As Long = CmbCities.SelectedValue
                Dim ListBranches As New List(Of TMTN_BRANCHES)
                ' As with cities, a "Todas" entry with id 0 heads the branch list. Choosing the
                ' city entry "Todas" calls TmtnBranchesDao.GetList(0).
                Dim AllBranches As New TMTN_BRANCHES()
                AllBranches.BRC_NAME = "Todas"
                AllBranches.BRC_ID = 0
                AllBranches.BRC_CITY_ID = 0
                ListBranches.Add(AllBranches)
                ListBranches.AddRange(TmtnBranchesDao.GetList(cityId))
                CmbBranches.DisplayMember = "BRC_NAME"
                CmbBranches.ValueMember = "BRC_ID"
                CmbBranches.DataSource = ListBranches
                CmbBranches.SelectedIndex = 0
            Else
                CleanList(1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary> Limpia listas en el formulario.</summary>
    ''' <param name="Level">Nivel de la lista a limpiar.</param>
    Private Sub CleanList(Level As Long)
        ' Only level 1 is handled; any other value does nothing.
        Select Case Level
            Case 1
                ' DataSource is cleared before Items.Clear because Windows Forms does not allow
                ' changes to Items while the combo is bound.
                CmbBranches.DataSource = Nothing
                CmbBranches.Items.Clear()
                CmbBranches.Text = ""
        End Select
    End Sub
End Class
