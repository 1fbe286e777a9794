' Acts as the MDI main window: it builds its menu bar from database menu records, hides entries
' the signed-in user may not open, opens forms by reflection when an entry is clicked, and runs
' login and logout through the shared References.ctx and References._loginFrm. The constructor
' publishes this form, the security context and the login form in References. Load then builds the
' menu, and Shown either asks for a login or applies the user's permissions to that menu, so the
' menu exists before it is filtered. Ctrl+Alt+E also writes an XML manifest of the files under the
' working directory.
Option Explicit On
Imports System.IO
Imports System.Xml
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Collections.Generic

Public Class MainFrm
    ''' <summary>
    ''' Supplies the list of resource names the user may open, read by Authorized.
    ''' </summary>
    Private ServiceSecure As New SecureService
    Dim oElmntRoot As XmlElement
    ''' <summary>
    ''' Object names the current user may open; filled by Authorized and read by _Authorized, so
    ''' Authorized must run before _Authorized.
    ''' </summary>
    Dim Resources As List(Of String)

    ''' <summary>
    ''' Sets the shared References entries before any event handler runs, so Load and Shown find the
    ''' context and the login form in place.
    ''' </summary>
    Sub New()
        InitializeComponent()
        References._mainFrm = Me
        Text = My.Application.Info.Title
        References.ctx = New SecurityContext
        References._loginFrm = New LoginFrm
    End Sub

    ''' <summary>
    ''' A failure while building the menu is reported in a message box, and the form still opens.
    ''' </summary>
    Private Sub MainFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Initialize()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetInnerExceptionMessage(ex), MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    Private Sub MDIParent_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        InitializeSecurityContext()
    End Sub

    ''' <summary>
    ''' An authenticated context fills the user panel, shows the menu and filters it by permission;
    ''' otherwise the menu and panel stay hidden while the login dialog is shown modally.
    ''' </summary>
    Public Sub InitializeSecurityContext()
        If References.ctx.IsAuthenticated Then
            LblUserName.Text = References.ctx.UserFullName
            LblBranch.Text = References.ctx.Branch.BRC_NAME
            MenuStrip.Visible = True
            PanelInfo.Visible = True
            Authorized()
        Else
            MenuStrip.Visible = False
            PanelInfo.Visible = False
            ' A login closed without OK ends the program; the Application.Exit it calls from its own
            ' loop does not end Mono's main loop.
            If References._loginFrm.ShowDialog() <> DialogResult.OK Then Environment.Exit(0)
        End If
    End Sub

    ''' <summary>
    ''' Maps a parent id string to the id strings of its children, in the order of
    ''' References._menuItems; records with no MIT_ROOT_ID are filed under "0". A duplicate MIT_ID
    ''' makes Hashtable.Add throw, which MainFrm_Load reports.
    ''' </summary>
    Dim ChildKeysByParent As Hashtable
    Dim MenuItemsByKey As Hashtable
    Private Sub Initialize()
        ChildKeysByParent = New Hashtable
        MenuItemsByKey = New Hashtable
        For Each item In References._menuItems
            Dim KEY As String = CStr(item.MIT_ID)
            ' Example: a record with MIT_ID 12 and MIT_ROOT_ID 3 is stored as "12" in the list
            ' under "3"; with no root it goes under "0", where DepthSearch starts. A record whose
            ' MIT_ROOT_ID is 0 also ends up at the top level.
            Dim ROOT As String = CStr(0)
            If item.MIT_ROOT_ID.HasValue Then
                ROOT = CStr(item.MIT_ROOT_ID.Value)
            End If
            MenuItemsByKey.Add(KEY, item)
            If Not ChildKeysByParent.ContainsKey(ROOT) Then
                ChildKeysByParent.Add(ROOT, New List(Of String))
            End If
            ChildKeysByParent.Item(ROOT).Add(KEY)
        Next
        ' Removes the designer's items so only the rebuilt menu remains.
        MenuStrip.Items.Clear()
        DepthSearch("0", MenuStrip.Items)
        ' The session and window entries of this form follow the ones from the database.
        MenuStrip.Items.Add(New ToolStripMenuItem("Sesión", Nothing,
            New ToolStripMenuItem("Cerrar sesión", Nothing, AddressOf CerrarSesionToolStripMenuItem1_Click),
            New ToolStripMenuItem("Salir", Nothing, AddressOf SalirToolStripMenuItem_Click)))
        MenuStrip.Items.Add(New ToolStripMenuItem("Ventana", Nothing,
            New ToolStripMenuItem("Cascada", Nothing, AddressOf CascadeToolStripMenuItem_Click),
            New ToolStripMenuItem("Mosaico vertical", Nothing, AddressOf TileVerticalToolStripMenuItem_Click),
            New ToolStripMenuItem("Mosaico horizontal", Nothing, AddressOf TileHorizontalToolStripMenuItem_Click),
            New ToolStripMenuItem("Organizar iconos", Nothing, AddressOf ArrangeIconsToolStripMenuItem_Click),
            New ToolStripMenuItem("Cerrar todas", Nothing, AddressOf CloseAllToolStripMenuItem_Click)))
    End Sub

    ''' <summary>
    ''' Builds the menu recursively from the children of Node. Each record's type name picks a menu
    ''' item, which recurses into its own drop-down, or a separator; any other type is skipped
    ''' together with all its descendants.
    ''' </summary>
    Sub DepthSearch(ByVal Node As String, ByVal Items As ToolStripItemCollection)
        If ChildKeysByParent.ContainsKey(Node) Then
            For Each ITEM As String In ChildKeysByParent.Item(Node) 'CADA HIJO
                Dim element = CType(MenuItemsByKey.Item(ITEM), TMTN_MENU_ITEMS) 'CADENA BUSCADA 
                Dim itemType = element.TMTN_MENUITEM_TYPES.MIT_NAME
                If itemType = "ToolStripMenuItem" Then
                    Dim oToolStripMenuItem As New ToolStripMenuItem
                    oToolStripMenuItem.Name = CStr(element.MIT_ID)
                    oToolStripMenuItem.Text = element.MIT_NAME
                    ' The record travels in Tag and is read back by ToolStripMenuItem_Click and
                    ' _Authorized.
                    oToolStripMenuItem.Tag = element
                    If element.MIT_OBJECT_NAME IsNot Nothing Then
                        Dim ObjectType = element.MIT_OBJECT_TYPE
                        ' Only records of object type "WF" that have an object name get a click
                        ' handler; others are plain containers or inert entries.
                        If ObjectType = "WF" Then
                            AddHandler oToolStripMenuItem.Click, AddressOf ToolStripMenuItem_Click
                        End If
                    End If
                    Items.Add(oToolStripMenuItem)
                    DepthSearch(ITEM, oToolStripMenuItem.DropDownItems)
                ElseIf itemType = "ToolStripSeparator" Then
                    Dim oToolStripSeparator As New ToolStripSeparator
                    oToolStripSeparator.Name = CStr(element.MIT_ID)
                    Items.Add(oToolStripSeparator)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' With an assembly file named, the first Form subclass in it whose simple name equals
    ''' MIT_OBJECT_NAME is built with References.ctx as its only constructor argument. Without one,
    ''' the form is looked up in the entry assembly and built with no arguments. MIT_SHOWDIALOG "Y"
    ''' opens the form modally; any other value opens it as an MDI child. A missing file, no
    ''' matching type or a Nothing instance falls through to the "not available" message.
    ''' </summary>
    Private Sub ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim m As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Dim MenuRecord = CType(m.Tag, TMTN_MENU_ITEMS)

        If MenuRecord.MIT_OBJECT_NAME Is Nothing Then Return

        If MenuRecord.MIT_ASSEMBLY_NAME IsNot Nothing Then
            If File.Exists(MenuRecord.MIT_ASSEMBLY_NAME) Then
                Dim asm As Assembly = Assembly.LoadFrom(MenuRecord.MIT_ASSEMBLY_NAME)
                For Each tp As Type In asm.GetTypes()
                    If tp.IsSubclassOf(GetType(Form)) AndAlso MenuRecord.MIT_OBJECT_NAME = tp.Name Then
                        Dim youForm = CType(Activator.CreateInstance(tp, New Object() {References.ctx}), Form)
                        If MenuRecord.MIT_SHOWDIALOG = "Y" Then
                            youForm.ShowDialog()
                        Else
                            youForm.MdiParent = Me
                            youForm.Show()
                        End If
                        AddHandler youForm.FormClosing, New FormClosingEventHandler(AddressOf EditForm_FormClosing)
                        Return
                    End If
                Next
            End If
        Else
            ' Example: an entry assembly named App and object name FrmA give "App.FrmA";
            ' CreateInstance returns Nothing when no such type exists there.
            Dim fullName As String = Assembly.GetEntryAssembly().GetName().Name & "." & MenuRecord.MIT_OBJECT_NAME
            Dim dynamicFormByTitle As Form = CType(Assembly.GetEntryAssembly().CreateInstance(fullName), Form)
            If dynamicFormByTitle IsNot Nothing Then
                If MenuRecord.MIT_SHOWDIALOG = "Y" Then
                    dynamicFormByTitle.ShowDialog()
                Else
                    dynamicFormByTitle.MdiParent = Me
                    dynamicFormByTitle.Show()
                End If
                AddHandler dynamicFormByTitle.FormClosing, New FormClosingEventHandler(AddressOf EditForm_FormClosing)
                Return
            End If
        End If
        MsgBox("Opcion no disponible!")
    End Sub

    Private Sub EditForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
    End Sub

    ''' <summary>
    ''' Top-level entries are shown only when _Authorized finds at least one visible item beneath
    ''' them; top-level items that are not menu items are left as they are.
    ''' </summary>
    Private Sub Authorized()
        Resources = ServiceSecure.TsecResourcesByUserList(References.ctx.UserName)

        Dim count As Integer
        For Each itm In MenuStrip.Items
            If TypeOf itm Is ToolStripMenuItem Then
                Dim tmi = CType(itm, ToolStripMenuItem)
                count = _Authorized(tmi.DropDownItems)
                tmi.Visible = count > 0 'Si hay al menos una cuenta autorizada
            Else
                Continue For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns how many menu items directly in items end up visible, setting each one's visibility
    ''' on the way. A parent is visible only if a child is; a leaf is visible if it has no Tag, its
    ''' object name is in Resources, or its object name is empty. The session and window entries
    ''' have untagged children, so they always stay visible.
    ''' </summary>
    Private Function _Authorized(ByRef items As ToolStripItemCollection) As Integer
        If items.Count = 0 Then Return 0
        Dim count As Integer = 0
        Dim cv = 0
        For Each itm In items
            ' A separator is judged by the items before it. Example: A visible, separator, B
            ' hidden, separator, C visible: the first separator shows (cv is 1), the second hides
            ' (cv is 0), and C still counts.
            If TypeOf itm Is ToolStripSeparator Then
                Dim tss = CType(itm, ToolStripSeparator)
                tss.Visible = cv > 0
                cv = 0
            End If

            If Not TypeOf itm Is ToolStripMenuItem Then _
                Continue For

            Dim tmsi = CType(itm, ToolStripMenuItem)
            tmsi.Visible = False
            If tmsi.DropDownItems.Count > 0 Then
                Dim subCount = _Authorized(tmsi.DropDownItems)
                If subCount > 0 Then
                    tmsi.Visible = True
                    count += 1
                    cv += 1
                End If
            Else
                If tmsi.Tag Is Nothing Then
                    tmsi.Visible = True
                    count += 1
                    cv += 1
                Else
                    Dim SM = CType(tmsi.Tag, TMTN_MENU_ITEMS)
                    ' In Visual Basic a Nothing string equals "", so a leaf record with no object
                    ' name is also shown.
                    If Resources.Contains(SM.MIT_OBJECT_NAME) Or SM.MIT_OBJECT_NAME = "" Then
                        tmsi.Visible = True
                        count += 1
                        cv += 1
                    End If
                End If
            End If
        Next
        Return count
    End Function

    Private Sub MDIParent_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Closes the MDI children and ends the session before the process exits.
            Logout()

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        Finally
            ' Runs even if Logout fails, so the process always ends when the main window closes; not
            ' again for the closing that Application.Exit itself raises.
            If e.CloseReason <> CloseReason.ApplicationExitCall Then Application.Exit()
        End Try
    End Sub

    ''' <summary>
    ''' Ctrl+Alt+E, after a confirmation that defaults to No, writes ServerManifest.xml in the
    ''' current directory describing its files and subfolders.
    ''' </summary>
    Private Sub MDIParent_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        If e.Control And e.Alt And e.KeyCode = Keys.E Then
            If MessageBox.Show("Generar manifiesto para " & Application.ProductName & "?", "Confirmar...", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Try
                    Dim strPath As String = Directory.GetCurrentDirectory()
                    Dim xmlDoc As New XmlDocument
                    Dim oElmntRoot As XmlElement
                    'agregar instruccion de procesamiento INICIO
                    Application.DoEvents()
                    ' Declares the document as XML 1.0 in UTF-8.
                    xmlDoc.AppendChild(xmlDoc.CreateProcessingInstruction("xml", "version='1.0' encoding='UTF-8'"))
                    'crear nodo raiz
                    oElmntRoot = xmlDoc.CreateElement("INSTALLDIR")
                    xmlDoc.AppendChild(oElmntRoot)
                    ' Fills the root with the current directory's files, then its subfolders,
                    ' recursively.
                    createRootNode(xmlDoc, oElmntRoot, strPath)
                    'grabar documento xml
                    xmlDoc.Save(strPath & "\ServerManifest.xml")
                    MessageBox.Show("Manifiesto generado satisfactoriamente.", "Mensaje", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Catch ex As Exception
                    MessageBox.Show(ex.ToString)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks depth first: a folder's file elements are appended before the elements for its
    ''' subfolders. Errors are rethrown unchanged to the key handler, which shows them.
    ''' </summary>
    Private Sub createRootNode(ByRef xmlDoc As XmlDocument, ByRef oElmntRoot As XmlElement, ByVal Path As String)
        Try
            loopNodes(xmlDoc, oElmntRoot, Path)
            Dim directoryInfo As DirectoryInfo = New DirectoryInfo(Path)
            Dim oElmntChild As XmlElement
            For Each dir As DirectoryInfo In directoryInfo.GetDirectories()
                ' Each folder becomes an element named after it; a name that is not a valid XML
                ' name throws, and the catch below passes the error on so no manifest is saved.
                oElmntChild = xmlDoc.CreateElement(dir.Name)
                oElmntRoot.AppendChild(oElmntChild)
                createRootNode(xmlDoc, oElmntChild, dir.FullName)
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds a FileInfo element for each file ending in .dll, .resx, .config or .ctl, or named
    ''' exactly as the running assembly plus ".exe". EndsWith here is case-sensitive, so "X.DLL" is
    ''' left out.
    ''' </summary>
    Private Sub loopNodes(ByRef xmlDoc As XmlDocument, ByRef oElmntRoot As XmlElement, ByVal strPath As String)
        Dim Directory As DirectoryInfo = New DirectoryInfo(strPath & "\")
        Dim culture As New System.Globalization.CultureInfo("es-co")
        Dim strFechaFormato As String = "dd/MM/yyyy HH:mm:ss"
        Dim oElmnt As XmlElement
        For Each FileInfo In Directory.GetFiles()
            'agregar void al bucle para que no se vea afectado el rendimiento
            Application.DoEvents()
            If FileInfo.Name.EndsWith(".dll") Or FileInfo.Name.EndsWith(".resx") Or FileInfo.Name.EndsWith(".config") Or FileInfo.Name.EndsWith(".ctl") Or FileInfo.Name.CompareTo(Assembly.GetExecutingAssembly().GetName().Name & ".exe") = 0 Then
                Dim fi = FileVersionInfo.GetVersionInfo(FileInfo.FullName)
                oElmnt = xmlDoc.CreateElement("FileInfo")
                oElmnt.SetAttribute("name", FileInfo.Name)
                oElmnt.SetAttribute("version", fi.FileVersion)
                ' The last-write time is written in UTC, day before month, on a 24-hour clock,
                ' with the separators of the es-CO culture.
                oElmnt.SetAttribute("lastmodified", FileInfo.LastWriteTimeUtc.ToString(strFechaFormato, culture))
                oElmntRoot.AppendChild(oElmnt)

            End If
        Next

    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        Close()
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Ends the session and creates a new LoginFrm, then lets InitializeSecurityContext choose
    ''' again between the login dialog and the menu.
    ''' </summary>
    Private Sub CerrarSesionToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        Try
            Logout()
            References._loginFrm = New LoginFrm
            InitializeSecurityContext()
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Hides the menu and panel, logs the context out, then closes every MDI child.
    ''' </summary>
    Private Sub Logout()
        MenuStrip.Visible = False
        PanelInfo.Visible = False
        References.ctx.Logout()
        ' The loop counts down because closing a form removes it from OpenForms and shifts the
        ' indexes above it; a failure on one form is logged and the loop goes on.
        For i As Integer = My.Application.OpenForms.Count - 1 To 0 Step -1
            Try
                If Application.OpenForms.Item(i).IsMdiChild Then 'Excepto login
                    Application.OpenForms.Item(i).Close()
                End If
            Catch ex As Exception
                Debug.WriteLine(ex.Message)
            End Try

        Next
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ASDDToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

End Class
