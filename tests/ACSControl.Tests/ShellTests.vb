Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports ACSControl
Imports Xunit

''' <summary>
''' The program run by its own entry point, as "mono ACSControl.exe" starts it (screens under Xvfb):
''' login, the main window with the menu of the user's resources, log out, window arrangement, the
''' manifest and exit. The program's message boxes are answered from this thread (Screens).
''' </summary>
Public Class ShellTests

    Private Program As Thread

    ''' <summary>Posts to the program's thread. Mono's WindowsFormsSynchronizationContext posts the worker completions
    ''' of every thread to the one that made the first (this test thread), where they would run beside the program.</summary>
    Private Class ProgramThreadContext
        Inherits SynchronizationContext
        Public ReadOnly Target As New Control

        Public Sub New()
            Target.CreateControl()
        End Sub

        Public Overrides Sub Post(d As SendOrPostCallback, state As Object)
            Target.BeginInvoke(d, state)
        End Sub

        Public Overrides Sub Send(d As SendOrPostCallback, state As Object)
            Target.Invoke(d, state)
        End Sub

        Public Overrides Function CreateCopy() As SynchronizationContext
            Return Me
        End Function
    End Class

    Private Sub Start()
        AnswerMessages()
        ' Kept off, else the program's first control puts a WindowsFormsSynchronizationContext in this one's place.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Program = New Thread(Sub()
                                 Dim Context As New ProgramThreadContext()
                                 SynchronizationContext.SetSynchronizationContext(Context)
                                 GetType(MainFrm).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
                                 Context.Target.Dispose()
                             End Sub)
        Program.SetApartmentState(ApartmentState.STA)
        Program.Start()
    End Sub

    ''' <summary>Fills the login, once it has loaded its cities, as a user does and presses LOGIN. Until the login's
    ''' window is made, InvokeRequired is False and Mono's Invoke runs on this thread, beside the program.</summary>
    Private Sub LogIn(User As String, Password As String)
        Dim Login = WaitFor(Function() If(References._loginFrm IsNot Nothing AndAlso References._loginFrm.InvokeRequired AndAlso References._loginFrm.Visible AndAlso
            CBool(References._loginFrm.Invoke(Function() References._loginFrm.CmbCities.Items.Count > 0)), References._loginFrm, Nothing))
        Login.Invoke(Sub()
                         Login.UsernameTextBox.Text = User
                         Login.PasswordTextBox.Text = Password
                         Login.CmbCities.SelectedIndex = Login.CmbCities.FindStringExact("Bogotá")
                     End Sub)
        WaitFor(Function() CBool(Login.Invoke(Function() Login.CmbBranches.FindStringExact("Sede Principal") >= 0)))
        Login.Invoke(Sub() Login.CmbBranches.SelectedIndex = Login.CmbBranches.FindStringExact("Sede Principal"))
        OnLoop(Login, Sub() Login.BtnLogin.PerformClick())
    End Sub

    Private Function ShownMenu(Main As MainFrm) As String()
        Return CType(Main.Invoke(Function() Main.MenuStrip.Items.Cast(Of ToolStripItem).Where(Function(i) i.Available).Select(Function(i) i.Text).ToArray()), String())
    End Function

    ''' <summary>Runs a user's action from a timer of the program's loop, where a click or key arrives;
    ''' run straight from BeginInvoke, a dialog it opens upsets Mono's loop.</summary>
    Private Sub OnLoop(Target As Control, Action As MethodInvoker)
        Target.BeginInvoke(Sub()
                               Dim Tick As New System.Windows.Forms.Timer With {.Interval = 1}
                               AddHandler Tick.Tick, Sub()
                                                         Tick.Dispose()
                                                         Action()
                                                     End Sub
                               Tick.Start()
                           End Sub)
    End Sub

    Private Sub ClickMenu(Main As MainFrm, Top As String, Item As String)
        OnLoop(Main, Sub() CType(Main.MenuStrip.Items.Cast(Of ToolStripItem).First(Function(i) i.Text = Top), ToolStripMenuItem).DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = Item).PerformClick())
    End Sub

    Private Sub ExitProgram(Main As MainFrm)
        ClickMenu(Main, "Sesión", "Salir")
        Assert.True(Program.Join(30000))
        ' The login is shown modally, so closing it does not dispose it; left to the finalizer, Mono's
        ' Form.Dispose fails on fonts finalized before it.
        References._loginFrm.Dispose()
    End Sub

    Private Function LoggedIn() As MainFrm
        Return WaitFor(Function() If(References._mainFrm IsNot Nothing AndAlso CBool(References._mainFrm.Invoke(Function() References._mainFrm.MenuStrip.Visible)), References._mainFrm, Nothing))
    End Function

    <Fact>
    Public Sub TheAdministratorLogsInToHisBranchWithHisMenuArrangesWindowsAndExits()
        Start()
        LogIn("admin", "admin")
        Dim Main = LoggedIn()

        Assert.Equal("Administrador", Main.LblUserName.Text)
        Assert.Equal("Sede Principal", Main.LblBranch.Text)
        Assert.Equal({"Seguridad", "Visitas", "Vehículos", "Registros", "Empleados", "Sesión", "Ventana"}, ShownMenu(Main))
        ' The version gate lets in the version the login sends, and no other.
        Assert.False(New SecureService().TmntVersionControlEnableVersion("2", "UI"))

        Dim Children = CType(Main.Invoke(Function() Enumerable.Range(0, 2).Select(Function(i) New Form With {.MdiParent = Main, .Visible = True}).ToArray()), Form())
        ClickMenu(Main, "Ventana", "Mosaico vertical")
        WaitFor(Function() Children(0).Top = Children(1).Top AndAlso Children(0).Left <> Children(1).Left)
        ExitProgram(Main)
    End Sub

    <Fact>
    Public Sub AWrongPasswordIsRefusedAndLogOutReturnsToTheLoginForTheNextUser()
        Dim User As TSEC_USERS
        Using Context As New AcsContext
            User = New TSEC_USERS With {.USR_NAME = "portero" & DateTime.Now.Ticks, .USR_PASSWORD = "clave", .USR_DESCRIPTION = "Portero"}
            Call New TsecUsersDao(Context).Create(User, "admin")
            Call New TmtnBranchMembersDao(Context).Create(New TMTN_BRANCH_MEMBERS With {.BRM_BRANCH_ID = 1, .BRM_MEMBER_ID = User.USR_ID}, "admin")
            Context.SaveChanges()
        End Using
        Start()
        LogIn("admin", "otra")
        WaitFor(Function() Messages.Contains("Usuario no autorizado!"))
        Assert.False(References.ctx.IsAuthenticated)

        LogIn("admin", "admin")
        Dim Main = LoggedIn()
        Dim FirstLogin = References._loginFrm
        ClickMenu(Main, "Sesión", "Cerrar sesión")
        WaitFor(Function() References._loginFrm IsNot FirstLogin AndAlso References._loginFrm.Visible)
        Assert.False(References.ctx.IsAuthenticated)
        Assert.False(CBool(Main.Invoke(Function() Main.MenuStrip.Visible)))

        ' A user with no resources gets no menu of screens (menus holding only screens are hidden).
        LogIn(User.USR_NAME, "clave")
        LoggedIn()
        Assert.Equal("Portero", Main.LblUserName.Text)
        Dim Menu = ShownMenu(Main)
        Assert.Equal({"Sesión", "Ventana"}, Menu.Skip(Menu.Length - 2))
        Assert.DoesNotContain("Seguridad", Menu)
        Assert.DoesNotContain("Registros", Menu)
        ExitProgram(Main)
        FirstLogin.Dispose()
    End Sub

    <Fact>
    Public Sub CtrlAltEWritesTheManifestOfTheProgramFolder()
        Dim Manifest = Path.Combine(Directory.GetCurrentDirectory(), "ServerManifest.xml")
        File.Delete(Manifest)
        Start()
        LogIn("admin", "admin")
        Dim Main = LoggedIn()
        Dim OnKeyUp = GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance)
        OnLoop(Main, Sub() OnKeyUp.Invoke(Main, {New KeyEventArgs(Keys.Control Or Keys.Alt Or Keys.E)}))
        ' Generar manifiesto...? answered Yes.
        WaitFor(Function() Messages.Contains("Manifiesto generado satisfactoriamente."))

        Dim Xml As New Xml.XmlDocument
        Xml.Load(Manifest)
        Assert.Equal("INSTALLDIR", Xml.DocumentElement.Name)
        Assert.NotNull(Xml.SelectSingleNode("/INSTALLDIR/FileInfo[@name='ACSControl.exe']/@lastmodified"))
        Assert.NotNull(Xml.SelectSingleNode("/INSTALLDIR/Lang/FileInfo[@name='es.resx']"))
        ExitProgram(Main)
    End Sub

End Class
