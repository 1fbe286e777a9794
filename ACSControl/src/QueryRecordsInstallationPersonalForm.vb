' Lists the current branch's access records in a paged grid, filtered to personnel, visits or all
' by radio buttons, and shows the photo of the person on the selected row. The constructor builds
' the data context and DAOs, the Load handler declares the grid columns and runs the first query,
' and the search button, radio buttons, grid data requests and manual exit all refresh through
' LoadDatos. Row changes go to DisplayPhoto, which hands the person id to a BackgroundWorker
' through the shared CurrentKey and Photo fields. The worker's completion handler either draws the
' fetched photo or restarts the worker when a newer row was selected meanwhile.
Imports System.IO
Imports AcsJobDao

Public Class QueryRecordsInstallationPersonalForm
    Implements TorreVo.CCLIDatagridControl


    ''' <summary>
    ''' Data context for the DAOs; LoadDatos replaces it on every query and rebuilds only
    ''' TrecRecordsDao on it, while TmtnPersonsDao keeps the instance made in the constructor.
    ''' </summary>
    Dim Context As AcsContext

    Dim TrecRecordsDao As TrecRecordsDao
    Dim TmtnPersonsDao As TmtnPersonsDao
    ''' <summary>
    ''' SetResources runs right after InitializeComponent because it writes to designer-created
    ''' controls; TmtnPersonsDao is created here so photo lookups can run before any query has
    ''' rebuilt the context.
    ''' </summary>
    Public Sub New()


        InitializeComponent()
        Me.WindowState = FormWindowState.Maximized

        SetResources()

        Context = New AcsContext
        TrecRecordsDao = New TrecRecordsDao(Context)
        TmtnPersonsDao = New TmtnPersonsDao(Context)

    End Sub

    Private Sub QueryRecordsInstallationPersonalForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' The grid is read-only here: its built-in delete, edit and add buttons are hidden,
            ' and the only change a user can make goes through BtnSalidaManual.
            BRIVIVIADatagridControl1.BRIVIVIABotonEliminar.Visible = False
            BRIVIVIADatagridControl1.BRIVIVIABotonEditar.Visible = False
            BRIVIVIADatagridControl1.BRIVIVIABotonAgregar.Visible = False

            ' Columns are declared before the first LoadDatos(True) binds data to the grid.
            LoadValuesForm()
            LoadColumnas()
            LoadDetalleColumnasTipoComboBox()
            LoadBotonesPersonalizados()

            LoadDatos(True)

        Catch ex As Exception
            ' A failure during setup or the first query is shown as a message box and the form
            ' still opens.
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub LoadValuesForm()
    End Sub

    ''' <summary>
    ''' Window caption and title share one resource key; the search button takes the app-wide
    ''' refresh text.
    ''' </summary>
    Private Sub SetResources()
        'Resources
        Me.Text = GetResxMessage("TmtnRecordsInstallationPersonalNameFrm")
        Me.LblTitle.Text = GetResxMessage("TmtnRecordsInstallationPersonalNameFrm")
        Me.BtnSearch.Text = GetResxMessage("AppRefreshBtn")
    End Sub

    Public Sub LoadBotonesPersonalizados() Implements TorreVo.CCLIDatagridControl.LoadBotonesPersonalizados
    End Sub

    Public Sub LoadColumnas() Implements TorreVo.CCLIDatagridControl.LoadColumnas
        Try

            Me.BRIVIVIADatagridControl1.AgregarColumnas("PER_UID", GetResxMessage("AppIdentificationLbl"),
                                                   True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox,
                                                   True, True, True, TorreVo.Controls.TipoOrden.Ascendente,
                                                   True,
                                                   True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0,
                                                   False, False, "A", "I")

            Me.BRIVIVIADatagridControl1.AgregarColumnas("PER_NAME", GetResxMessage("AppNameLbl"),
                                                   True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox,
                                                   True, True, True, TorreVo.Controls.TipoOrden.Ascendente,
                                                   True,
                                                   True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0,
                                                   False, False)

            Me.BRIVIVIADatagridControl1.AgregarColumnas("DEP_NAME", GetResxMessage("AppDeparmentLbl"),
                                                   True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox,
                                                   True, True, True, TorreVo.Controls.TipoOrden.Ascendente,
                                                   True,
                                                   True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0,
                                                   False, False)

            Me.BRIVIVIADatagridControl1.AgregarColumnas("EGP_NAME", GetResxMessage("AppGroupsLbl"),
                                                   True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox,
                                                   True, True, True, TorreVo.Controls.TipoOrden.Ascendente,
                                                   True,
                                                   True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0,
                                                   False, False)

            Me.BRIVIVIADatagridControl1.AgregarColumnas("ROL_NAME", GetResxMessage("AppRolesLbl"),
                                                  True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox,
                                                  True, True, True, TorreVo.Controls.TipoOrden.Ascendente,
                                                  True,
                                                  True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0,
                                                  False, False)

            Me.BRIVIVIADatagridControl1.AgregarColumnas("REC_CHECK_IN", GetResxMessage("AppHourInLbl"),
                                                   True, GetType(DateTime), TorreVo.Controls.TipoCampoDataGridView.TextBox,
                                                   True, True, True, TorreVo.Controls.TipoOrden.Ascendente,
                                                   True,
                                                   False, 150, TorreVo.Controls.TipoDeLetra.Normal, 0,
                                                   False, False)

            Me.BRIVIVIADatagridControl1.AgregarColumnas("REC_VISIT_ID", GetResxMessage("AppVisitLbl"),
                                                   True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox,
                                                   True, True, True, TorreVo.Controls.TipoOrden.Ascendente,
                                                   True,
                                                   True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0,
                                                   False, False)

            Me.BRIVIVIADatagridControl1.AgregarColumnas("VHC_CODE", GetResxMessage("AppVehicleLbl"),
                                                    True, GetType(String), TorreVo.Controls.TipoCampoDataGridView.TextBox,
                                                    True, True, True, TorreVo.Controls.TipoOrden.Ascendente,
                                                    True,
                                                    True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0,
                                                    False, False)

            ' Column keys are the names read back through FilaActual: BtnSalidaManual needs REC_ID
            ' and DisplayPhoto needs PER_ID, so these two columns must stay declared.
            Me.BRIVIVIADatagridControl1.AgregarColumnas("REC_ID", "REC_ID",
                                                    True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox,
                                                    True, False, True, TorreVo.Controls.TipoOrden.Descendente,
                                                    True,
                                                    True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0,
                                                    False, False)

            Me.BRIVIVIADatagridControl1.AgregarColumnas("PER_ID", "REC_ID",
                                                    True, GetType(Long), TorreVo.Controls.TipoCampoDataGridView.TextBox,
                                                    True, False, True, TorreVo.Controls.TipoOrden.Descendente,
                                                    True,
                                                    True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0,
                                                    False, False)


        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the query from the radio buttons and the grid's paging and sort state, then binds one
    ''' page together with the total count. Initialize goes to BRIVIVIAPaginacionRegistroInicial;
    ''' callers pass True for a new search or filter change, and False for the grid's own data
    ''' request and after a manual exit.
    ''' </summary>
    Public Sub LoadDatos(Initialize As Boolean) Implements TorreVo.CCLIDatagridControl.LoadDatos


        ' The outer Try exists only for its Finally: the inner Catch turns errors into a message
        ' box, and the button and cursor are restored whether the query succeeds or not.
        Try

            Try
                BtnSearch.Enabled = False
                Cursor.Current = Cursors.WaitCursor

                Context = New AcsContext
                TrecRecordsDao = New TrecRecordsDao(Context)

                ' Personal gives "E", Visits gives "V"; with neither checked (the All button)
                ' FilterType stays Nothing and is passed as is.
                Dim FilterType As String = Nothing
                If RBtnPersonal.Checked Then
                    FilterType = "E"
                End If
                If RBtnVisits.Checked Then
                    FilterType = "V"
                End If

                ' The same branch id and filter go to both the page query and the count query, so
                ' the total is counted under the same filter as the listed rows.
                Me.BRIVIVIADatagridControl1.DataSource(Of VREC_RECORDS_VO3) _
                    (TrecRecordsDao.GetList_VO3(ctx.Branch.BRC_ID,
                                       FilterType,
                                        BRIVIVIADatagridControl1.BRIVIVIAPaginacionRegistroInicial(Initialize),
                                        BRIVIVIADatagridControl1.BRIVIVIAPaginacionCantidadRegistros,
                                        BRIVIVIADatagridControl1.BRIVIVIAOrdenamiento),
                     TrecRecordsDao.GetListCount_VO3(ctx.Branch.BRC_ID,
                                                          FilterType))

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        Finally
            Cursor.Current = Cursors.Default
            BtnSearch.Enabled = True
        End Try

    End Sub

    Public Sub LoadDetalleColumnasTipoComboBox() Implements TorreVo.CCLIDatagridControl.LoadDetalleColumnasTipoComboBox

        Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub EditForm_FormClosing(sender As Object, e As FormClosingEventArgs)
        LoadDatos(True)
    End Sub

    Private Sub Search_KeyUp(sender As Object, e As KeyEventArgs)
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
    ''' The grid's own data request reloads with Initialize False, unlike the user-driven refreshes,
    ''' which pass True.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_DalvodexConsultarDatos(dtgControl As TorreVo.BRIVIVIADatagridControl) _
            Handles BRIVIVIADatagridControl1.BRIVIVIAConsultarDatos

        Try
            LoadDatos(False)

        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Every change of current row starts a photo lookup; Cargando is not checked, so changes made
    ''' while the grid is loading trigger it too.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_DalvodexCurrentItemChange(sender As Object, e As EventArgs,
        Cargando As Boolean) _
        Handles BRIVIVIADatagridControl1.BRIVIVIACurrentItemChange

        DisplayPhoto()
    End Sub

    ''' <summary>
    ''' Fetches photos off the UI thread; it is started from UI event handlers, so
    ''' RunWorkerCompleted, and the DrawFoto call inside it, run back on the UI thread.
    ''' </summary>
    Private WithEvents BackgroundWorker1 As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set when a row change arrives while a fetch is running; at most one extra fetch is queued,
    ''' for whatever CurrentKey holds when the running fetch ends.
    ''' </summary>
    Dim PhotoPending As Boolean
    Public Sub StartWorker1()
        If BackgroundWorker1.IsBusy Then
            PhotoPending = True
        Else
            ' RunWorkerAsync throws InvalidOperationException while the worker is busy, so
            ' requests made during a running load are held and run again when it completes,
            ' with the latest CurrentKey.
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' PER_ID of the row whose photo is wanted; written on the UI thread by DisplayPhoto and read
    ''' by DoWork on the worker thread.
    ''' </summary>
    Dim CurrentKey As Long
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) _
       Handles BackgroundWorker1.DoWork
        DoWork()
    End Sub

    ''' <summary>
    ''' Result of the last fetch, handed from DoWork to RunWorkCompleted; Nothing after a failed
    ''' lookup, which DrawFoto shows as an empty picture.
    ''' </summary>
    Dim Photo As Byte()
    Private Sub DoWork()
        Try

            Photo = TmtnPersonsDao.GetPhoto(CurrentKey)

        Catch ex As Exception
            Photo = Nothing
            Debug.WriteLine(ex.Message)
        End Try

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object,
        ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
        Handles BackgroundWorker1.RunWorkerCompleted
        RunWorkCompleted()
    End Sub

    Private Sub RunWorkCompleted()

        ' Example: selecting rows A, B and C quickly starts a fetch for A and sets PhotoPending
        ' twice, leaving CurrentKey at C; when A's fetch ends its photo is dropped, the worker
        ' restarts for C, and only C's photo is drawn, while B is never fetched. IsBusy is already
        ' False inside this handler, so StartWorker1 starts the worker directly.
        If PhotoPending Then
            PhotoPending = False
            StartWorker1()
            Exit Sub
        End If
        DrawFoto(Photo)


    End Sub

    ''' <summary>
    ''' The picture is cleared at once with DrawFoto(Nothing) while the worker fetches the new
    ''' photo, so the previous person's face is not shown next to the new row; with no current row
    ''' it is only cleared.
    ''' </summary>
    Private Sub DisplayPhoto()


        Try

            Dim Foto As Byte() = Nothing
            If Me.BRIVIVIADatagridControl1.FilaActual IsNot Nothing Then
                CurrentKey = Me.BRIVIVIADatagridControl1.FilaActual("PER_ID")
                StartWorker1()
            End If

            DrawFoto(Foto)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Takes Nothing to clear the box, or a Byte() holding image data; anything that cannot be cast
    ''' or decoded lands in the Catch and shows the embedded webcam_logo.jpg resource scaled to the
    ''' box.
    ''' </summary>
    Public Sub DrawFoto(o As Object)
        Try

            If o Is Nothing Then
                ' The old image is detached from the box before it is disposed, so the control
                ' never paints a disposed bitmap.
                Dim oldImage As Image = Me.FotoPictureBox.Image
                Me.FotoPictureBox.Image = Nothing
                If oldImage IsNot Nothing Then oldImage.Dispose()
                Exit Sub
            End If

            Dim ms As New MemoryStream(CType(o, Byte()))
            If ms Is Nothing Then
                Me.FotoPictureBox.Image = New Bitmap(New Bitmap(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ACSControl.webcam_logo.jpg")),
                                                                Me.FotoPictureBox.Size)
            Else
                Using ms
                    ' An image decoded from a stream depends on that stream, so it is copied into
                    ' a new Bitmap scaled to the box size; the Using blocks can then release both
                    ' the source image and the stream.
                    Using srcImage As Image = Bitmap.FromStream(ms)
                        Dim previousImage As Image = Me.FotoPictureBox.Image
                        Me.FotoPictureBox.Image = New Bitmap(srcImage, Me.FotoPictureBox.Size)
                        If previousImage IsNot Nothing Then previousImage.Dispose()
                    End Using
                End Using

            End If

        Catch ex As Exception

            Me.FotoPictureBox.Image = New Bitmap(New Bitmap(Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ACSControl.webcam_logo.jpg")),
                                                          Me.FotoPictureBox.Size)
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button that becomes checked and for the one that becomes
    ''' unchecked, so switching between Personal and Visits runs LoadDatos twice.
    ''' </summary>
    Private Sub RBtnPersonal_CheckedChanged(sender As Object, e As EventArgs) Handles RBtnPersonal.CheckedChanged
        LoadDatos(True)
    End Sub

    Private Sub RBtnVisits_CheckedChanged(sender As Object, e As EventArgs) Handles RBtnVisits.CheckedChanged
        LoadDatos(True)
    End Sub

    ''' <summary>
    ''' RbtnAll reloads on mouse click, so clicking it again while it is already checked also
    ''' refreshes.
    ''' </summary>
    Private Sub RbtnAll_MouseClick(sender As Object, e As MouseEventArgs) Handles RbtnAll.MouseClick
        LoadDatos(True)
    End Sub

    ''' <summary>
    ''' Once the grid's background load completes, the photo is refreshed for whichever row is
    ''' current then.
    ''' </summary>
    Private Sub BRIVIVIADatagridControl1_DalvodexBackgroundWorkerRunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BRIVIVIADatagridControl1.BRIVIVIABackgroundWorkerRunWorkerCompleted

        DisplayPhoto()
    End Sub

    ''' <summary>
    ''' Needs a selected row; opens ObservationsForm in edit mode for that row's REC_ID, and reloads
    ''' only when the dialog returns OK, with Initialize False as the grid's own data request uses.
    ''' </summary>
    Private Sub BtnSalidaManual_Click(sender As Object, e As EventArgs) Handles BtnSalidaManual.Click
        If BRIVIVIADatagridControl1.FilaActual Is Nothing Then
            Exit Sub
        End If

        Using ObservationsPopup As New ObservationsForm(ctx, Util.Action.Edit, BRIVIVIADatagridControl1.FilaActual("REC_ID"))
            ObservationsPopup.ShowDialog()

            If ObservationsPopup.DialogResult = DialogResult.OK Then
                LoadDatos(False)
            End If
        End Using
    End Sub

End Class
