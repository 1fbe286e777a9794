Partial Class SecurityFormAdvanced
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SecurityFormAdvanced))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TabMain = New System.Windows.Forms.TabControl
        Me.TabPageUsers = New System.Windows.Forms.TabPage
        Me.PnlUsersGroups = New System.Windows.Forms.Panel
        Me.LswUserGroups = New ACSControl.MyListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.TlsUserGroups = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.TlsUserGroupsNew = New System.Windows.Forms.ToolStripButton
        Me.TlsUserGroupDelete = New System.Windows.Forms.ToolStripButton
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.LblUserName = New System.Windows.Forms.Label
        Me.LblUserPassword = New System.Windows.Forms.Label
        Me.LblUserDescription = New System.Windows.Forms.Label
        Me.TxtUserDescription = New System.Windows.Forms.TextBox
        Me.TxtUserPassword = New System.Windows.Forms.TextBox
        Me.TxtUserName = New System.Windows.Forms.TextBox
        Me.PnlUsers = New System.Windows.Forms.Panel
        Me.LswUsers = New ACSControl.MyListView
        Me.CHUsersNombre = New System.Windows.Forms.ColumnHeader
        Me.CHUsersDescripcion = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.TlsUser = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TlsUserNew = New System.Windows.Forms.ToolStripButton
        Me.TlsUserDelete = New System.Windows.Forms.ToolStripButton
        Me.TxtUserNameFilter = New System.Windows.Forms.TextBox
        Me.LbUserSubtitle = New System.Windows.Forms.Label
        Me.TabPageGroups = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.LblGroupsName = New System.Windows.Forms.Label
        Me.LblGroupsDescription = New System.Windows.Forms.Label
        Me.TxtGroupsName = New System.Windows.Forms.TextBox
        Me.TxtGroupsDescription = New System.Windows.Forms.TextBox
        Me.PnlGroupsUsers = New System.Windows.Forms.Panel
        Me.LswGroupsUsers = New ACSControl.MyListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip
        Me.TlsGroupMemebers = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.TlsGroupMembersNew = New System.Windows.Forms.ToolStripButton
        Me.TlsGroupMembersDelete = New System.Windows.Forms.ToolStripButton
        Me.PnlGroups = New System.Windows.Forms.Panel
        Me.LswGroups = New ACSControl.MyListView
        Me.CHGroupsNombre = New System.Windows.Forms.ColumnHeader
        Me.CHGroupsDescripcion = New System.Windows.Forms.ColumnHeader
        Me.TlsGroupsText = New System.Windows.Forms.ToolStrip
        Me.TlsGroups = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.TlsGroupsNew = New System.Windows.Forms.ToolStripButton
        Me.TlsGroupsDelete = New System.Windows.Forms.ToolStripButton
        Me.TxtGroupNameFilter = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.LbGroupSubtitle = New System.Windows.Forms.Label
        Me.TabPageResources = New System.Windows.Forms.TabPage
        Me.PnlResourcesGroups = New System.Windows.Forms.Panel
        Me.LswGroupResources = New ACSControl.MyListView
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip
        Me.TlsGroupResources = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.TlsGroupResourcesNew = New System.Windows.Forms.ToolStripButton
        Me.TlsGroupResourcesDelete = New System.Windows.Forms.ToolStripButton
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.TxtResourcesName = New System.Windows.Forms.TextBox
        Me.LblResourcesName = New System.Windows.Forms.Label
        Me.TxtResourcesDescription = New System.Windows.Forms.TextBox
        Me.LblResourcesDescription = New System.Windows.Forms.Label
        Me.PnlResources = New System.Windows.Forms.Panel
        Me.LswResources = New ACSControl.MyListView
        Me.ColumnHeader25 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip
        Me.TlsResources = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.TlsResourcesNew = New System.Windows.Forms.ToolStripButton
        Me.TlsResourceDelete = New System.Windows.Forms.ToolStripButton
        Me.TxtResourcesNameFilter = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.LbResourceSubtitle = New System.Windows.Forms.Label
        Me.TabPageBranches = New System.Windows.Forms.TabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LswBranchesUsers = New ACSControl.MyListView
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.TlsGroupBranches = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.TlsBranchesMembersNew = New System.Windows.Forms.ToolStripButton
        Me.TlsBranchesMembersDelete = New System.Windows.Forms.ToolStripButton
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.LswBranches = New ACSControl.MyListView
        Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip
        Me.TlsBranches = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.TxtBranchesNameFilter = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.LbBranchesSubtitle = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.LblTitle = New System.Windows.Forms.Label
        Me.BtnClose = New System.Windows.Forms.Button
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabMain.SuspendLayout()
        Me.TabPageUsers.SuspendLayout()
        Me.PnlUsersGroups.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PnlUsers.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.TabPageGroups.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.PnlGroupsUsers.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.PnlGroups.SuspendLayout()
        Me.TlsGroupsText.SuspendLayout()
        Me.TabPageResources.SuspendLayout()
        Me.PnlResourcesGroups.SuspendLayout()
        Me.ToolStrip6.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.PnlResources.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.TabPageBranches.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.ToolStrip7.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(8)
        Me.Panel1.Size = New System.Drawing.Size(708, 433)
        Me.Panel1.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabMain)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(5)
        Me.GroupBox1.Size = New System.Drawing.Size(692, 417)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'TabMain
        '
        Me.TabMain.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.TabMain.Controls.Add(Me.TabPageUsers)
        Me.TabMain.Controls.Add(Me.TabPageGroups)
        Me.TabMain.Controls.Add(Me.TabPageResources)
        Me.TabMain.Controls.Add(Me.TabPageBranches)
        Me.TabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabMain.Location = New System.Drawing.Point(5, 49)
        Me.TabMain.Multiline = True
        Me.TabMain.Name = "TabMain"
        Me.TabMain.SelectedIndex = 0
        Me.TabMain.Size = New System.Drawing.Size(682, 363)
        Me.TabMain.TabIndex = 5
        '
        'TabPageUsers
        '
        Me.TabPageUsers.Controls.Add(Me.PnlUsersGroups)
        Me.TabPageUsers.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPageUsers.Controls.Add(Me.PnlUsers)
        Me.TabPageUsers.Controls.Add(Me.TxtUserNameFilter)
        Me.TabPageUsers.Controls.Add(Me.LbUserSubtitle)
        Me.TabPageUsers.Location = New System.Drawing.Point(23, 4)
        Me.TabPageUsers.Name = "TabPageUsers"
        Me.TabPageUsers.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageUsers.Size = New System.Drawing.Size(655, 355)
        Me.TabPageUsers.TabIndex = 0
        Me.TabPageUsers.Text = "Users"
        Me.TabPageUsers.UseVisualStyleBackColor = True
        '
        'PnlUsersGroups
        '
        Me.PnlUsersGroups.Controls.Add(Me.LswUserGroups)
        Me.PnlUsersGroups.Controls.Add(Me.ToolStrip1)
        Me.PnlUsersGroups.Location = New System.Drawing.Point(271, 177)
        Me.PnlUsersGroups.Name = "PnlUsersGroups"
        Me.PnlUsersGroups.Size = New System.Drawing.Size(370, 165)
        Me.PnlUsersGroups.TabIndex = 10
        '
        'LswUserGroups
        '
        Me.LswUserGroups.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.LswUserGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LswUserGroups.FullRowSelect = True
        Me.LswUserGroups.GridLines = True
        Me.LswUserGroups.HideSelection = False
        Me.LswUserGroups.Location = New System.Drawing.Point(0, 25)
        Me.LswUserGroups.MultiSelect = False
        Me.LswUserGroups.Name = "LswUserGroups"
        Me.LswUserGroups.Size = New System.Drawing.Size(370, 140)
        Me.LswUserGroups.TabIndex = 2
        Me.LswUserGroups.UseCompatibleStateImageBehavior = False
        Me.LswUserGroups.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Name"
        Me.ColumnHeader3.Width = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Description"
        Me.ColumnHeader4.Width = 280
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsUserGroups, Me.ToolStripSeparator2, Me.TlsUserGroupsNew, Me.TlsUserGroupDelete})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(370, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TlsUserGroups
        '
        Me.TlsUserGroups.Name = "TlsUserGroups"
        Me.TlsUserGroups.Size = New System.Drawing.Size(105, 22)
        Me.TlsUserGroups.Text = "Groups Associated"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'TlsUserGroupsNew
        '
        Me.TlsUserGroupsNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsUserGroupsNew.Image = CType(resources.GetObject("TlsUserGroupsNew.Image"), System.Drawing.Image)
        Me.TlsUserGroupsNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsUserGroupsNew.Name = "TlsUserGroupsNew"
        Me.TlsUserGroupsNew.Size = New System.Drawing.Size(23, 22)
        Me.TlsUserGroupsNew.Text = "ToolStripButton1"
        '
        'TlsUserGroupDelete
        '
        Me.TlsUserGroupDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsUserGroupDelete.Image = CType(resources.GetObject("TlsUserGroupDelete.Image"), System.Drawing.Image)
        Me.TlsUserGroupDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsUserGroupDelete.Name = "TlsUserGroupDelete"
        Me.TlsUserGroupDelete.Size = New System.Drawing.Size(23, 22)
        Me.TlsUserGroupDelete.Text = "ToolStripButton2"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblUserName, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblUserPassword, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblUserDescription, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtUserDescription, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtUserPassword, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtUserName, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(271, 62)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(370, 109)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'LblUserName
        '
        Me.LblUserName.AutoSize = True
        Me.LblUserName.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblUserName.Location = New System.Drawing.Point(92, 0)
        Me.LblUserName.Name = "LblUserName"
        Me.LblUserName.Size = New System.Drawing.Size(35, 28)
        Me.LblUserName.TabIndex = 4
        Me.LblUserName.Text = "Name"
        Me.LblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblUserPassword
        '
        Me.LblUserPassword.AutoSize = True
        Me.LblUserPassword.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblUserPassword.Location = New System.Drawing.Point(74, 28)
        Me.LblUserPassword.Name = "LblUserPassword"
        Me.LblUserPassword.Size = New System.Drawing.Size(53, 28)
        Me.LblUserPassword.TabIndex = 5
        Me.LblUserPassword.Text = "Password"
        Me.LblUserPassword.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblUserDescription
        '
        Me.LblUserDescription.AutoSize = True
        Me.LblUserDescription.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblUserDescription.Location = New System.Drawing.Point(67, 56)
        Me.LblUserDescription.Name = "LblUserDescription"
        Me.LblUserDescription.Size = New System.Drawing.Size(60, 53)
        Me.LblUserDescription.TabIndex = 6
        Me.LblUserDescription.Text = "Description"
        Me.LblUserDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtUserDescription
        '
        Me.TxtUserDescription.Location = New System.Drawing.Point(133, 59)
        Me.TxtUserDescription.MaxLength = 128
        Me.TxtUserDescription.Multiline = True
        Me.TxtUserDescription.Name = "TxtUserDescription"
        Me.TxtUserDescription.Size = New System.Drawing.Size(234, 42)
        Me.TxtUserDescription.TabIndex = 9
        '
        'TxtUserPassword
        '
        Me.TxtUserPassword.Location = New System.Drawing.Point(133, 31)
        Me.TxtUserPassword.MaxLength = 128
        Me.TxtUserPassword.Name = "TxtUserPassword"
        Me.TxtUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TxtUserPassword.Size = New System.Drawing.Size(234, 20)
        Me.TxtUserPassword.TabIndex = 8
        '
        'TxtUserName
        '
        Me.TxtUserName.Location = New System.Drawing.Point(133, 3)
        Me.TxtUserName.MaxLength = 32
        Me.TxtUserName.Name = "TxtUserName"
        Me.TxtUserName.Size = New System.Drawing.Size(234, 20)
        Me.TxtUserName.TabIndex = 7
        '
        'PnlUsers
        '
        Me.PnlUsers.Controls.Add(Me.LswUsers)
        Me.PnlUsers.Controls.Add(Me.ToolStrip2)
        Me.PnlUsers.Location = New System.Drawing.Point(20, 62)
        Me.PnlUsers.Name = "PnlUsers"
        Me.PnlUsers.Size = New System.Drawing.Size(245, 280)
        Me.PnlUsers.TabIndex = 11
        '
        'LswUsers
        '
        Me.LswUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHUsersNombre, Me.CHUsersDescripcion})
        Me.LswUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LswUsers.FullRowSelect = True
        Me.LswUsers.GridLines = True
        Me.LswUsers.HideSelection = False
        Me.LswUsers.Location = New System.Drawing.Point(0, 25)
        Me.LswUsers.MultiSelect = False
        Me.LswUsers.Name = "LswUsers"
        Me.LswUsers.Size = New System.Drawing.Size(245, 255)
        Me.LswUsers.TabIndex = 4
        Me.LswUsers.UseCompatibleStateImageBehavior = False
        Me.LswUsers.View = System.Windows.Forms.View.Details
        '
        'CHUsersNombre
        '
        Me.CHUsersNombre.Text = "Name"
        Me.CHUsersNombre.Width = 80
        '
        'CHUsersDescripcion
        '
        Me.CHUsersDescripcion.Text = "Description"
        Me.CHUsersDescripcion.Width = 160
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsUser, Me.ToolStripSeparator1, Me.TlsUserNew, Me.TlsUserDelete})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStrip2.Size = New System.Drawing.Size(245, 25)
        Me.ToolStrip2.TabIndex = 6
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'TlsUser
        '
        Me.TlsUser.Name = "TlsUser"
        Me.TlsUser.Size = New System.Drawing.Size(35, 22)
        Me.TlsUser.Text = "Users"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'TlsUserNew
        '
        Me.TlsUserNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsUserNew.Image = CType(resources.GetObject("TlsUserNew.Image"), System.Drawing.Image)
        Me.TlsUserNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsUserNew.Name = "TlsUserNew"
        Me.TlsUserNew.Size = New System.Drawing.Size(23, 22)
        Me.TlsUserNew.Text = "ToolStripButton1"
        '
        'TlsUserDelete
        '
        Me.TlsUserDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsUserDelete.Image = CType(resources.GetObject("TlsUserDelete.Image"), System.Drawing.Image)
        Me.TlsUserDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsUserDelete.Name = "TlsUserDelete"
        Me.TlsUserDelete.Size = New System.Drawing.Size(23, 22)
        Me.TlsUserDelete.Text = "ToolStripButton2"
        '
        'TxtUserNameFilter
        '
        Me.TxtUserNameFilter.Location = New System.Drawing.Point(20, 37)
        Me.TxtUserNameFilter.Margin = New System.Windows.Forms.Padding(2)
        Me.TxtUserNameFilter.MaxLength = 32
        Me.TxtUserNameFilter.Name = "TxtUserNameFilter"
        Me.TxtUserNameFilter.Size = New System.Drawing.Size(245, 20)
        Me.TxtUserNameFilter.TabIndex = 5
        '
        'LbUserSubtitle
        '
        Me.LbUserSubtitle.AutoSize = True
        Me.LbUserSubtitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbUserSubtitle.Location = New System.Drawing.Point(17, 22)
        Me.LbUserSubtitle.Name = "LbUserSubtitle"
        Me.LbUserSubtitle.Size = New System.Drawing.Size(39, 13)
        Me.LbUserSubtitle.TabIndex = 15
        Me.LbUserSubtitle.Text = "Users"
        '
        'TabPageGroups
        '
        Me.TabPageGroups.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPageGroups.Controls.Add(Me.PnlGroupsUsers)
        Me.TabPageGroups.Controls.Add(Me.PnlGroups)
        Me.TabPageGroups.Controls.Add(Me.TxtGroupNameFilter)
        Me.TabPageGroups.Controls.Add(Me.Label10)
        Me.TabPageGroups.Controls.Add(Me.LbGroupSubtitle)
        Me.TabPageGroups.Location = New System.Drawing.Point(23, 4)
        Me.TabPageGroups.Name = "TabPageGroups"
        Me.TabPageGroups.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGroups.Size = New System.Drawing.Size(655, 355)
        Me.TabPageGroups.TabIndex = 1
        Me.TabPageGroups.Text = "Groups"
        Me.TabPageGroups.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LblGroupsName, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblGroupsDescription, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtGroupsName, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtGroupsDescription, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(271, 64)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(370, 80)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'LblGroupsName
        '
        Me.LblGroupsName.AutoSize = True
        Me.LblGroupsName.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblGroupsName.Location = New System.Drawing.Point(92, 0)
        Me.LblGroupsName.Name = "LblGroupsName"
        Me.LblGroupsName.Size = New System.Drawing.Size(35, 28)
        Me.LblGroupsName.TabIndex = 4
        Me.LblGroupsName.Text = "Name"
        Me.LblGroupsName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblGroupsDescription
        '
        Me.LblGroupsDescription.AutoSize = True
        Me.LblGroupsDescription.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblGroupsDescription.Location = New System.Drawing.Point(67, 28)
        Me.LblGroupsDescription.Name = "LblGroupsDescription"
        Me.LblGroupsDescription.Size = New System.Drawing.Size(60, 52)
        Me.LblGroupsDescription.TabIndex = 6
        Me.LblGroupsDescription.Text = "Description"
        Me.LblGroupsDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtGroupsName
        '
        Me.TxtGroupsName.Location = New System.Drawing.Point(133, 3)
        Me.TxtGroupsName.MaxLength = 32
        Me.TxtGroupsName.Name = "TxtGroupsName"
        Me.TxtGroupsName.Size = New System.Drawing.Size(234, 20)
        Me.TxtGroupsName.TabIndex = 7
        '
        'TxtGroupsDescription
        '
        Me.TxtGroupsDescription.Location = New System.Drawing.Point(133, 31)
        Me.TxtGroupsDescription.MaxLength = 128
        Me.TxtGroupsDescription.Multiline = True
        Me.TxtGroupsDescription.Name = "TxtGroupsDescription"
        Me.TxtGroupsDescription.Size = New System.Drawing.Size(234, 42)
        Me.TxtGroupsDescription.TabIndex = 9
        '
        'PnlGroupsUsers
        '
        Me.PnlGroupsUsers.Controls.Add(Me.LswGroupsUsers)
        Me.PnlGroupsUsers.Controls.Add(Me.ToolStrip4)
        Me.PnlGroupsUsers.Location = New System.Drawing.Point(271, 150)
        Me.PnlGroupsUsers.Name = "PnlGroupsUsers"
        Me.PnlGroupsUsers.Size = New System.Drawing.Size(370, 194)
        Me.PnlGroupsUsers.TabIndex = 10
        '
        'LswGroupsUsers
        '
        Me.LswGroupsUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.LswGroupsUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LswGroupsUsers.FullRowSelect = True
        Me.LswGroupsUsers.GridLines = True
        Me.LswGroupsUsers.HideSelection = False
        Me.LswGroupsUsers.Location = New System.Drawing.Point(0, 25)
        Me.LswGroupsUsers.MultiSelect = False
        Me.LswGroupsUsers.Name = "LswGroupsUsers"
        Me.LswGroupsUsers.Size = New System.Drawing.Size(370, 169)
        Me.LswGroupsUsers.TabIndex = 1
        Me.LswGroupsUsers.UseCompatibleStateImageBehavior = False
        Me.LswGroupsUsers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 280
        '
        'ToolStrip4
        '
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsGroupMemebers, Me.ToolStripSeparator4, Me.TlsGroupMembersNew, Me.TlsGroupMembersDelete})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(370, 25)
        Me.ToolStrip4.TabIndex = 0
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'TlsGroupMemebers
        '
        Me.TlsGroupMemebers.Name = "TlsGroupMemebers"
        Me.TlsGroupMemebers.Size = New System.Drawing.Size(93, 22)
        Me.TlsGroupMemebers.Text = "Group Members"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'TlsGroupMembersNew
        '
        Me.TlsGroupMembersNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsGroupMembersNew.Image = CType(resources.GetObject("TlsGroupMembersNew.Image"), System.Drawing.Image)
        Me.TlsGroupMembersNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsGroupMembersNew.Name = "TlsGroupMembersNew"
        Me.TlsGroupMembersNew.Size = New System.Drawing.Size(23, 22)
        Me.TlsGroupMembersNew.Text = "ToolStripButton1"
        '
        'TlsGroupMembersDelete
        '
        Me.TlsGroupMembersDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsGroupMembersDelete.Image = CType(resources.GetObject("TlsGroupMembersDelete.Image"), System.Drawing.Image)
        Me.TlsGroupMembersDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsGroupMembersDelete.Name = "TlsGroupMembersDelete"
        Me.TlsGroupMembersDelete.Size = New System.Drawing.Size(23, 22)
        Me.TlsGroupMembersDelete.Text = "ToolStripButton2"
        '
        'PnlGroups
        '
        Me.PnlGroups.Controls.Add(Me.LswGroups)
        Me.PnlGroups.Controls.Add(Me.TlsGroupsText)
        Me.PnlGroups.Location = New System.Drawing.Point(20, 64)
        Me.PnlGroups.Name = "PnlGroups"
        Me.PnlGroups.Size = New System.Drawing.Size(245, 280)
        Me.PnlGroups.TabIndex = 11
        '
        'LswGroups
        '
        Me.LswGroups.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHGroupsNombre, Me.CHGroupsDescripcion})
        Me.LswGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LswGroups.FullRowSelect = True
        Me.LswGroups.GridLines = True
        Me.LswGroups.HideSelection = False
        Me.LswGroups.Location = New System.Drawing.Point(0, 25)
        Me.LswGroups.MultiSelect = False
        Me.LswGroups.Name = "LswGroups"
        Me.LswGroups.Size = New System.Drawing.Size(245, 255)
        Me.LswGroups.TabIndex = 4
        Me.LswGroups.UseCompatibleStateImageBehavior = False
        Me.LswGroups.View = System.Windows.Forms.View.Details
        '
        'CHGroupsNombre
        '
        Me.CHGroupsNombre.Text = "Name"
        Me.CHGroupsNombre.Width = 80
        '
        'CHGroupsDescripcion
        '
        Me.CHGroupsDescripcion.Text = "Description"
        Me.CHGroupsDescripcion.Width = 160
        '
        'TlsGroupsText
        '
        Me.TlsGroupsText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsGroups, Me.ToolStripSeparator3, Me.TlsGroupsNew, Me.TlsGroupsDelete})
        Me.TlsGroupsText.Location = New System.Drawing.Point(0, 0)
        Me.TlsGroupsText.Name = "TlsGroupsText"
        Me.TlsGroupsText.Size = New System.Drawing.Size(245, 25)
        Me.TlsGroupsText.TabIndex = 0
        Me.TlsGroupsText.Text = "ToolStrip3"
        '
        'TlsGroups
        '
        Me.TlsGroups.Name = "TlsGroups"
        Me.TlsGroups.Size = New System.Drawing.Size(45, 22)
        Me.TlsGroups.Text = "Groups"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'TlsGroupsNew
        '
        Me.TlsGroupsNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsGroupsNew.Image = CType(resources.GetObject("TlsGroupsNew.Image"), System.Drawing.Image)
        Me.TlsGroupsNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsGroupsNew.Name = "TlsGroupsNew"
        Me.TlsGroupsNew.Size = New System.Drawing.Size(23, 22)
        Me.TlsGroupsNew.Text = "ToolStripButton1"
        '
        'TlsGroupsDelete
        '
        Me.TlsGroupsDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsGroupsDelete.Image = CType(resources.GetObject("TlsGroupsDelete.Image"), System.Drawing.Image)
        Me.TlsGroupsDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsGroupsDelete.Name = "TlsGroupsDelete"
        Me.TlsGroupsDelete.Size = New System.Drawing.Size(23, 22)
        Me.TlsGroupsDelete.Text = "ToolStripButton2"
        '
        'TxtGroupNameFilter
        '
        Me.TxtGroupNameFilter.Location = New System.Drawing.Point(20, 38)
        Me.TxtGroupNameFilter.Name = "TxtGroupNameFilter"
        Me.TxtGroupNameFilter.Size = New System.Drawing.Size(245, 20)
        Me.TxtGroupNameFilter.TabIndex = 2
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(96, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(355, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Cree grupos especificos a la aplicacion, adicione usuarios como miembros"
        Me.Label10.Visible = False
        '
        'LbGroupSubtitle
        '
        Me.LbGroupSubtitle.AutoSize = True
        Me.LbGroupSubtitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbGroupSubtitle.Location = New System.Drawing.Point(17, 22)
        Me.LbGroupSubtitle.Name = "LbGroupSubtitle"
        Me.LbGroupSubtitle.Size = New System.Drawing.Size(47, 13)
        Me.LbGroupSubtitle.TabIndex = 15
        Me.LbGroupSubtitle.Text = "Groups"
        '
        'TabPageResources
        '
        Me.TabPageResources.Controls.Add(Me.PnlResourcesGroups)
        Me.TabPageResources.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPageResources.Controls.Add(Me.PnlResources)
        Me.TabPageResources.Controls.Add(Me.TxtResourcesNameFilter)
        Me.TabPageResources.Controls.Add(Me.Label14)
        Me.TabPageResources.Controls.Add(Me.LbResourceSubtitle)
        Me.TabPageResources.Location = New System.Drawing.Point(23, 4)
        Me.TabPageResources.Name = "TabPageResources"
        Me.TabPageResources.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageResources.Size = New System.Drawing.Size(655, 355)
        Me.TabPageResources.TabIndex = 2
        Me.TabPageResources.Text = "Resources"
        Me.TabPageResources.UseVisualStyleBackColor = True
        '
        'PnlResourcesGroups
        '
        Me.PnlResourcesGroups.Controls.Add(Me.LswGroupResources)
        Me.PnlResourcesGroups.Controls.Add(Me.ToolStrip6)
        Me.PnlResourcesGroups.Location = New System.Drawing.Point(271, 151)
        Me.PnlResourcesGroups.Name = "PnlResourcesGroups"
        Me.PnlResourcesGroups.Size = New System.Drawing.Size(370, 194)
        Me.PnlResourcesGroups.TabIndex = 15
        '
        'LswGroupResources
        '
        Me.LswGroupResources.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader27, Me.ColumnHeader28})
        Me.LswGroupResources.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LswGroupResources.FullRowSelect = True
        Me.LswGroupResources.GridLines = True
        Me.LswGroupResources.HideSelection = False
        Me.LswGroupResources.Location = New System.Drawing.Point(0, 25)
        Me.LswGroupResources.MultiSelect = False
        Me.LswGroupResources.Name = "LswGroupResources"
        Me.LswGroupResources.Size = New System.Drawing.Size(370, 169)
        Me.LswGroupResources.TabIndex = 2
        Me.LswGroupResources.UseCompatibleStateImageBehavior = False
        Me.LswGroupResources.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Name"
        Me.ColumnHeader27.Width = 80
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Descrition"
        Me.ColumnHeader28.Width = 280
        '
        'ToolStrip6
        '
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsGroupResources, Me.ToolStripSeparator6, Me.TlsGroupResourcesNew, Me.TlsGroupResourcesDelete})
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(370, 25)
        Me.ToolStrip6.TabIndex = 0
        Me.ToolStrip6.Text = "ToolStrip6"
        '
        'TlsGroupResources
        '
        Me.TlsGroupResources.Name = "TlsGroupResources"
        Me.TlsGroupResources.Size = New System.Drawing.Size(94, 22)
        Me.TlsGroupResources.Text = "Grups Resources"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'TlsGroupResourcesNew
        '
        Me.TlsGroupResourcesNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsGroupResourcesNew.Image = CType(resources.GetObject("TlsGroupResourcesNew.Image"), System.Drawing.Image)
        Me.TlsGroupResourcesNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsGroupResourcesNew.Name = "TlsGroupResourcesNew"
        Me.TlsGroupResourcesNew.Size = New System.Drawing.Size(23, 22)
        Me.TlsGroupResourcesNew.Text = "ToolStripButton1"
        '
        'TlsGroupResourcesDelete
        '
        Me.TlsGroupResourcesDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsGroupResourcesDelete.Image = CType(resources.GetObject("TlsGroupResourcesDelete.Image"), System.Drawing.Image)
        Me.TlsGroupResourcesDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsGroupResourcesDelete.Name = "TlsGroupResourcesDelete"
        Me.TlsGroupResourcesDelete.Size = New System.Drawing.Size(23, 22)
        Me.TlsGroupResourcesDelete.Text = "ToolStripButton2"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 130.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 240.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TxtResourcesName, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.LblResourcesName, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TxtResourcesDescription, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LblResourcesDescription, 0, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(271, 65)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(370, 80)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'TxtResourcesName
        '
        Me.TxtResourcesName.Location = New System.Drawing.Point(133, 3)
        Me.TxtResourcesName.Name = "TxtResourcesName"
        Me.TxtResourcesName.Size = New System.Drawing.Size(234, 20)
        Me.TxtResourcesName.TabIndex = 7
        '
        'LblResourcesName
        '
        Me.LblResourcesName.AutoSize = True
        Me.LblResourcesName.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblResourcesName.Location = New System.Drawing.Point(92, 0)
        Me.LblResourcesName.Name = "LblResourcesName"
        Me.LblResourcesName.Size = New System.Drawing.Size(35, 28)
        Me.LblResourcesName.TabIndex = 13
        Me.LblResourcesName.Text = "Name"
        Me.LblResourcesName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TxtResourcesDescription
        '
        Me.TxtResourcesDescription.Location = New System.Drawing.Point(133, 31)
        Me.TxtResourcesDescription.Multiline = True
        Me.TxtResourcesDescription.Name = "TxtResourcesDescription"
        Me.TxtResourcesDescription.Size = New System.Drawing.Size(234, 42)
        Me.TxtResourcesDescription.TabIndex = 9
        '
        'LblResourcesDescription
        '
        Me.LblResourcesDescription.AutoSize = True
        Me.LblResourcesDescription.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblResourcesDescription.Location = New System.Drawing.Point(67, 28)
        Me.LblResourcesDescription.Name = "LblResourcesDescription"
        Me.LblResourcesDescription.Size = New System.Drawing.Size(60, 52)
        Me.LblResourcesDescription.TabIndex = 16
        Me.LblResourcesDescription.Text = "Description"
        Me.LblResourcesDescription.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PnlResources
        '
        Me.PnlResources.Controls.Add(Me.LswResources)
        Me.PnlResources.Controls.Add(Me.ToolStrip5)
        Me.PnlResources.Location = New System.Drawing.Point(20, 65)
        Me.PnlResources.Name = "PnlResources"
        Me.PnlResources.Size = New System.Drawing.Size(245, 280)
        Me.PnlResources.TabIndex = 12
        '
        'LswResources
        '
        Me.LswResources.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LswResources.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader25, Me.ColumnHeader26})
        Me.LswResources.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LswResources.FullRowSelect = True
        Me.LswResources.GridLines = True
        Me.LswResources.HideSelection = False
        Me.LswResources.Location = New System.Drawing.Point(0, 25)
        Me.LswResources.MultiSelect = False
        Me.LswResources.Name = "LswResources"
        Me.LswResources.Size = New System.Drawing.Size(245, 255)
        Me.LswResources.TabIndex = 4
        Me.LswResources.UseCompatibleStateImageBehavior = False
        Me.LswResources.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "Name"
        Me.ColumnHeader25.Width = 80
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Description"
        Me.ColumnHeader26.Width = 160
        '
        'ToolStrip5
        '
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsResources, Me.ToolStripSeparator5, Me.TlsResourcesNew, Me.TlsResourceDelete})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(245, 25)
        Me.ToolStrip5.TabIndex = 0
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'TlsResources
        '
        Me.TlsResources.Name = "TlsResources"
        Me.TlsResources.Size = New System.Drawing.Size(60, 22)
        Me.TlsResources.Text = "Resources"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'TlsResourcesNew
        '
        Me.TlsResourcesNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsResourcesNew.Image = CType(resources.GetObject("TlsResourcesNew.Image"), System.Drawing.Image)
        Me.TlsResourcesNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsResourcesNew.Name = "TlsResourcesNew"
        Me.TlsResourcesNew.Size = New System.Drawing.Size(23, 22)
        Me.TlsResourcesNew.Text = "ToolStripButton1"
        '
        'TlsResourceDelete
        '
        Me.TlsResourceDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsResourceDelete.Image = CType(resources.GetObject("TlsResourceDelete.Image"), System.Drawing.Image)
        Me.TlsResourceDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsResourceDelete.Name = "TlsResourceDelete"
        Me.TlsResourceDelete.Size = New System.Drawing.Size(23, 22)
        Me.TlsResourceDelete.Text = "ToolStripButton2"
        '
        'TxtResourcesNameFilter
        '
        Me.TxtResourcesNameFilter.Location = New System.Drawing.Point(20, 39)
        Me.TxtResourcesNameFilter.Name = "TxtResourcesNameFilter"
        Me.TxtResourcesNameFilter.Size = New System.Drawing.Size(245, 20)
        Me.TxtResourcesNameFilter.TabIndex = 2
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(90, 23)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(170, 13)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "Cree recursos y adicione a grupos."
        Me.Label14.Visible = False
        '
        'LbResourceSubtitle
        '
        Me.LbResourceSubtitle.AutoSize = True
        Me.LbResourceSubtitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbResourceSubtitle.Location = New System.Drawing.Point(17, 22)
        Me.LbResourceSubtitle.Name = "LbResourceSubtitle"
        Me.LbResourceSubtitle.Size = New System.Drawing.Size(67, 13)
        Me.LbResourceSubtitle.TabIndex = 20
        Me.LbResourceSubtitle.Text = "Resources"
        '
        'TabPageBranches
        '
        Me.TabPageBranches.Controls.Add(Me.Panel2)
        Me.TabPageBranches.Controls.Add(Me.Panel4)
        Me.TabPageBranches.Controls.Add(Me.TxtBranchesNameFilter)
        Me.TabPageBranches.Controls.Add(Me.Label3)
        Me.TabPageBranches.Controls.Add(Me.LbBranchesSubtitle)
        Me.TabPageBranches.Location = New System.Drawing.Point(23, 4)
        Me.TabPageBranches.Name = "TabPageBranches"
        Me.TabPageBranches.Size = New System.Drawing.Size(655, 355)
        Me.TabPageBranches.TabIndex = 3
        Me.TabPageBranches.Text = "Branches"
        Me.TabPageBranches.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LswBranchesUsers)
        Me.Panel2.Controls.Add(Me.ToolStrip3)
        Me.Panel2.Location = New System.Drawing.Point(269, 33)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(370, 306)
        Me.Panel2.TabIndex = 25
        '
        'LswBranchesUsers
        '
        Me.LswBranchesUsers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader29, Me.ColumnHeader30})
        Me.LswBranchesUsers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LswBranchesUsers.FullRowSelect = True
        Me.LswBranchesUsers.GridLines = True
        Me.LswBranchesUsers.HideSelection = False
        Me.LswBranchesUsers.Location = New System.Drawing.Point(0, 25)
        Me.LswBranchesUsers.MultiSelect = False
        Me.LswBranchesUsers.Name = "LswBranchesUsers"
        Me.LswBranchesUsers.Size = New System.Drawing.Size(370, 281)
        Me.LswBranchesUsers.TabIndex = 2
        Me.LswBranchesUsers.UseCompatibleStateImageBehavior = False
        Me.LswBranchesUsers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Name"
        Me.ColumnHeader29.Width = 80
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Descrition"
        Me.ColumnHeader30.Width = 280
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsGroupBranches, Me.ToolStripSeparator7, Me.TlsBranchesMembersNew, Me.TlsBranchesMembersDelete})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(370, 25)
        Me.ToolStrip3.TabIndex = 0
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'TlsGroupBranches
        '
        Me.TlsGroupBranches.Name = "TlsGroupBranches"
        Me.TlsGroupBranches.Size = New System.Drawing.Size(89, 22)
        Me.TlsGroupBranches.Text = "Grups Branches"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'TlsBranchesMembersNew
        '
        Me.TlsBranchesMembersNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsBranchesMembersNew.Image = CType(resources.GetObject("TlsBranchesMembersNew.Image"), System.Drawing.Image)
        Me.TlsBranchesMembersNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsBranchesMembersNew.Name = "TlsBranchesMembersNew"
        Me.TlsBranchesMembersNew.Size = New System.Drawing.Size(23, 22)
        Me.TlsBranchesMembersNew.Text = "ToolStripButton1"
        '
        'TlsBranchesMembersDelete
        '
        Me.TlsBranchesMembersDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TlsBranchesMembersDelete.Image = CType(resources.GetObject("TlsBranchesMembersDelete.Image"), System.Drawing.Image)
        Me.TlsBranchesMembersDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TlsBranchesMembersDelete.Name = "TlsBranchesMembersDelete"
        Me.TlsBranchesMembersDelete.Size = New System.Drawing.Size(23, 22)
        Me.TlsBranchesMembersDelete.Text = "ToolStripButton2"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LswBranches)
        Me.Panel4.Controls.Add(Me.ToolStrip7)
        Me.Panel4.Location = New System.Drawing.Point(18, 59)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(245, 280)
        Me.Panel4.TabIndex = 24
        '
        'LswBranches
        '
        Me.LswBranches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LswBranches.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader31})
        Me.LswBranches.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LswBranches.FullRowSelect = True
        Me.LswBranches.GridLines = True
        Me.LswBranches.HideSelection = False
        Me.LswBranches.Location = New System.Drawing.Point(0, 25)
        Me.LswBranches.MultiSelect = False
        Me.LswBranches.Name = "LswBranches"
        Me.LswBranches.Size = New System.Drawing.Size(245, 255)
        Me.LswBranches.TabIndex = 4
        Me.LswBranches.UseCompatibleStateImageBehavior = False
        Me.LswBranches.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Name"
        Me.ColumnHeader31.Width = 242
        '
        'ToolStrip7
        '
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsBranches, Me.ToolStripSeparator8})
        Me.ToolStrip7.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(245, 25)
        Me.ToolStrip7.TabIndex = 0
        Me.ToolStrip7.Text = "ToolStrip7"
        '
        'TlsBranches
        '
        Me.TlsBranches.Name = "TlsBranches"
        Me.TlsBranches.Size = New System.Drawing.Size(55, 22)
        Me.TlsBranches.Text = "Branches"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'TxtBranchesNameFilter
        '
        Me.TxtBranchesNameFilter.Location = New System.Drawing.Point(18, 33)
        Me.TxtBranchesNameFilter.Name = "TxtBranchesNameFilter"
        Me.TxtBranchesNameFilter.Size = New System.Drawing.Size(245, 20)
        Me.TxtBranchesNameFilter.TabIndex = 23
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(88, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(165, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Adicione permisos por Sucursales"
        Me.Label3.Visible = False
        '
        'LbBranchesSubtitle
        '
        Me.LbBranchesSubtitle.AutoSize = True
        Me.LbBranchesSubtitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LbBranchesSubtitle.Location = New System.Drawing.Point(15, 16)
        Me.LbBranchesSubtitle.Name = "LbBranchesSubtitle"
        Me.LbBranchesSubtitle.Size = New System.Drawing.Size(60, 13)
        Me.LbBranchesSubtitle.TabIndex = 26
        Me.LbBranchesSubtitle.Text = "Branches"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LblTitle)
        Me.Panel3.Controls.Add(Me.BtnClose)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(5, 18)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(682, 31)
        Me.Panel3.TabIndex = 3
        '
        'LblTitle
        '
        Me.LblTitle.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.ForeColor = System.Drawing.Color.Black
        Me.LblTitle.Location = New System.Drawing.Point(0, 0)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(323, 31)
        Me.LblTitle.TabIndex = 4
        Me.LblTitle.Text = "Title"
        Me.LblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnClose
        '
        Me.BtnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnClose.Image = CType(resources.GetObject("BtnClose.Image"), System.Drawing.Image)
        Me.BtnClose.Location = New System.Drawing.Point(600, 0)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(82, 31)
        Me.BtnClose.TabIndex = 11
        Me.BtnClose.Text = "CLOSE"
        Me.BtnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Nombre"
        Me.ColumnHeader5.Width = 80
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Descripcion"
        Me.ColumnHeader6.Width = 160
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Nombre"
        Me.ColumnHeader7.Width = 90
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Descripcion"
        Me.ColumnHeader8.Width = 220
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Nombre"
        Me.ColumnHeader9.Width = 80
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Descripcion"
        Me.ColumnHeader10.Width = 160
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Nombre"
        Me.ColumnHeader11.Width = 80
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Descripcion"
        Me.ColumnHeader12.Width = 160
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Nombre"
        Me.ColumnHeader13.Width = 80
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Descripcion"
        Me.ColumnHeader14.Width = 160
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Nombre"
        Me.ColumnHeader15.Width = 80
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Descripcion"
        Me.ColumnHeader16.Width = 160
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Nombre"
        Me.ColumnHeader17.Width = 80
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Descripcion"
        Me.ColumnHeader18.Width = 160
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Nombre"
        Me.ColumnHeader19.Width = 80
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Descripcion"
        Me.ColumnHeader20.Width = 160
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Nombre"
        Me.ColumnHeader21.Width = 80
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Descripcion"
        Me.ColumnHeader22.Width = 160
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Nombre"
        Me.ColumnHeader23.Width = 80
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Descripcion"
        Me.ColumnHeader24.Width = 160
        '
        'SecurityFormAdvanced
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(708, 433)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SecurityFormAdvanced"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Secure"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabMain.ResumeLayout(False)
        Me.TabPageUsers.ResumeLayout(False)
        Me.TabPageUsers.PerformLayout()
        Me.PnlUsersGroups.ResumeLayout(False)
        Me.PnlUsersGroups.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PnlUsers.ResumeLayout(False)
        Me.PnlUsers.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabPageGroups.ResumeLayout(False)
        Me.TabPageGroups.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.PnlGroupsUsers.ResumeLayout(False)
        Me.PnlGroupsUsers.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.PnlGroups.ResumeLayout(False)
        Me.PnlGroups.PerformLayout()
        Me.TlsGroupsText.ResumeLayout(False)
        Me.TlsGroupsText.PerformLayout()
        Me.TabPageResources.ResumeLayout(False)
        Me.TabPageResources.PerformLayout()
        Me.PnlResourcesGroups.ResumeLayout(False)
        Me.PnlResourcesGroups.PerformLayout()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.PnlResources.ResumeLayout(False)
        Me.PnlResources.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.TabPageBranches.ResumeLayout(False)
        Me.TabPageBranches.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
