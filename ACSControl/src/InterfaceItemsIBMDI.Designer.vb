<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class InterfaceItemsIBMDI
    Inherits System.Windows.Forms.Form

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

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.PnlStep = New System.Windows.Forms.Panel()
        Me.GrpArchivo = New System.Windows.Forms.GroupBox()
        Me.LblArchivo = New System.Windows.Forms.Label()
        Me.TxtArchivo = New System.Windows.Forms.TextBox()
        Me.BtnArchivo = New System.Windows.Forms.Button()
        Me.LblHoja = New System.Windows.Forms.Label()
        Me.TxtHoja = New System.Windows.Forms.TextBox()
        Me.PnlBotones = New System.Windows.Forms.Panel()
        Me.BtnBack = New System.Windows.Forms.Button()
        Me.BtnNext = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GrpArchivo.SuspendLayout()
        Me.PnlBotones.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlStep
        '
        Me.PnlStep.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlStep.Name = "PnlStep"
        Me.PnlStep.TabIndex = 1
        '
        'GrpArchivo
        '
        Me.GrpArchivo.Controls.Add(Me.LblArchivo)
        Me.GrpArchivo.Controls.Add(Me.TxtArchivo)
        Me.GrpArchivo.Controls.Add(Me.BtnArchivo)
        Me.GrpArchivo.Controls.Add(Me.LblHoja)
        Me.GrpArchivo.Controls.Add(Me.TxtHoja)
        Me.GrpArchivo.Dock = System.Windows.Forms.DockStyle.Top
        Me.GrpArchivo.Name = "GrpArchivo"
        Me.GrpArchivo.Size = New System.Drawing.Size(900, 52)
        Me.GrpArchivo.TabIndex = 0
        Me.GrpArchivo.TabStop = False
        Me.GrpArchivo.Text = "Archivo a cargar"
        '
        'LblArchivo
        '
        Me.LblArchivo.AutoSize = True
        Me.LblArchivo.Location = New System.Drawing.Point(10, 23)
        Me.LblArchivo.Name = "LblArchivo"
        Me.LblArchivo.Text = "Archivo:"
        '
        'TxtArchivo
        '
        Me.TxtArchivo.Location = New System.Drawing.Point(70, 20)
        Me.TxtArchivo.Name = "TxtArchivo"
        Me.TxtArchivo.Size = New System.Drawing.Size(480, 20)
        Me.TxtArchivo.TabIndex = 0
        '
        'BtnArchivo
        '
        Me.BtnArchivo.Location = New System.Drawing.Point(555, 18)
        Me.BtnArchivo.Name = "BtnArchivo"
        Me.BtnArchivo.Size = New System.Drawing.Size(85, 24)
        Me.BtnArchivo.TabIndex = 1
        Me.BtnArchivo.Text = "Examinar..."
        Me.BtnArchivo.UseVisualStyleBackColor = True
        '
        'LblHoja
        '
        Me.LblHoja.AutoSize = True
        Me.LblHoja.Location = New System.Drawing.Point(660, 23)
        Me.LblHoja.Name = "LblHoja"
        Me.LblHoja.Text = "Hoja:"
        '
        'TxtHoja
        '
        Me.TxtHoja.Location = New System.Drawing.Point(700, 20)
        Me.TxtHoja.Name = "TxtHoja"
        Me.TxtHoja.Size = New System.Drawing.Size(120, 20)
        Me.TxtHoja.TabIndex = 2
        Me.TxtHoja.Text = "Hoja1$"
        '
        'PnlBotones
        '
        Me.PnlBotones.Controls.Add(Me.BtnBack)
        Me.PnlBotones.Controls.Add(Me.BtnNext)
        Me.PnlBotones.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PnlBotones.Name = "PnlBotones"
        Me.PnlBotones.Size = New System.Drawing.Size(900, 44)
        Me.PnlBotones.TabIndex = 2
        '
        'BtnBack
        '
        Me.BtnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnBack.Enabled = False
        Me.BtnBack.Location = New System.Drawing.Point(690, 8)
        Me.BtnBack.Name = "BtnBack"
        Me.BtnBack.Size = New System.Drawing.Size(95, 28)
        Me.BtnBack.TabIndex = 0
        Me.BtnBack.Text = "< Atras"
        Me.BtnBack.UseVisualStyleBackColor = True
        '
        'BtnNext
        '
        Me.BtnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnNext.Location = New System.Drawing.Point(795, 8)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(95, 28)
        Me.BtnNext.TabIndex = 1
        Me.BtnNext.Text = "Siguiente >"
        Me.BtnNext.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "Excel (*.xls;*.xlsx)|*.xls;*.xlsx"
        '
        'InterfaceItemsIBMDI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.PnlStep)
        Me.Controls.Add(Me.GrpArchivo)
        Me.Controls.Add(Me.PnlBotones)
        Me.Name = "InterfaceItemsIBMDI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Interfaz Terceros/Empleado"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.GrpArchivo.ResumeLayout(False)
        Me.GrpArchivo.PerformLayout()
        Me.PnlBotones.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PnlStep As System.Windows.Forms.Panel
    Friend WithEvents GrpArchivo As System.Windows.Forms.GroupBox
    Friend WithEvents LblArchivo As System.Windows.Forms.Label
    Friend WithEvents TxtArchivo As System.Windows.Forms.TextBox
    Friend WithEvents BtnArchivo As System.Windows.Forms.Button
    Friend WithEvents LblHoja As System.Windows.Forms.Label
    Friend WithEvents TxtHoja As System.Windows.Forms.TextBox
    Friend WithEvents PnlBotones As System.Windows.Forms.Panel
    Friend WithEvents BtnBack As System.Windows.Forms.Button
    Friend WithEvents BtnNext As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
