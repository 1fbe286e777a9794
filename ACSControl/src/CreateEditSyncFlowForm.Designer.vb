<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateEditSyncFlowForm
    Inherits System.Windows.Forms.Form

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
        Me.LblName = New System.Windows.Forms.Label()
        Me.LblUID = New System.Windows.Forms.Label()
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.TxtHost = New System.Windows.Forms.TextBox()
        Me.LblHost = New System.Windows.Forms.Label()
        Me.LblServiceName = New System.Windows.Forms.Label()
        Me.TxtServiceName = New System.Windows.Forms.TextBox()
        Me.TxtPort = New System.Windows.Forms.TextBox()
        Me.LblPort = New System.Windows.Forms.Label()
        Me.ChkEnabled = New System.Windows.Forms.CheckBox()
        Me.LblEnabled = New System.Windows.Forms.Label()
        Me.GrpInformacion = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TxtUID = New System.Windows.Forms.TextBox()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GrpInformacion.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblName
        '
        Me.LblName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblName.Location = New System.Drawing.Point(3, 0)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(134, 25)
        Me.LblName.TabIndex = 20
        Me.LblName.Text = "Nombre:"
        Me.LblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblUID
        '
        Me.LblUID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblUID.Location = New System.Drawing.Point(323, 0)
        Me.LblUID.Name = "LblUID"
        Me.LblUID.Size = New System.Drawing.Size(134, 25)
        Me.LblUID.TabIndex = 18
        Me.LblUID.Text = "UID"
        Me.LblUID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtName
        '
        Me.TxtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtName.Location = New System.Drawing.Point(143, 3)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(174, 20)
        Me.TxtName.TabIndex = 0
        '
        'TxtHost
        '
        Me.TxtHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtHost.Location = New System.Drawing.Point(143, 28)
        Me.TxtHost.Name = "TxtHost"
        Me.TxtHost.Size = New System.Drawing.Size(174, 20)
        Me.TxtHost.TabIndex = 2
        '
        'LblHost
        '
        Me.LblHost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblHost.Location = New System.Drawing.Point(3, 25)
        Me.LblHost.Name = "LblHost"
        Me.LblHost.Size = New System.Drawing.Size(134, 25)
        Me.LblHost.TabIndex = 25
        Me.LblHost.Text = "Host"
        Me.LblHost.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblServiceName
        '
        Me.LblServiceName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblServiceName.Location = New System.Drawing.Point(3, 50)
        Me.LblServiceName.Name = "LblServiceName"
        Me.LblServiceName.Size = New System.Drawing.Size(134, 25)
        Me.LblServiceName.TabIndex = 26
        Me.LblServiceName.Text = "ServiceName"
        Me.LblServiceName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtServiceName
        '
        Me.TxtServiceName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtServiceName.Location = New System.Drawing.Point(143, 53)
        Me.TxtServiceName.Name = "TxtServiceName"
        Me.TxtServiceName.Size = New System.Drawing.Size(174, 20)
        Me.TxtServiceName.TabIndex = 4
        '
        'TxtPort
        '
        Me.TxtPort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtPort.Location = New System.Drawing.Point(463, 28)
        Me.TxtPort.Name = "TxtPort"
        Me.TxtPort.Size = New System.Drawing.Size(174, 20)
        Me.TxtPort.TabIndex = 5
        '
        'LblPort
        '
        Me.LblPort.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPort.Location = New System.Drawing.Point(323, 25)
        Me.LblPort.Name = "LblPort"
        Me.LblPort.Size = New System.Drawing.Size(134, 25)
        Me.LblPort.TabIndex = 28
        Me.LblPort.Text = "Port"
        Me.LblPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkEnabled
        '
        Me.ChkEnabled.AutoSize = True
        Me.ChkEnabled.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkEnabled.Location = New System.Drawing.Point(463, 53)
        Me.ChkEnabled.Name = "ChkEnabled"
        Me.ChkEnabled.Size = New System.Drawing.Size(174, 19)
        Me.ChkEnabled.TabIndex = 7
        Me.ChkEnabled.UseVisualStyleBackColor = True
        '
        'LblEnabled
        '
        Me.LblEnabled.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblEnabled.Location = New System.Drawing.Point(323, 50)
        Me.LblEnabled.Name = "LblEnabled"
        Me.LblEnabled.Size = New System.Drawing.Size(134, 25)
        Me.LblEnabled.TabIndex = 29
        Me.LblEnabled.Text = "Enabled"
        Me.LblEnabled.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpInformacion
        '
        Me.GrpInformacion.Controls.Add(Me.TableLayoutPanel1)
        Me.GrpInformacion.Location = New System.Drawing.Point(11, 37)
        Me.GrpInformacion.Name = "GrpInformacion"
        Me.GrpInformacion.Size = New System.Drawing.Size(686, 123)
        Me.GrpInformacion.TabIndex = 20
        Me.GrpInformacion.TabStop = False
        Me.GrpInformacion.Text = "GroupBox1"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblName, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblUID, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtHost, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblHost, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblServiceName, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtServiceName, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtPort, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblPort, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ChkEnabled, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblEnabled, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtUID, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 19)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(662, 92)
        Me.TableLayoutPanel1.TabIndex = 46
        '
        'TxtUID
        '
        Me.TxtUID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtUID.Location = New System.Drawing.Point(463, 3)
        Me.TxtUID.Name = "TxtUID"
        Me.TxtUID.Size = New System.Drawing.Size(174, 20)
        Me.TxtUID.TabIndex = 30
        '
        'BtnSave
        '
        Me.BtnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnSave.Location = New System.Drawing.Point(636, 0)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(63, 35)
        Me.BtnSave.TabIndex = 0
        Me.BtnSave.Text = "Guardar"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnClose.Location = New System.Drawing.Point(699, 0)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(59, 35)
        Me.BtnClose.TabIndex = 1
        Me.BtnClose.Text = "Cerrar"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'LblTitle
        '
        Me.LblTitle.AutoSize = True
        Me.LblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.Location = New System.Drawing.Point(7, 3)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(43, 20)
        Me.LblTitle.TabIndex = 2
        Me.LblTitle.Text = "Title"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BtnSave)
        Me.Panel2.Controls.Add(Me.BtnClose)
        Me.Panel2.Controls.Add(Me.LblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(758, 35)
        Me.Panel2.TabIndex = 21
        '
        'CreateEditSyncFlowForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(758, 175)
        Me.Controls.Add(Me.GrpInformacion)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "CreateEditSyncFlowForm"
        Me.Text = "CreateEditSyncFlowForm"
        Me.GrpInformacion.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblName As System.Windows.Forms.Label
    Friend WithEvents LblUID As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents TxtHost As System.Windows.Forms.TextBox
    Friend WithEvents LblHost As System.Windows.Forms.Label
    Friend WithEvents LblServiceName As System.Windows.Forms.Label
    Friend WithEvents TxtServiceName As System.Windows.Forms.TextBox
    Friend WithEvents TxtPort As System.Windows.Forms.TextBox
    Friend WithEvents LblPort As System.Windows.Forms.Label
    Friend WithEvents ChkEnabled As System.Windows.Forms.CheckBox
    Friend WithEvents LblEnabled As System.Windows.Forms.Label
    Friend WithEvents GrpInformacion As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TxtUID As TextBox
End Class
