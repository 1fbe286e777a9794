' Runs the login dialog: the user gives a name, password, city and branch, and the credentials are
' checked through References.ctx. The constructor loads the labels from a resource file and starts
' a background worker that reads the machine id while the form is shown. On load the cities are
' bound, and each city change reloads that city's branches through TmtnBranchesDao. The login
' button or Enter runs ActionForm, which validates, logs in, checks that the UI version is
' enabled, prepares the main form's security context and closes with OK. Any other close ends the
' application.
Imports DAOLayer
Imports TorreVo
Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.diagnostics

Public Class LoginFrm
    Private ServiceSecure As New SecureService
    Private Win32_Id As Win32_Id
    Private Context As AcsContext

    ''' <summary>
    ''' Written by the worker's DoWork and read in RunWorkerCompleted; it stays empty if reading the
    ''' machine id fails.
    ''' </summary>
    Private Id As String = String.Empty
    Private TmtnBranchesDao As TmtnBranchesDao

    Dim branches As List(Of TMTN_BRANCHES)


    Public Sub New()
        InitializeComponent()
        ' Must be created before StartWorker, because DoWork calls Win32_Id.MachineId.
        Me.Win32_Id = New Win32_Id
        SetResources()
        StartWorker()
        ' TmtnBranchesDao needs this context, so the context is created first. The branch list is
        ' only read after the form loads.
        Context = New AcsContext
        Me.TmtnBranchesDao = New TmtnBranchesDao(Context)
    End Sub
    Private Sub SetResources()
        ' Read once for the labels, then disposed in Finally even if a key lookup throws.
        Dim LangResources As System.Resources.ResXResourceSet = _
New System.Resources.ResXResourceSet( _
My.Resources.langFile)

        Try
            If My.Application.Info.Title <> "" Then
                Me.Text = LangResources.GetString("LoginFrmNameLbl") & "ACSControl"
            Else
                Me.Text = LangResources.GetString("LoginFrmNameLbl") & "ACSControl"
            End If

            BtnLogin.Text = LangResources.GetString("AppAccept")
            BtnExit.Text = LangResources.GetString("AppClose")

            LblUsername.Text = LangResources.GetString("LoginFrmUsernameLbl")

            LblPassword.Text = LangResources.GetString("LoginFrmPasswordLbl")
            LblBranches.Text = LangResources.GetString("LoginFrmBranchLbl")
            LblCitites.Text = LangResources.GetString("LoginFrmCititesLbl")

            LblVersion.Text = System.Windows.Forms.Application.ProductVersion


        Finally
            If Not LangResources Is Nothing Then
                LangResources.Dispose()
            End If
        End Try
    End Sub

    Private Sub LoginForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' Display and value members are set before DataSource, so any selection change raised
            ' by binding already yields CIT_ID as SelectedValue.
            CmbCities.DisplayMember = "CIT_NAME"
            CmbCities.ValueMember = "CIT_ID"
            CmbCities.DataSource = References.cities

            UsernameTextBox.Focus()
        Catch ex As Exception
            MessageBox.Show("Error; " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            System.Windows.Forms.Application.Exit()
        End Try
    End Sub
    Public Sub ActionForm()

        Try
            If UsernameTextBox.Text.Trim() = "" Then
                MessageBox.Show("Ingrese nombre de usuario", "Alerta", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf PasswordTextBox.Text.Trim() = "" Then
                MessageBox.Show("Ingrese su password", "Alerta", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            ElseIf CmbBranches.SelectedValue Is Nothing Then
                MessageBox.Show("Ingrese su sucursal", "Alerta", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            Dim authentic As Boolean
            Dim nameUser As String = UsernameTextBox.Text.Trim()
            Dim pass As String = UsernameTextBox.Text.Trim()
            Me.Cursor = Cursors.WaitCursor
            Me.BtnLogin.Enabled = False
            ' Receives the untrimmed texts; the trims above only test for emptiness. Login's
            ' result and the version check both gate closing. If either is False, the form stays
            ' open and Finally re-enables the button.
            authentic = References.ctx.Login(UsernameTextBox.Text, PasswordTextBox.Text, CmbBranches.SelectedValue)
            If authentic = True Then
                If ServiceSecure.TmntVersionControlEnableVersion("1", "UI") Then
                    References._mainFrm.InitializeSecurityContext()

                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            End If
        Catch ex As Exception

            ' Restores the form before the message box; Finally repeats the same reset.
            Me.Cursor = Cursors.Default
            Me.BtnLogin.Enabled = True
            MessageBox.Show(ex.Message, Util.GetInnerExceptionMessage(ex), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Finally
            Me.Cursor = Cursors.Default
            Me.BtnLogin.Enabled = True
        End Try
    End Sub
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLogin.Click
        ActionForm()
    End Sub
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExit.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' Closing via Application.Exit raises FormClosing with ApplicationExitCall, so that
        ' handler does not exit again.
        System.Windows.Forms.Application.Exit()
    End Sub
    Private Sub LoginForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Any close without OK, including the window's close box, ends the whole application (not
        ' again for the closing that Application.Exit itself raises).
        If Me.DialogResult <> System.Windows.Forms.DialogResult.OK AndAlso e.CloseReason <> CloseReason.ApplicationExitCall Then System.Windows.Forms.Application.Exit()
    End Sub
    Public Sub ReInitialize()
        ' Clears the password on the shared instance in References, which need not be this one.
        References._loginFrm.PasswordTextBox.Text = ""
    End Sub

#Region " BackgroundWorker "

    Private WithEvents BackgroundWorker1 As New BackgroundWorker
    Public Sub StartWorker()
        ' RunWorkerAsync throws if the worker is already running, so a repeated call while busy
        ' does nothing.
        If BackgroundWorker1.IsBusy Then
        Else
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            ' Runs off the UI thread, so the id is only stored here; the text box is filled in
            ' RunWorkerCompleted.
            Id = Win32_Id.MachineId(False)
            AppModule.MachineId = Id

        Catch ex As Exception

            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            ' Runs on the UI thread when the worker was started from it, as the constructor does.
            ' Errors here are ignored.
            TxtId.Text = Id
            UsernameTextBox.Focus()

        Catch ex As Exception

        End Try
       
    End Sub

#End Region

    Private Sub BuscarActualizacionesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BuscarActualizacionesToolStripMenuItem.Click
        Dim psAutoUpdateStartInfo As ProcessStartInfo
        Dim userId As String
        Dim Params As String

        Try

            psAutoUpdateStartInfo = New ProcessStartInfo(Application.StartupPath & "\AutoUpdate.exe")

            userId = "user"
            ' Four fields separated by "|": executable name, repository URL, manifest file name
            ' and user id.
            Params = Application.ProductName & ".exe|" & AppModule.CurrentRepositoyUrl & "|" & "ServerManifest.xml|" & userId
            psAutoUpdateStartInfo.Arguments = Params
            Process.Start(psAutoUpdateStartInfo)

            ' Ends the process at once with code 1, without passing through FormClosing.
            Environment.Exit(1)

        Catch ex As Exception

            MessageBox.Show(Util.GetInnerExceptionMessage(ex) & vbLf & ex.Message, Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub CmbCitites_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CmbCities.SelectedIndexChanged
        Try
            If Not CmbCities.SelectedValue Is Nothing Then

                ' If the branches cannot be read, the list is emptied and the error shown, so no
                ' branch of the previous city stays to log in with.
                Dim CityId As Long = CType(CmbCities.SelectedValue, Long)
                CmbBranches.DisplayMember = "BRC_NAME"
                branches = Me.TmtnBranchesDao.GetList(CityId)
                CmbBranches.DataSource = branches
                ' Leaves no branch chosen, so ActionForm refuses to log in until one is picked.
                CmbBranches.SelectedIndex = -1

            Else
                CleanList(1)
            End If
        Catch ex As Exception
            CleanList(1)
            MessageBox.Show("Error; " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub
    ''' <summary>
    ''' Only Level 1 does anything; other values leave the lists untouched.
    ''' </summary>
    Private Sub CleanList(ByVal Level As Long)
        Select Case Level
            Case 1
                ' The binding is removed first, because Items cannot be cleared while DataSource
                ' is set.
                CmbBranches.DataSource = Nothing
                CmbBranches.Items.Clear()
                CmbBranches.Text = ""
        End Select

    End Sub

    ' On key down, so the key up of the Enter that closes a warning box reaches no field here.
    Private Sub LoginInputs_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CmbCities.KeyDown, UsernameTextBox.KeyDown, PasswordTextBox.KeyDown, CmbBranches.KeyDown
        ' Enter in any of the four inputs submits the form, the same as the login button.
        If e.KeyCode.Equals(Keys.Enter) Then
            ActionForm()
        End If
    End Sub
End Class
