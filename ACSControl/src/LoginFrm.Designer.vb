<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoginFrm
    Inherits MetroFramework.Forms.MetroForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoginFrm))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.BuscarActualizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LblVersion = New System.Windows.Forms.Label()
        Me.TxtId = New System.Windows.Forms.TextBox()
        Me.BtnExit = New System.Windows.Forms.Button()
        Me.BtnLogin = New System.Windows.Forms.Button()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.UsernameTextBox = New System.Windows.Forms.TextBox()
        Me.LblPassword = New System.Windows.Forms.Label()
        Me.LblUsername = New System.Windows.Forms.Label()
        Me.CmbCities = New System.Windows.Forms.ComboBox()
        Me.LblCitites = New System.Windows.Forms.Label()
        Me.CmbBranches = New System.Windows.Forms.ComboBox()
        Me.LblBranches = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 223)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(41, 25)
        Me.ToolStrip1.TabIndex = 53
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolStrip1.Visible = False
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BuscarActualizacionesToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(29, 22)
        Me.ToolStripDropDownButton1.Text = "ToolStripDropDownButton1"
        '
        'BuscarActualizacionesToolStripMenuItem
        '
        Me.BuscarActualizacionesToolStripMenuItem.Name = "BuscarActualizacionesToolStripMenuItem"
        Me.BuscarActualizacionesToolStripMenuItem.Size = New System.Drawing.Size(194, 22)
        Me.BuscarActualizacionesToolStripMenuItem.Text = "Buscar Actualizaciones"
        '
        'LblVersion
        '
        Me.LblVersion.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LblVersion.BackColor = System.Drawing.Color.Transparent
        Me.LblVersion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVersion.ForeColor = System.Drawing.Color.LightSlateGray
        Me.LblVersion.Location = New System.Drawing.Point(129, 241)
        Me.LblVersion.Name = "LblVersion"
        Me.LblVersion.Size = New System.Drawing.Size(264, 15)
        Me.LblVersion.TabIndex = 62
        Me.LblVersion.Text = "Versión {0}.{1:00}"
        Me.LblVersion.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'TxtId
        '
        Me.TxtId.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TxtId.ForeColor = System.Drawing.Color.DarkKhaki
        Me.TxtId.Location = New System.Drawing.Point(0, 257)
        Me.TxtId.Name = "TxtId"
        Me.TxtId.Size = New System.Drawing.Size(403, 13)
        Me.TxtId.TabIndex = 61
        Me.TxtId.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'BtnExit
        '
        Me.BtnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnExit.Location = New System.Drawing.Point(299, 189)
        Me.BtnExit.Name = "BtnExit"
        Me.BtnExit.Size = New System.Drawing.Size(94, 23)
        Me.BtnExit.TabIndex = 58
        Me.BtnExit.Text = "EXIT"
        '
        'BtnLogin
        '
        Me.BtnLogin.Location = New System.Drawing.Point(200, 189)
        Me.BtnLogin.Name = "BtnLogin"
        Me.BtnLogin.Size = New System.Drawing.Size(93, 23)
        Me.BtnLogin.TabIndex = 57
        Me.BtnLogin.Text = "LOGIN"
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Location = New System.Drawing.Point(198, 102)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(195, 20)
        Me.PasswordTextBox.TabIndex = 54
        '
        'UsernameTextBox
        '
        Me.UsernameTextBox.Location = New System.Drawing.Point(198, 76)
        Me.UsernameTextBox.Name = "UsernameTextBox"
        Me.UsernameTextBox.Size = New System.Drawing.Size(195, 20)
        Me.UsernameTextBox.TabIndex = 52
        '
        'LblPassword
        '
        Me.LblPassword.Location = New System.Drawing.Point(75, 105)
        Me.LblPassword.Name = "LblPassword"
        Me.LblPassword.Size = New System.Drawing.Size(117, 17)
        Me.LblPassword.TabIndex = 60
        Me.LblPassword.Text = "PASSWORD"
        Me.LblPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblUsername
        '
        Me.LblUsername.Location = New System.Drawing.Point(72, 79)
        Me.LblUsername.Name = "LblUsername"
        Me.LblUsername.Size = New System.Drawing.Size(119, 17)
        Me.LblUsername.TabIndex = 59
        Me.LblUsername.Text = "USER"
        Me.LblUsername.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbCities
        '
        Me.CmbCities.FormattingEnabled = True
        Me.CmbCities.Location = New System.Drawing.Point(198, 128)
        Me.CmbCities.Name = "CmbCities"
        Me.CmbCities.Size = New System.Drawing.Size(195, 21)
        Me.CmbCities.TabIndex = 55
        '
        'LblCitites
        '
        Me.LblCitites.Location = New System.Drawing.Point(75, 128)
        Me.LblCitites.Name = "LblCitites"
        Me.LblCitites.Size = New System.Drawing.Size(117, 17)
        Me.LblCitites.TabIndex = 64
        Me.LblCitites.Text = "CITITES"
        Me.LblCitites.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbBranches
        '
        Me.CmbBranches.FormattingEnabled = True
        Me.CmbBranches.Location = New System.Drawing.Point(198, 155)
        Me.CmbBranches.Name = "CmbBranches"
        Me.CmbBranches.Size = New System.Drawing.Size(195, 21)
        Me.CmbBranches.TabIndex = 56
        '
        'LblBranches
        '
        Me.LblBranches.Location = New System.Drawing.Point(75, 155)
        Me.LblBranches.Name = "LblBranches"
        Me.LblBranches.Size = New System.Drawing.Size(117, 17)
        Me.LblBranches.TabIndex = 63
        Me.LblBranches.Text = "BRANCHES"
        Me.LblBranches.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(22, 70)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(110, 125)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 65
        Me.PictureBox1.TabStop = False
        '
        'LoginFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(403, 275)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LblVersion)
        Me.Controls.Add(Me.TxtId)
        Me.Controls.Add(Me.BtnExit)
        Me.Controls.Add(Me.BtnLogin)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(Me.UsernameTextBox)
        Me.Controls.Add(Me.LblPassword)
        Me.Controls.Add(Me.LblUsername)
        Me.Controls.Add(Me.CmbCities)
        Me.Controls.Add(Me.LblCitites)
        Me.Controls.Add(Me.CmbBranches)
        Me.Controls.Add(Me.LblBranches)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoginFrm"
        Me.Padding = New System.Windows.Forms.Padding(0, 60, 0, 8)
        Me.ShadowType = MetroFramework.Forms.MetroFormShadowType.AeroShadow
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AppName"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BuscarActualizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblVersion As System.Windows.Forms.Label
    Friend WithEvents TxtId As System.Windows.Forms.TextBox
    Friend WithEvents BtnExit As System.Windows.Forms.Button
    Friend WithEvents BtnLogin As System.Windows.Forms.Button
    Friend WithEvents PasswordTextBox As System.Windows.Forms.TextBox
    Friend WithEvents UsernameTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LblPassword As System.Windows.Forms.Label
    Friend WithEvents LblUsername As System.Windows.Forms.Label
    Friend WithEvents CmbCities As System.Windows.Forms.ComboBox
    Friend WithEvents LblCitites As System.Windows.Forms.Label
    Friend WithEvents CmbBranches As System.Windows.Forms.ComboBox
    Friend WithEvents LblBranches As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
