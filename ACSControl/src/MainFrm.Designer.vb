Imports MetroFramework.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainFrm
    Inherits MetroForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainFrm))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.PanelInfo = New System.Windows.Forms.Panel()
        Me.LblBranch = New System.Windows.Forms.Label()
        Me.LblUserName = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.PanelInfo.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.AutoSize = False
        Me.MenuStrip.BackColor = System.Drawing.Color.White
        Me.MenuStrip.Location = New System.Drawing.Point(20, 60)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(904, 32)
        Me.MenuStrip.TabIndex = 9
        Me.MenuStrip.Text = "MenuStrip"
        '
        'PanelInfo
        '
        Me.PanelInfo.BackColor = System.Drawing.SystemColors.Control
        Me.PanelInfo.Controls.Add(Me.LblBranch)
        Me.PanelInfo.Controls.Add(Me.LblUserName)
        Me.PanelInfo.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelInfo.Location = New System.Drawing.Point(20, 509)
        Me.PanelInfo.Name = "PanelInfo"
        Me.PanelInfo.Padding = New System.Windows.Forms.Padding(8)
        Me.PanelInfo.Size = New System.Drawing.Size(904, 32)
        Me.PanelInfo.TabIndex = 11
        '
        'LblBranch
        '
        Me.LblBranch.AutoSize = True
        Me.LblBranch.BackColor = System.Drawing.SystemColors.Control
        Me.LblBranch.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblBranch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblBranch.ForeColor = System.Drawing.Color.Navy
        Me.LblBranch.Location = New System.Drawing.Point(8, 8)
        Me.LblBranch.Name = "LblBranch"
        Me.LblBranch.Size = New System.Drawing.Size(56, 16)
        Me.LblBranch.TabIndex = 18
        Me.LblBranch.Text = "Branch"
        '
        'LblUserName
        '
        Me.LblUserName.AutoSize = True
        Me.LblUserName.BackColor = System.Drawing.SystemColors.Control
        Me.LblUserName.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblUserName.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblUserName.ForeColor = System.Drawing.Color.Navy
        Me.LblUserName.Location = New System.Drawing.Point(814, 8)
        Me.LblUserName.Name = "LblUserName"
        Me.LblUserName.Size = New System.Drawing.Size(82, 16)
        Me.LblUserName.TabIndex = 17
        Me.LblUserName.Text = "UserName"
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(20, 92)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 417)
        Me.Splitter1.TabIndex = 15
        Me.Splitter1.TabStop = False
        '
        'MainFrm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 561)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelInfo)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = CType(resourceManager.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MainFrm"
        Me.Text = "AppName"
        Me.TransparencyKey = System.Drawing.Color.Empty
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PanelInfo.ResumeLayout(False)
        Me.PanelInfo.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents PanelInfo As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents LblUserName As System.Windows.Forms.Label
    Friend WithEvents LblBranch As Label
End Class
