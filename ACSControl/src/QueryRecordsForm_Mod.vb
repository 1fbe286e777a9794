Imports TorreVo
Imports AcsJobDao
Imports System.ComponentModel

Public Class QueryRecordsForm_Mod
    Implements TorreVo.CCLIDatagridControl

    ''' <summary>
    ''' Shared by the four DAOs created in the constructor. LoadDatos replaces Context and
    ''' TrecRecordsDao on every search. The city, branch and resource DAOs keep using the first
    ''' context for the life of the form.
    ''' </summary>
    Private Context As AcsContext
    Private TrecRecordsDao As TrecRecordsDao
    Private TmtnCitiesDao As TmtnCitiesDao
    Private TmtnBranchesDao As TmtnBranchesDao
    Private TsecResourcesDao As TsecResourcesDao
    ''' <summary>
    ''' Resource key looked up in the current user's resource list. The result is cached in
    ''' boolRecordsViewSearch, which stays False unless InitializeSecurityForm finds the key.
    ''' </summary>
    Private RecordsViewSearch As String = "ResourcesRecordsViewSearch"
    Private boolRecordsViewSearch As Boolean = False

    Public Sub New()
        ' La llamada es exigida por el diseñador.
        InitializeComponent()
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Me.WindowState = FormWindowState.Maximized
        ' Runs after InitializeComponent because it writes text into controls that the designer
        ' code creates.
        SetResources()
        Context = New AcsContext
        Me.TrecRecordsDao = New TrecRecordsDao(Context)
        Me.TmtnCitiesDao = New TmtnCitiesDao(Context)
        Me.TmtnBranchesDao = New TmtnBranchesDao(Context)
        Me.TsecResourcesDao = New TsecResourcesDao(Context)
    End Sub

    ''' <summary>
    ''' The order of these steps matters. InitializeSecurityForm must set the permission flag before
    ''' LoadValuesForm reads it. StartWorker1 only queues the combo loading, which finishes later in
    ''' RunWorkerCompleted. If any step throws, the steps after it are skipped and the message is
    ''' shown.
    ''' </summary>
    Private Sub QueryRecordsForm_Mod_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializeSecurityForm()
            LoadValuesForm()
            StartWorker1()
            LoadColumnas()
            LoadDetalleColumnasTipoComboBox()
            LoadBotonesPersonalizados()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub LoadValuesForm()
        ' The form only queries records, so the grid's add, edit and delete buttons are hidden.
        Me.BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Visible = False
        Me.BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Visible = False
        Me.BRIVIVIADatagridControl1.BRIVIVIABotonAgregar.Visible = False

        ' The date pickers start disabled and are toggled only by ChkDates_CheckedChanged.
        Me.DtpStartDate.Enabled = False
        Me.DtpEndDate.Enabled = False
        Me.CmbCities.Enabled = False
        Me.CmbBranches.Enabled = False

        ' Without the search resource, both combos stay disabled. They then keep the user's own
        ' city and branch, which RunWorkerCompleted selects, so every search is filtered by those
        ' two values.
        If boolRecordsViewSearch Then
            Me.CmbCities.Enabled = True
            Me.CmbBranches.Enabled = True
        End If

    End Sub

    Public Sub InitializeSecurityForm()
        Try
            ' Matches the exact key string in the list returned for the session user name. If the
            ' call throws, the error is shown and the flag keeps its initial False, so the combos
            ' stay locked.
            Dim ListResourceControls = Me.TsecResourcesDao.GetListByUser(References.ctx.UserName.ToString)
            boolRecordsViewSearch = ListResourceControls.Contains(RecordsViewSearch)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' The worker's events drive the deferred loading of the city and branch combos.
    ''' </summary>
    Private WithEvents BackgroundWorker1 As New BackgroundWorker

    Public Sub StartWorker1()
        ' RunWorkerAsync throws InvalidOperationException while the worker is still running, so a
        ' second call during a run is ignored.
        If BackgroundWorker1.IsBusy Then
            Exit Sub
        End If
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' The Try block holds no statements, so the worker completes at once and all data loading
    ''' happens in RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) _
    Handles BackgroundWorker1.DoWork
        Try

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The worker is started from the UI thread, so this handler is raised back on that thread.
    ''' That lets it touch the combos directly; the city query also runs on the UI thread.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) _
Handles BackgroundWorker1.RunWorkerCompleted
        Try
            Dim ItemsCities As New List(Of TMTN_CITIES)
            ' A "Todas" entry with CIT_ID 0 is placed first, so index 0 selects it and the value 0
            ' reaches LoadDatos when no specific city is chosen.
            Dim CityAll As New TMTN_CITIES
            CityAll.CIT_NAME = "Todas"
            CityAll.CIT_ID = 0
            ItemsCities.Add(CityAll)
            ItemsCities.AddRange(TmtnCitiesDao.GetList)

            Me.CmbCities.DisplayMember = "CIT_NAME"
            Me.CmbCities.ValueMember = "CIT_ID"
            ' Binding the list raises CmbCities_SelectedIndexChanged, which reloads the branches.
            ' Setting the city to the session branch's city raises it again and loads that city's
            ' branches. Only then can the session branch be selected; selecting it earlier would
            ' be undone, because that handler resets the branch combo to index 0.
            Me.CmbCities.DataSource = ItemsCities
            Me.CmbCities.SelectedIndex = 0
            Me.CmbCities.SelectedValue = References.ctx.Branch.BRC_CITY_ID
            Me.CmbBranches.SelectedValue = References.ctx.Branch.BRC_ID

        Catch ex As Exception
            ' On failure the message is shown to the user, and the combos keep whatever state
            ' they had reached.
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Each visible caption comes from a resource key, and the information group reuses the search
    ''' button's text.
    ''' </summary>
    Private Sub SetResources()
        Me.Text = Util.GetResxMessage("TmtRecordsNameFrm")
        Me.LblTitle.Text = Util.GetResxMessage("TmtRecordsNameFrm")
        Me.BtnSearch.Text = Util.GetResxMessage("AppSearchBtn")
        Me.GrpInformacion.Text = Util.GetResxMessage("AppSearchBtn")
        Me.LblUid.Text = Util.GetResxMessage("AppIdentificationLbl")
        Me.LblName.Text = Util.GetResxMessage("AppNameLbl")
        Me.GrpDate.Text = Util.GetResxMessage("AppDateLbl")
        Me.LblStartDate.Text = Util.GetResxMessage("AppDateStartLbl")
        Me.LblEndDate.Text = Util.GetResxMessage("AppDateEndLbl")
    End Sub

    Public Sub LoadBotonesPersonalizados() Implements TorreVo.CCLIDatagridControl.LoadBotonesPersonalizados

    End Sub

    ''' <summary>
    ''' Declares the grid columns by field name, header, type and display options. REC_CHECK_IN is
    ''' the only column declared with descending order. REC_ID and REC_DATE use their field names as
    ''' headers and pass False as the seventh argument, unlike the other columns.
    ''' </summary>
    Public Sub LoadColumnas() Implements TorreVo.CCLIDatagridControl.LoadColumnas
        Try
            Me.BRIVIVIADatagridControl1.AgregarColumnas _
                ("PER_UID", Util.GetResxMessage("AppIdentificationLbl"), True, GetType(System.String), _
                TorreVo.Controls.TipoCampoDataGridView.TextBox, _
                True, True, True, _
                TorreVo.Controls.TipoOrden.Ascendente, True, False, _
                90, TorreVo.Controls.TipoDeLetra.Normal)
            Me.BRIVIVIADatagridControl1.AgregarColumnas _
                ("PER_NAME", Util.GetResxMessage("AppNameLbl"), True, GetType(System.String), _
                TorreVo.Controls.TipoCampoDataGridView.TextBox, _
                True, True, True, _
                TorreVo.Controls.TipoOrden.Ascendente, True, False, _
                300, TorreVo.Controls.TipoDeLetra.Normal)
            Me.BRIVIVIADatagridControl1.AgregarColumnas _
                ("REC_CHECK_IN", Util.GetResxMessage("AppCheckInLbl"), True, GetType(System.DateTime), _
                TorreVo.Controls.TipoCampoDataGridView.TextBox, _
                True, True, True, _
                TorreVo.Controls.TipoOrden.Descendente, True, False, _
                150, TorreVo.Controls.TipoDeLetra.Normal)
            Me.BRIVIVIADatagridControl1.AgregarColumnas _
                ("REC_CHECK_OUT", Util.GetResxMessage("AppCheckOutLbl"), True, GetType(System.DateTime), _
                TorreVo.Controls.TipoCampoDataGridView.TextBox, _
                True, True, True, _
                TorreVo.Controls.TipoOrden.Ascendente, True, False, _
                150, TorreVo.Controls.TipoDeLetra.Normal)
            Me.BRIVIVIADatagridControl1.AgregarColumnas _
                ("VHC_CODE", Util.GetResxMessage("AppVehicleLbl"), True, GetType(System.String), _
                TorreVo.Controls.TipoCampoDataGridView.TextBox, _
                True, True, True, _
                TorreVo.Controls.TipoOrden.Ascendente, True, True, _
                100, TorreVo.Controls.TipoDeLetra.Normal)
            Me.BRIVIVIADatagridControl1.AgregarColumnas _
                ("REC_VISIT_ID", Util.GetResxMessage("AppVisitLbl"), True, GetType(System.Int64), _
                TorreVo.Controls.TipoCampoDataGridView.TextBox, _
                True, True, True, _
                TorreVo.Controls.TipoOrden.Ascendente, True, True, _
                100, TorreVo.Controls.TipoDeLetra.Normal)
            Me.BRIVIVIADatagridControl1.AgregarColumnas _
                ("BRC_NAME", Util.GetResxMessage("LoginFrmBranchLbl"), True, GetType(System.String), _
                TorreVo.Controls.TipoCampoDataGridView.TextBox, _
                True, True, True, _
                TorreVo.Controls.TipoOrden.Ascendente, True, True, _
                                100, TorreVo.Controls.TipoDeLetra.Normal)
            Me.BRIVIVIADatagridControl1.AgregarColumnas _
                ("CIT_NAME", Util.GetResxMessage("LoginFrmCititesLbl"), True, GetType(System.String), _
                TorreVo.Controls.TipoCampoDataGridView.TextBox, _
                True, True, True, _
                TorreVo.Controls.TipoOrden.Ascendente, True, True, _
                100, TorreVo.Controls.TipoDeLetra.Normal)
            Me.BRIVIVIADatagridControl1.AgregarColumnas _
                ("REC_ID", "REC_ID", True, GetType(System.Int64), _
                TorreVo.Controls.TipoCampoDataGridView.TextBox, _
                True, False, True, _
                TorreVo.Controls.TipoOrden.PorDefecto, True, True, _
                100, TorreVo.Controls.TipoDeLetra.Normal)
            Me.BRIVIVIADatagridControl1.AgregarColumnas _
                ("REC_DATE", "REC_DATE", True, GetType(System.DateTime), _
                TorreVo.Controls.TipoCampoDataGridView.TextBox, _
                True, False, True, _
                TorreVo.Controls.TipoOrden.Ascendente, True, True, _
                100, TorreVo.Controls.TipoDeLetra.Normal)
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the filter values from the form and fetches one page of records plus the total count
    ''' in a single DataSource call.
    ''' </summary>
    Public Sub LoadDatos(Initialize As Boolean) Implements TorreVo.CCLIDatagridControl.LoadDatos

        Try
            ' Search is disabled and the wait cursor is shown during the query. The Finally block
            ' restores both even when the query throws.
            Me.BtnSearch.Enabled = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Each search gets a new AcsContext and a records DAO bound to it, rather than reusing
            ' the constructor's instances.
            Me.Context = New AcsContext
            Me.TrecRecordsDao = New TrecRecordsDao(Context)

            Dim StartDate As New DateTime
            Dim EndDate As New DateTime
            If ChkDates.Checked Then
                StartDate = Me.DtpStartDate.Value
                ' Keeps only the calendar date. For example, a start of 3 March 14:25 becomes 3
                ' March 00:00, and an end of 5 March 09:10 becomes 5 March 00:00, then 6 March
                ' 00:00 after AddDays(1).
                StartDate = New DateTime(StartDate.Year, Me.DtpStartDate.Value.Month, Me.DtpStartDate.Value.Day)
                'Added +1 day to End date, and draw the information correctly
                EndDate = New DateTime(Me.DtpEndDate.Value.Year, Me.DtpEndDate.Value.Month, Me.DtpEndDate.Value.Day)
                EndDate = EndDate.AddDays(1)
            Else
                ' With the date filter unchecked, both bounds are DateTime.MinValue, and that pair
                ' is what the DAO receives.
                StartDate = New DateTime
                EndDate = New DateTime
            End If

            ' The page query and the count query take the same filters and must stay in step, or
            ' the grid's total will not match the rows it pages through. Search and Enter pass
            ' Initialize True; the grid's own BRIVIVIAConsultarDatos passes False.
            Me.BRIVIVIADatagridControl1.DataSource(TrecRecordsDao.GetList_Vo4(Me.CmbBranches.SelectedValue,
                                                                         Me.CmbCities.SelectedValue,
                                                                         Me.TxtUid.Text,
                                                                         Me.TxtName.Text,
                                                                         StartDate, EndDate, Me.BRIVIVIADatagridControl1.BRIVIVIAPaginacionRegistroInicial(Initialize),
                                                                         Me.BRIVIVIADatagridControl1.BRIVIVIAPaginacionCantidadRegistros, Me.BRIVIVIADatagridControl1.BRIVIVIAOrdenamiento("")),
                                                                         Me.TrecRecordsDao.GetListCount_VO4(Me.CmbBranches.SelectedValue,
                                                                         Me.CmbCities.SelectedValue,
                                                                         Me.TxtUid.Text,
                                                                         Me.TxtName.Text,
                                                                         StartDate, EndDate))

        Catch ex As Exception
            ' Errors are caught here, so the Try blocks in the callers rarely see an exception
            ' from the query itself.
            MessageBox.Show(ex.Message)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Me.BtnSearch.Enabled = True
        End Try

    End Sub

    Public Sub LoadDetalleColumnasTipoComboBox() Implements TorreVo.CCLIDatagridControl.LoadDetalleColumnasTipoComboBox
        Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Raised by the grid when it asks for data itself. Passing False leaves the page position to
    ''' the grid instead of restarting it as a new search does.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_BRIVIVIAConsultarDatos(dtgControl As TorreVo.BRIVIVIADatagridControl) Handles BRIVIVIADatagridControl1.BRIVIVIAConsultarDatos
        Try
            LoadDatos(False)
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub EditForm_FormClosing(sender As Object, e As FormClosingEventArgs)
        LoadDatos(True)
    End Sub

    ''' <summary>
    ''' Only the identification box reacts to Enter; pressing Enter in the name box does not search.
    ''' </summary>
    Private Sub Search_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtUid.KeyUp

        ' Each Enter starts a full search from the first page, the same as clicking Search.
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
    ''' Keeps the pickers' enabled state in line with the checkbox. LoadDatos checks the same flag,
    ''' so dates in disabled pickers are never used.
    ''' </summary>
    Private Sub ChkDates_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDates.CheckedChanged
        Try
            If ChkDates.Checked Then
                Me.DtpStartDate.Enabled = True
                Me.DtpEndDate.Enabled = True
            Else
                Me.DtpStartDate.Enabled = False
                Me.DtpEndDate.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Raised whenever the city changes, including when the list is bound and when
    ''' RunWorkerCompleted sets the session city.
    ''' </summary>
    Private Sub CmbCities_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbCities.SelectedIndexChanged
        Try
            ' SelectedValue is Nothing when no city item is selected, and in that case the branch
            ' combo is emptied.
            If Not Me.CmbCities.SelectedValue Is Nothing Then
                ' Implicit conversion of the bound CIT_ID value. A value that cannot convert
                ' throws and reaches the warning message below.
                Dim ItemValue As Long = Me.CmbCities.SelectedValue

                'Carga Combo Branches
                Dim ItemsBranches As New List(Of TMTN_BRANCHES)
                ' A "Todas" branch with id 0 and city 0 is placed first, so index 0 means no
                ' specific branch.
                Dim BranchesAll As New TMTN_BRANCHES
                BranchesAll.BRC_NAME = "Todas"
                BranchesAll.BRC_ID = 0
                BranchesAll.BRC_CITY_ID = 0
                ItemsBranches.Add(BranchesAll)
                ' Branches are requested for the selected city id, which is 0 when the "Todas"
                ' city is selected.
                ItemsBranches.AddRange(Me.TmtnBranchesDao.GetList(ItemValue))

                Me.CmbBranches.DisplayMember = "BRC_NAME"
                Me.CmbBranches.ValueMember = "BRC_ID"
                Me.CmbBranches.DataSource = ItemsBranches
                ' Resets the branch to "Todas" on every city change, discarding any earlier branch
                ' choice.
                Me.CmbBranches.SelectedIndex = 0
            Else
                CleanList(1)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Only level 1, the branch combo, is handled; any other level does nothing.
    ''' </summary>
    Private Sub CleanList(Level As Long)
        Select Case Level
            Case 1
                ' The DataSource must be cleared first, because a ComboBox rejects changes to
                ' Items while it is data-bound.
                Me.CmbBranches.DataSource = Nothing
                Me.CmbBranches.Items.Clear()
                Me.CmbBranches.Text = ""
        End Select
    End Sub
End Class
