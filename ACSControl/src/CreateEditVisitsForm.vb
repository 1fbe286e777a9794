' Runs a maximized form that creates or edits one visit record (TREC_VISITS) and can print a
' sticker for it. Both constructors build a single AcsContext that every DAO on the form shares.
' The Load event starts a background worker, which fetches the visit and the organization,
' employee and vehicle lists. Its completion handler then binds those lists to the combos and
' fills the fields when editing. Saving looks the person up again, validates the fields and the
' validity date against the date returned by GetActivateVisit, writes through the DAO and
' refreshes the person's visits through TrecVisitsDao. When asked, it then sends a label to the
' printer in the layout chosen by the radio buttons.
#Region "Imports"
Imports System.ComponentModel
Imports System.IO
Imports AcsJobDao
Imports MetroFramework
#End Region
Public Class CreateEditVisitsForm

#Region "Declarations"
    ''' <summary>
    ''' Caller's security context, kept from the second constructor; the parameterless constructor
    ''' leaves it as Nothing.
    ''' </summary>
    Dim CallerSecurityContext As SecurityContext
    ''' <summary>
    ''' One context for all DAOs, so the visit loaded through TmtnVisitsDao and the changes saved by
    ''' Context.SaveChanges go through the same unit of work.
    ''' </summary>
    Private Context As AcsContext
    Dim action As Util.Action
    ''' <summary>
    ''' Primary key of the visit to load; DoWork reads it only when action is not Create.
    ''' </summary>
    Dim Key As Int64
    ''' <summary>
    ''' Set to True in the worker's completion handler whether or not binding succeeded, marking the
    ''' end of the initial load.
    ''' </summary>
    Dim FlatLoad As Boolean
    Dim actionPersonUid As Util.Action
    Dim TmtnVisitsDao As TmtnVisitsDao
    Dim TmtnEmployeesDao As TmtnEmployeesDao
    Dim TmtnPersonsDao As TmtnPersonsDao
    Dim TmtnBranchesDao As TmtnBranchesDao
    Dim TmtnOrganizationDao As TmtnOrganizationDao
    Dim TmtnVehicleDao As TmtnVehicleDao

    ''' <summary>
    ''' Visit being edited. This initial instance is replaced in DoWork, by a fresh entity on Create
    ''' or by the loaded one otherwise, and the save handler fills and persists that instance.
    ''' </summary>
    Dim o As TREC_VISITS = New TREC_VISITS
    ''' <summary>
    ''' Read-only print projection of the saved visit, fetched by VST_ID just before printing.
    ''' </summary>
    Dim VisitVo1 As VREC_VISITS_VO1 = New VREC_VISITS_VO1


    ''' <summary>
    ''' Filled on the worker thread and bound to controls only in RunWorkerCompleted, which runs
    ''' back on the UI thread.
    ''' </summary>
    Private Employees As List(Of DropDownListItem)
    Private Branches As List(Of DropDownListItem)
    Private Organizations As List(Of DropDownListItem)
    Private vehicles As List(Of DropDownListItem)

    ''' <summary>
    ''' Suggestion lists built from the Display texts of the matching DropDownListItem lists.
    ''' </summary>
    Private LEmployees As AutoCompleteStringCollection
    Private LOrganizations As AutoCompleteStringCollection
    Private LVehicles As AutoCompleteStringCollection
    ''' <summary>
    ''' Maps a vehicle's display text to its value so the free-text vehicle box can be turned into a
    ''' vehicle id on save.
    ''' </summary>
    Private HVehicles As Hashtable

#End Region

#Region "Constructors"
    ''' <summary>
    ''' Designer-use constructor: action is fixed to Create, and Key and CallerSecurityContext keep
    ''' their defaults.
    ''' </summary>
    Public Sub New()
        Try
            ' This call is required by the designer.
            InitializeComponent()

            Me.WindowState = FormWindowState.Maximized
            ' Add any initialization after the InitializeComponent() call.
            action = Util.Action.Create
            ' Any exception here, including from the DAO constructors, is only shown in a message
            ' box, so the form can still open with some DAOs unset.
            Context = New AcsContext
            Me.TmtnVisitsDao = New TmtnVisitsDao(Context)
            Me.TmtnEmployeesDao = New TmtnEmployeesDao(Context)
            Me.TmtnBranchesDao = New TmtnBranchesDao(Context)
            Me.TmtnOrganizationDao = New TmtnOrganizationDao(Context)
            Me.TmtnVehicleDao = New TmtnVehicleDao(Context)
            Me.TmtnPersonsDao = New TmtnPersonsDao(Context)
            SetResources()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Key is only used when action is not Create. The parameterless constructor leaves
    ''' CallerSecurityContext empty and always creates.
    ''' </summary>
    Public Sub New(ByRef ctx As SecurityContext, ByVal action As Util.Action, Optional ByVal Key As Int64 = 0)
        Try
            ' This call is required by the designer.
            InitializeComponent()
            Me.WindowState = FormWindowState.Maximized
            ' Add any initialization after the InitializeComponent() call.
            Me.action = action
            Me.Key = Key
            Me.CallerSecurityContext = ctx 'acceso paginas
            ' Same setup as the parameterless constructor; every DAO receives this one context
            ' instance.
            Context = New AcsContext
            Me.TmtnVisitsDao = New TmtnVisitsDao(Context)
            Me.TmtnEmployeesDao = New TmtnEmployeesDao(Context)
            Me.TmtnBranchesDao = New TmtnBranchesDao(Context)
            Me.TmtnOrganizationDao = New TmtnOrganizationDao(Context)
            Me.TmtnVehicleDao = New TmtnVehicleDao(Context)
            Me.TmtnPersonsDao = New TmtnPersonsDao(Context)
            SetResources()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Form Events"
    Private Sub CreateEditVisitsForm_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Try
            ' Points the DAO library's logger at the configured log folder before any DAO work
            ' starts on the worker.
            AcsJobDao.Logger.Directory = My.Settings.pathlog
            TxtPersonUid.Focus()

            ' Horizontal is the default label layout; the CheckedChanged handlers clear the
            ' vertical option.
            RbtnHorizontal.Checked = True

            ' Loading runs off the UI thread; the combos stay empty until RunWorkerCompleted binds
            ' the results.
            StartWorker1()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
#End Region

#Region "Methods"

#Region "Background Workers"

    Private WithEvents BackgroundWorker1 As New System.ComponentModel.BackgroundWorker
    Public Sub StartWorker1()
        ' Ignores the request while a load is already running, since RunWorkerAsync throws on a
        ' busy worker.
        If BackgroundWorker1.IsBusy Then
        Else
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try

            ' Create starts from a new entity; Edit and other actions load the existing visit by
            ' Key.
            If action = Util.Action.Create Then
                o = New TREC_VISITS
            Else
                o = Me.TmtnVisitsDao.GetByKey(Key)
            End If

            ' Organizations are requested with argument 0; the three lists supply both the combo
            ' data and the suggestion texts.
            Organizations = Me.TmtnOrganizationDao.GetDropDownList(0)
            Employees = Me.TmtnEmployeesDao.GetDropDownList()
            vehicles = Me.TmtnVehicleDao.GetDropDownList()

            ' Hashtable.Add throws on a repeated key, so two vehicles with the same display text
            ' end this block in the catch below. The employee and organization suggestion lists
            ' then stay unbuilt.
            LVehicles = New AutoCompleteStringCollection
            HVehicles = New Hashtable
            For Each item As DropDownListItem In vehicles
                LVehicles.Add(item.Display)
                HVehicles.Add(item.Display, item.Value)
            Next

            LEmployees = New AutoCompleteStringCollection
            For Each item As DropDownListItem In Employees
                LEmployees.Add(item.Display)
            Next

            LOrganizations = New AutoCompleteStringCollection
            For Each item As DropDownListItem In Organizations
                LOrganizations.Add(item.Display)
            Next

        Catch ex As Exception
            ' Load errors are only written to debug output; the completion handler then runs with
            ' whatever was loaded.
            Debug.WriteLine(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork, so control properties can be set here safely.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try

            Try
                ' DataSource is set before Display/ValueMember, and SelectedIndex -1 clears the
                ' automatic first-row selection so the user must pick a company.
                CmbCompany.DataSource = Organizations
                CmbCompany.DisplayMember = "Display"
                CmbCompany.ValueMember = "Value"
                CmbCompany.SelectedIndex = -1
                CmbCompany.AutoCompleteMode = AutoCompleteMode.Suggest
                CmbCompany.AutoCompleteSource = AutoCompleteSource.CustomSource
                CmbCompany.AutoCompleteCustomSource = LOrganizations

                CmbEmployee.DataSource = Employees
                CmbEmployee.ValueMember = "Value"
                CmbEmployee.DisplayMember = "Display"
                CmbEmployee.SelectedIndex = -1
                CmbEmployee.AutoCompleteMode = AutoCompleteMode.Suggest
                CmbEmployee.AutoCompleteSource = AutoCompleteSource.CustomSource
                CmbEmployee.AutoCompleteCustomSource = LEmployees

                ' The vehicle field is a plain text box with suggestions; it has no bound list, so
                ' the save handler converts its text through HVehicles.
                TxtVehicle.AutoCompleteMode = AutoCompleteMode.Suggest
                TxtVehicle.AutoCompleteSource = AutoCompleteSource.CustomSource
                TxtVehicle.AutoCompleteCustomSource = LVehicles

                ' Only Edit copies the stored visit into the controls; any other action gets the
                ' default validity date.
                If action = Util.Action.Edit Then

                    TxtPersonUid.Text = o.TMTN_PERSONS.PER_UID
                    LblPersonName.Text = o.TMTN_PERSONS.PER_NAME
                    TxtMotive.Text = o.VST_REASON
                    CmbCompany.SelectedValue = o.VST_ORGANIZATION_ID
                    CmbEmployee.SelectedValue = o.VST_EMPLOYEE_ID
                    ' The stored date is written into the masked box as day/month/year
                    ' hour:minute, the same text the save handler parses back.
                    MskValidity.Text = o.VST_EFFECTIVE_DATE.ToString("dd/MM/yyyy HH:mm")
                    TxtObservations.Text = o.VST_NOTES

                    If o.TMTN_VEHICLES IsNot Nothing Then
                        TxtVehicle.Text = o.TMTN_VEHICLES.VHC_CODE
                    End If
                Else
                    ' Default validity is today at 17:59; for example, opening the form at any
                    ' hour of day D shows D 17:59.
                    Dim dt As Date = Date.Now.Date.Add(New TimeSpan(17, 59, 0))
                    MskValidity.Text = String.Format("{0:dd-MM-yyyy HH-mm}", dt)
                End If

                TxtPersonUid.Focus()

            Catch ex As Exception
                Debug.WriteLine(ex.Message)
            End Try

        Finally
            ' Runs even if binding threw, so the load is always marked finished.
            FlatLoad = True
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Sets the captions from resources; the title depends on whether the form creates or updates.
    ''' </summary>
    Private Sub SetResources()
        If action = Util.Action.Create Then
            Me.Text = Util.GetResxMessage("TmtnVisitsNameCreateFrm")
            LblTitle.Text = Util.GetResxMessage("TmtnVisitsNameCreateFrm")
        Else
            Me.Text = Util.GetResxMessage("TmtnVisitsNameUpdateFrm")
            LblTitle.Text = Util.GetResxMessage("TmtnVisitsNameUpdateFrm")
        End If

        GrpInformacion.Text = Util.GetResxMessage("AppSearchBtn")
        LblMotive.Text = Util.GetResxMessage("AppMotiveLbl")
        LblCompany.Text = Util.GetResxMessage("AppOrganizationLbl")
        LblEmployee.Text = Util.GetResxMessage("AppFunctionaryLbl")
        LblVehicle.Text = Util.GetResxMessage("AppVehicleLbl")
        LblValidity.Text = Util.GetResxMessage("AppValidityLbl")
        LblPrint.Text = Util.GetResxMessage("AppPrintStickerLbl")
        LblObservations.Text = Util.GetResxMessage("AppObservationsLbl")
        LblPerson.Text = Util.GetResxMessage("AppIdentificationLbl")
        LblMsgEnabled.Text = ""

        BtnSave.Text = Util.GetResxMessage("AppSaveBtn")
        BtnClose.Text = Util.GetResxMessage("AppCloseBtn")
        ' Overrides the group caption set a few lines above, so this resource text is the one
        ' shown.
        GrpInformacion.Text = Util.GetResxMessage("AppInformationGrp")
        GrpEmployee.Text = Util.GetResxMessage("AppVisitorLbl")

        'COLOR CAMPOS DE TEXTO
        TxtPersonUid.BackColor = Color.PaleGoldenrod
        ' Highlights the fields that ValidateFields requires; the person field is covered through
        ' the person lookup.
        TxtMotive.BackColor = Color.PaleGoldenrod
        CmbCompany.BackColor = Color.PaleGoldenrod
        CmbEmployee.BackColor = Color.PaleGoldenrod
        MskValidity.BackColor = Color.PaleGoldenrod


    End Sub

    ''' <summary>
    ''' Checks the required inputs in a fixed order, showing the message of the first failure only
    ''' and returning False. It returns True only when all pass, and an exception also yields False.
    ''' </summary>
    Private Function ValidateFields()
        Try

            ' o.TMTN_PERSONS is set by FindPerson, which the save handler calls first, so an
            ' unknown or empty identification fails here.
            If o.TMTN_PERSONS Is Nothing Then
                MessageBox.Show(Util.GetResxMessage("TmtnVisitsValidatePerson"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If TxtMotive.Text = String.Empty Then
                MessageBox.Show(Util.GetResxMessage("TmtnVisitsValidateReason"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' SelectedValue stays Nothing while SelectedIndex is -1, so an untouched combo is
            ' rejected.
            If CmbCompany.SelectedValue = Nothing Then
                MessageBox.Show(Util.GetResxMessage("TmtnVisitsValidateOrganization"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If CmbEmployee.SelectedValue = Nothing Then
                MessageBox.Show(Util.GetResxMessage("TmtnVisitsValidateFunctionary"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' MaskCompleted is False until every required mask position is filled, so a partly
            ' typed date is rejected before parsing.
            If MskValidity.MaskCompleted = False Then
                MessageBox.Show(Util.GetResxMessage("TmtnVisitsValidateEffectiveDate"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Save path: refresh the person, validate, check the validity date rules, copy the controls
    ''' into o, confirm, persist, refresh the person's visits and optionally print. Every early exit
    ''' leaves the form open.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnSave.Click
        Try
            ' Re-reads the person from the typed identification, so a changed UID since the last
            ' lookup is applied to o before validation.
            FindPerson()
            If ValidateFields() Then

                o.VST_BRANCH_ID = ctx.Branch.BRC_ID

                ' The masked text is converted by Util.CTypeDateTimeString before any date
                ' comparison below.
                o.VST_EFFECTIVE_DATE = Util.CTypeDateTimeString(Me.MskValidity.Text, Nothing)
                ' Upper limit of validity: today at 23:59 plus 30 days, for example D 23:59
                ' becomes D+30 23:59. A date equal to or later than it is refused.
                Dim dtfecha As Date = Date.Now.Date.Add(New TimeSpan(23, 59, 0))
                Dim dtEfectiveDateFinal = dtfecha.AddDays(30)

                ' Returns a nullable date for this person and visit id; Nothing means no date was
                ' found, and only the 30-day limit then applies.
                Dim result As Date? = TmtnVisitsDao.GetActivateVisit(TxtPersonUid.Text, o.VST_ID)
                If (result IsNot Nothing) Then
                    ' A new date not later than the returned one is refused outright.
                    If (o.VST_EFFECTIVE_DATE <= result.Value) Then
                        MessageBox.Show(Util.GetResxMessage("AppValidateVisitEfectiveDateLbl"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                        Exit Sub
                    Else
                        ' Reached only when the new date is later than the returned one. While
                        ' that returned date has not yet passed, the save is refused by this
                        ' branch. Once it has passed, only the 30-day limit below is checked.
                        If (Date.Now <= result.Value AndAlso o.VST_EFFECTIVE_DATE > result.Value) Then
                            'la nueva fecha de vigencia es mayor, se sale del proceso
                            MessageBox.Show(Util.GetResxMessage("AppValidateVisitEfectiveDateLbl"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        ElseIf (Date.Now <= result.Value AndAlso o.VST_EFFECTIVE_DATE <= result.Value) Then
                            MessageBox.Show(Util.GetResxMessage("AppValidateVisitEfectiveDateLbl"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                            Exit Sub
                        Else
                            'validar que la fecha de vigencia no sea mayor a treinta dias
                            If (o.VST_EFFECTIVE_DATE >= dtEfectiveDateFinal) Then
                                MessageBox.Show("La vigencia de la visita no debe superar los 30 días", Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                                Exit Sub
                            End If
                        End If
                    End If
                ElseIf (o.VST_EFFECTIVE_DATE >= dtEfectiveDateFinal) Then
                    ' With no other visit of the person, the validity is held to the same 30 days.
                    MessageBox.Show("La vigencia de la visita no debe superar los 30 días", Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                    Exit Sub
                End If

                ' Fields are copied only after every date check passed, so an aborted save leaves
                ' o's other members unchanged.
                o.VST_EMPLOYEE_ID = CmbEmployee.SelectedValue
                o.VST_NOTES = TxtObservations.Text
                o.VST_ORGANIZATION_ID = CmbCompany.SelectedValue
                o.VST_REASON = TxtMotive.Text
                o.VST_MODIFIED_BY = DateTime.Now

                ' A blank vehicle clears the link. Text that matches no vehicle display exactly
                ' leaves the previous VST_VEHICLE_ID in place, which is the stored vehicle when
                ' editing.
                If TxtVehicle.Text.Trim() = String.Empty Then
                    o.VST_VEHICLE_ID = Nothing
                Else
                    If (HVehicles.Contains(TxtVehicle.Text)) Then
                        o.VST_VEHICLE_ID = HVehicles(TxtVehicle.Text)
                    End If
                End If
                If action = Util.Action.Create Then
                    If MessageBox.Show(Util.GetResxMessage("TmtnVisitsCreateConfirm"),
                                       Util.GetResxMessage("AppMessageConfirm"),
                                       MessageBoxButtons.YesNo,
                                       MessageBoxIcon.Question,
                                       MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        ' Create saves the context explicitly, then rebuilds the person's visit
                        ' data through TrecVisitsDao for this branch and machine.
                        Me.Cursor = Cursors.WaitCursor
                        TmtnVisitsDao.Create(o, ctx.UserName)
                        Context.SaveChanges()
                        ' The refresh uses o.VST_PERSON_ID, so it runs after the entity has been
                        ' written.
                        Dim daoTrecVisits As New TrecVisitsDao(True, ctx.Branch.BRC_ID, AppModule.MachineId)
                        daoTrecVisits.LoadVisits(o.VST_PERSON_ID)
                        MessageBox.Show(Util.GetResxMessage("TmtnVisitsCreateMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                        DialogResult = DialogResult.OK
                        Close()
                    End If
                Else
                    If MessageBox.Show(Util.GetResxMessage("TmtnVisitsUpdateConfirm"),
                                      Util.GetResxMessage("AppMessageConfirm"),
                                      MessageBoxButtons.YesNo,
                                      MessageBoxIcon.Question,
                                      MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                        ' The update path calls TmtnVisitsDao.Update and then the same visit
                        ' refresh as the create path.
                        Me.Cursor = Cursors.WaitCursor
                        TmtnVisitsDao.Update(o, ctx.UserName)
                        Dim daoTrecVisits As New TrecVisitsDao(True, ctx.Branch.BRC_ID, AppModule.MachineId)
                        daoTrecVisits.LoadVisits(o.VST_PERSON_ID)
                        MessageBox.Show(Util.GetResxMessage("TmtnVisitsUpdateMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                        DialogResult = DialogResult.OK
                        Close()
                    End If
                End If

                ' Prints only after a confirmed save, which set DialogResult to OK before Close().
                If ChkPrint.Checked = True AndAlso DialogResult = DialogResult.OK Then
                    ' Close() does not stop this method, so printing still runs after the form has
                    ' been asked to close; the print data is re-read by VST_ID.
                    VisitVo1 = TmtnVisitsDao.GetByKey_ToPrint(o.VST_ID)
                    ImprimirEtiquetaFT02(VisitVo1)
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restores the cursor on every exit path, including early Exit Sub and exceptions.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub BtnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub Clean()

    End Sub

    ''' <summary>
    ''' Chooses the label layout from the radio buttons; any layout error is shown to the user and
    ''' does not undo the save.
    ''' </summary>
    Public Sub ImprimirEtiquetaFT02(ByRef VisitVo1 As VREC_VISITS_VO1)
        Try
            If RbtnVertical.Checked = True Then
                ImprimirEtiquetaFT02_vertical(VisitVo1)
            Else
                ImprimirEtiquetaFT02_horizontal(VisitVo1)
            End If
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a label command file line by line, closes it, then sends the file to a fixed printer
    ''' name by raw printing. The person's UID, name, reason, employee, organization and date are
    ''' appended to fixed command prefixes.
    ''' </summary>
    Public Shared Sub ImprimirEtiquetaFT02_vertical(ByRef VisitVo1 As VREC_VISITS_VO1)
        Try

            ' Files go under a Temp folder in the current working directory, created on first use.
            If Not IO.Directory.Exists(IO.Directory.GetCurrentDirectory & "\Temp\") Then
                IO.Directory.CreateDirectory(IO.Directory.GetCurrentDirectory & "\Temp\")
            End If
            ' Now.Ticks makes the file name unique per call; the files are not deleted afterwards.
            Dim NewFilename As String = IO.Directory.GetCurrentDirectory & "\Temp\" & "LabelVS1" & Now.Ticks & ".prn"
            ' The nested Using blocks flush and close the file before it is sent, so the printer
            ' receives complete content.
            Using fs As New System.IO.FileStream(NewFilename, System.IO.FileMode.Create)
                Using sw As New System.IO.StreamWriter(fs)
                    sw.WriteLine(Char.ConvertFromUtf32(2) & "L")
                    sw.WriteLine("D11")
                    sw.WriteLine("PG")
                    sw.WriteLine("A2")
                    sw.WriteLine("4911A0601230312Empresa Ejemplo Ltda")
                    sw.WriteLine("4e6303201150283" & VisitVo1.PER_UID)
                    sw.WriteLine("4911A1201570303" & VisitVo1.PER_UID)
                    sw.WriteLine("1X1100000140248L001366")
                    sw.WriteLine("4911A1000130157" & VisitVo1.PER_NAME)
                    sw.WriteLine("4911A1000130244" & VisitVo1.VST_REASON)
                    ' Date text is the month name in the current culture, uppercased, followed by
                    ' the two-digit day, the literal word and the four-digit year.
                    sw.WriteLine("4911A1000120118" & VisitVo1.VST_EFFECTIVE_DATE.ToString("MMMM").ToUpper & VisitVo1.VST_EFFECTIVE_DATE.ToString(" dd 'de' yyyy"))
                    sw.WriteLine("4911A1200130195Funcionario:")
                    sw.WriteLine("4911A1200130140Visitante:")
                    sw.WriteLine("4911A1000130212" & VisitVo1.EMP_NAME)
                    sw.WriteLine("4911A0800130170" & VisitVo1.ORG_NAME)
                    sw.WriteLine("4911A1200130231Motivo:")
                    sw.WriteLine("1X1100000140173L001364")
                    sw.WriteLine("1X1100000140118L001363")
                    sw.WriteLine("4911A1203320117FT-02")
                    sw.WriteLine("Q0001")
                    sw.WriteLine("E")
                End Using
            End Using
            ' Raw printing goes to the printer by name; any failure is reported in the message box
            ' below.
            RawPrinterHelper.SendFileToPrinter("Argox OS-2130D PPLA", NewFilename)
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the same fields as the vertical routine but with different numeric prefixes on each
    ''' command line.
    ''' </summary>
    Public Shared Sub ImprimirEtiquetaFT02_vertical_mod(ByRef VisitVo1 As VREC_VISITS_VO1)
        Try

            If Not IO.Directory.Exists(IO.Directory.GetCurrentDirectory & "\Temp\") Then
                IO.Directory.CreateDirectory(IO.Directory.GetCurrentDirectory & "\Temp\")
            End If
            Dim NewFilename As String = IO.Directory.GetCurrentDirectory & "\Temp\" & "LabelVS1" & Now.Ticks & ".prn"
            Using fs As New System.IO.FileStream(NewFilename, System.IO.FileMode.Create)
                Using sw As New System.IO.StreamWriter(fs)
                    sw.WriteLine(Char.ConvertFromUtf32(2) & "L")
                    sw.WriteLine("D11")
                    sw.WriteLine("PG")
                    sw.WriteLine("A2")
                    sw.WriteLine("44911A0601230227Empresa Ejemplo Ltda")
                    sw.WriteLine("4e6303201150198" & VisitVo1.PER_UID)
                    sw.WriteLine("4911A1201570218" & VisitVo1.PER_UID)
                    sw.WriteLine("1X1100000140163L001366")
                    sw.WriteLine("4911A1000130072" & VisitVo1.PER_NAME)
                    sw.WriteLine("4911A1000130159" & VisitVo1.VST_REASON)
                    sw.WriteLine("4911A1000120033" & VisitVo1.VST_EFFECTIVE_DATE.ToString("MMMM").ToUpper & VisitVo1.VST_EFFECTIVE_DATE.ToString(" dd 'de' yyyy"))
                    sw.WriteLine("4911A1200130110Funcionario:")
                    sw.WriteLine("4911A1200130055Visitante:")
                    sw.WriteLine("4911A1000130127" & VisitVo1.EMP_NAME)
                    sw.WriteLine("4911A0800130085" & VisitVo1.ORG_NAME)
                    sw.WriteLine("4911A1200130146Motivo:")
                    sw.WriteLine("1X1100000140088L001364")
                    sw.WriteLine("1X1100000140033L001363")
                    sw.WriteLine("4911A1203320032FT-02")
                    sw.WriteLine("Q0001")
                    sw.WriteLine("E")
                End Using
            End Using
            RawPrinterHelper.SendFileToPrinter("Argox OS-2130D PPLA", NewFilename)
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Horizontal layout, chosen by default in the Load event; same file handling and printer as
    ''' the vertical routine.
    ''' </summary>
    Public Shared Sub ImprimirEtiquetaFT02_horizontal(ByRef VisitVo1 As VREC_VISITS_VO1)
        Try

            If Not IO.Directory.Exists(IO.Directory.GetCurrentDirectory & "\Temp\") Then
                IO.Directory.CreateDirectory(IO.Directory.GetCurrentDirectory & "\Temp\")
            End If
            Dim NewFilename As String = IO.Directory.GetCurrentDirectory & "\Temp\" & "LabelVS1" & Now.Ticks & ".prn"
            Using fs As New System.IO.FileStream(NewFilename, System.IO.FileMode.Create)
                Using sw As New System.IO.StreamWriter(fs)
                    sw.WriteLine(Char.ConvertFromUtf32(2) & "L")
                    sw.WriteLine("D11")
                    sw.WriteLine("PG")
                    sw.WriteLine("A2")
                    sw.WriteLine("1911A1201770033Empresa Ejemplo Ltda")
                    sw.WriteLine("1e6303200150125" & VisitVo1.PER_UID)
                    sw.WriteLine("1911A1000010180" & VisitVo1.PER_UID)
                    ' Fixed runs of underscores printed as separator lines between the label
                    ' sections.
                    sw.WriteLine("1911A1001620033___________________________________________________")
                    sw.WriteLine("1911A1001310033" & VisitVo1.PER_NAME)
                    sw.WriteLine("1911A1000550033" & VisitVo1.VST_REASON)
                    sw.WriteLine("1911A1001640033" & VisitVo1.VST_EFFECTIVE_DATE.ToString("MMMM").ToUpper & VisitVo1.VST_EFFECTIVE_DATE.ToString(" dd 'de' yyyy"))
                    sw.WriteLine("1911A1001000033Funcionario:")
                    sw.WriteLine("1911A1001170033___________________________________________________")
                    sw.WriteLine("1911A1001450033Visitante:")
                    sw.WriteLine("1911A1000850033" & VisitVo1.EMP_NAME)
                    sw.WriteLine("1911A0801200033" & VisitVo1.ORG_NAME)
                    sw.WriteLine("1911A1000700033Motivo:")
                    sw.WriteLine("1911A1000530033___________________________________________________")
                    sw.WriteLine("1911A1201650330FT-02")
                    sw.WriteLine("Q0001")
                    sw.WriteLine("E")
                End Using
            End Using
            RawPrinterHelper.SendFileToPrinter("Argox OS-2130D PPLA", NewFilename)
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Looks the person up by the typed identification and stores the result in o.TMTN_PERSONS. It
    ''' returns True if found, False if not found or empty, and Nothing after an exception. A
    ''' blocked person disables every editing control.
    ''' </summary>
    Private Function FindPerson()
        Try
            If TxtPersonUid.Text.Trim() <> String.Empty Then

                ' Overwrites o.TMTN_PERSONS even when nothing is found, so a failed lookup clears
                ' the person and ValidateFields then refuses the save.
                o.TMTN_PERSONS = Me.TmtnPersonsDao.GetByUid(TxtPersonUid.Text, Nothing)
                If o.TMTN_PERSONS IsNot Nothing Then

                    LblPersonName.Text = o.TMTN_PERSONS.PER_NAME

                    ' PER_ENABLED "N" disables saving and every input; any other value re-enables
                    ' them, so a later lookup of an enabled person undoes an earlier block.
                    If o.TMTN_PERSONS.PER_ENABLED = "N" Then
                        BtnSave.Enabled = False
                        TxtMotive.Enabled = False
                        CmbCompany.Enabled = False
                        CmbEmployee.Enabled = False
                        TxtVehicle.Enabled = False
                        MskValidity.Enabled = False
                        TxtObservations.Enabled = False
                        ChkPrint.Enabled = False
                        RbtnHorizontal.Enabled = False
                        RbtnVertical.Enabled = False
                        LblMsgEnabled.Text = "Visitante Bloqueado"
                    Else
                        BtnSave.Enabled = True
                        TxtMotive.Enabled = True
                        CmbCompany.Enabled = True
                        CmbEmployee.Enabled = True
                        TxtVehicle.Enabled = True
                        MskValidity.Enabled = True
                        TxtObservations.Enabled = True
                        ChkPrint.Enabled = True
                        RbtnHorizontal.Enabled = True
                        RbtnVertical.Enabled = True
                        LblMsgEnabled.Text = ""
                    End If

                    Return True
                End If
                ' Unknown identification: the name label keeps its previous text and no message is
                ' shown here; the save path reports it through ValidateFields.
                Return False
            Else
                ' An empty identification shows this message; on save, ValidateFields can follow
                ' with a second message if no person was set before.
                MessageBox.Show("Debe ingresar el Numero de Identificación", Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        Catch ex As Exception
            ' Errors are shown and the function falls through without a return value.
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Enter in the identification box triggers the same lookup as the search button.
    ''' </summary>
    Private Sub TxtPerson_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtPersonUid.KeyUp
        If e.KeyCode = Keys.Enter Then
            FindPerson()
        End If
    End Sub

    ''' <summary>
    ''' Opens the person dialog non-modally with the typed identification; Show returns at once, so
    ''' this form does not pick up the new person until it is searched again.
    ''' </summary>
    Private Sub BtnEmployeeNew_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim dialog As CreateEditPersonDialog
            dialog = New CreateEditPersonDialog(TxtPersonUid.Text)
            dialog.Show()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Manual lookup; FindPerson catches its own errors, so this handler only sees unexpected ones.
    ''' </summary>
    Private Sub BtnEmployee_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnEmployee.Click
        Try

            FindPerson()

        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the two layout options mutually exclusive. Setting the other button raises its
    ''' handler, which finds the state already consistent and changes nothing further.
    ''' </summary>
    Private Sub RbtnHorizontal_CheckedChanged(sender As Object, e As EventArgs) Handles RbtnHorizontal.CheckedChanged
        If RbtnHorizontal.Checked = True Then
            RbtnVertical.Checked = False
        Else
            RbtnVertical.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the horizontal handler; together they ensure exactly one layout is checked after
    ''' either changes.
    ''' </summary>
    Private Sub RbtnVertical_CheckedChanged(sender As Object, e As EventArgs) Handles RbtnVertical.CheckedChanged
        If RbtnVertical.Checked = True Then
            RbtnHorizontal.Checked = False
        Else
            RbtnHorizontal.Checked = True
        End If
    End Sub

End Class
