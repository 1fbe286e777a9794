<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateEditVehicleRecordsForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GrpEmployee = New System.Windows.Forms.GroupBox()
        Me.LblMsgEnabledx = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblMsgEnabled = New System.Windows.Forms.Label()
        Me.LblPerson = New System.Windows.Forms.Label()
        Me.TxtPersonUid = New System.Windows.Forms.TextBox()
        Me.LblPersonName = New System.Windows.Forms.Label()
        Me.BtnEmployee = New System.Windows.Forms.Button()
        Me.GrpInformacion = New System.Windows.Forms.GroupBox()
        Me.RbtnVertical = New System.Windows.Forms.RadioButton()
        Me.RbtnHorizontal = New System.Windows.Forms.RadioButton()
        Me.TxtNotes = New System.Windows.Forms.TextBox()
        Me.LblNotes = New System.Windows.Forms.Label()
        Me.LblVehicleType = New System.Windows.Forms.Label()
        Me.TxtVehicle = New System.Windows.Forms.TextBox()
        Me.LblCarrier = New System.Windows.Forms.Label()
        Me.LblCities = New System.Windows.Forms.Label()
        Me.BtnVehicle = New System.Windows.Forms.Button()
        Me.CmbVehicleRecordType = New System.Windows.Forms.ComboBox()
        Me.LblCustomer = New System.Windows.Forms.Label()
        Me.ChkPrint = New System.Windows.Forms.CheckBox()
        Me.CmbCustomer = New System.Windows.Forms.ComboBox()
        Me.LblVehicle = New System.Windows.Forms.Label()
        Me.CmbCarrier = New System.Windows.Forms.ComboBox()
        Me.LblPrint = New System.Windows.Forms.Label()
        Me.CmbCities = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.GrpEmployee.SuspendLayout
        Me.TableLayoutPanel2.SuspendLayout
        Me.GrpInformacion.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.SuspendLayout
        '
        'GrpEmployee
        '
        Me.GrpEmployee.Controls.Add(Me.LblMsgEnabledx)
        Me.GrpEmployee.Controls.Add(Me.TableLayoutPanel2)
        Me.GrpEmployee.Location = New System.Drawing.Point(11, 41)
        Me.GrpEmployee.Name = "GrpEmployee"
        Me.GrpEmployee.Size = New System.Drawing.Size(669, 66)
        Me.GrpEmployee.TabIndex = 24
        Me.GrpEmployee.TabStop = false
        Me.GrpEmployee.Text = "GroupBox1"
        '
        'LblMsgEnabledx
        '
        Me.LblMsgEnabledx.AutoSize = true
        Me.LblMsgEnabledx.ForeColor = System.Drawing.Color.Red
        Me.LblMsgEnabledx.Location = New System.Drawing.Point(330, 45)
        Me.LblMsgEnabledx.Name = "LblMsgEnabledx"
        Me.LblMsgEnabledx.Size = New System.Drawing.Size(101, 13)
        Me.LblMsgEnabledx.TabIndex = 48
        Me.LblMsgEnabledx.Text = "Usuario BLoqueado"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82!))
        Me.TableLayoutPanel2.Controls.Add(Me.LblMsgEnabled, 0, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.LblPerson, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtPersonUid, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.LblPersonName, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.BtnEmployee, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(7, 19)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(652, 27)
        Me.TableLayoutPanel2.TabIndex = 46
        '
        'LblMsgEnabled
        '
        Me.LblMsgEnabled.AutoSize = true
        Me.LblMsgEnabled.ForeColor = System.Drawing.Color.Red
        Me.LblMsgEnabled.Location = New System.Drawing.Point(3, 150)
        Me.LblMsgEnabled.Name = "LblMsgEnabled"
        Me.LblMsgEnabled.Size = New System.Drawing.Size(101, 13)
        Me.LblMsgEnabled.TabIndex = 48
        Me.LblMsgEnabled.Text = "Usuario BLoqueado"
        '
        'LblPerson
        '
        Me.LblPerson.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPerson.Location = New System.Drawing.Point(3, 0)
        Me.LblPerson.Name = "LblPerson"
        Me.LblPerson.Size = New System.Drawing.Size(134, 25)
        Me.LblPerson.TabIndex = 20
        Me.LblPerson.Text = "Identificación"
        Me.LblPerson.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtPersonUid
        '
        Me.TxtPersonUid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtPersonUid.Location = New System.Drawing.Point(143, 3)
        Me.TxtPersonUid.Name = "TxtPersonUid"
        Me.TxtPersonUid.Size = New System.Drawing.Size(174, 20)
        Me.TxtPersonUid.TabIndex = 0
        '
        'LblPersonName
        '
        Me.LblPersonName.AutoSize = true
        Me.LblPersonName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblPersonName.Location = New System.Drawing.Point(393, 0)
        Me.LblPersonName.Name = "LblPersonName"
        Me.LblPersonName.Size = New System.Drawing.Size(244, 25)
        Me.LblPersonName.TabIndex = 21
        Me.LblPersonName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnEmployee
        '
        Me.BtnEmployee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnEmployee.Location = New System.Drawing.Point(323, 3)
        Me.BtnEmployee.Name = "BtnEmployee"
        Me.BtnEmployee.Size = New System.Drawing.Size(64, 19)
        Me.BtnEmployee.TabIndex = 1
        Me.BtnEmployee.Text = "Buscar"
        Me.BtnEmployee.UseVisualStyleBackColor = true
        '
        'GrpInformacion
        '
        Me.GrpInformacion.Controls.Add(Me.RbtnVertical)
        Me.GrpInformacion.Controls.Add(Me.RbtnHorizontal)
        Me.GrpInformacion.Controls.Add(Me.TxtNotes)
        Me.GrpInformacion.Controls.Add(Me.LblNotes)
        Me.GrpInformacion.Controls.Add(Me.LblVehicleType)
        Me.GrpInformacion.Controls.Add(Me.TxtVehicle)
        Me.GrpInformacion.Controls.Add(Me.LblCarrier)
        Me.GrpInformacion.Controls.Add(Me.LblCities)
        Me.GrpInformacion.Controls.Add(Me.BtnVehicle)
        Me.GrpInformacion.Controls.Add(Me.CmbVehicleRecordType)
        Me.GrpInformacion.Controls.Add(Me.LblCustomer)
        Me.GrpInformacion.Controls.Add(Me.ChkPrint)
        Me.GrpInformacion.Controls.Add(Me.CmbCustomer)
        Me.GrpInformacion.Controls.Add(Me.LblVehicle)
        Me.GrpInformacion.Controls.Add(Me.CmbCarrier)
        Me.GrpInformacion.Controls.Add(Me.LblPrint)
        Me.GrpInformacion.Controls.Add(Me.CmbCities)
        Me.GrpInformacion.Location = New System.Drawing.Point(11, 115)
        Me.GrpInformacion.Name = "GrpInformacion"
        Me.GrpInformacion.Size = New System.Drawing.Size(669, 177)
        Me.GrpInformacion.TabIndex = 25
        Me.GrpInformacion.TabStop = false
        Me.GrpInformacion.Text = "GroupBox1"
        '
        'RbtnVertical
        '
        Me.RbtnVertical.AutoSize = true
        Me.RbtnVertical.Location = New System.Drawing.Point(584, 83)
        Me.RbtnVertical.Name = "RbtnVertical"
        Me.RbtnVertical.Size = New System.Drawing.Size(60, 17)
        Me.RbtnVertical.TabIndex = 37
        Me.RbtnVertical.TabStop = true
        Me.RbtnVertical.Text = "Vertical"
        Me.RbtnVertical.UseVisualStyleBackColor = true
        '
        'RbtnHorizontal
        '
        Me.RbtnHorizontal.AutoSize = true
        Me.RbtnHorizontal.Location = New System.Drawing.Point(506, 82)
        Me.RbtnHorizontal.Name = "RbtnHorizontal"
        Me.RbtnHorizontal.Size = New System.Drawing.Size(72, 17)
        Me.RbtnHorizontal.TabIndex = 36
        Me.RbtnHorizontal.TabStop = true
        Me.RbtnHorizontal.Text = "Horizontal"
        Me.RbtnHorizontal.UseVisualStyleBackColor = true
        '
        'TxtNotes
        '
        Me.TxtNotes.Location = New System.Drawing.Point(150, 114)
        Me.TxtNotes.Multiline = true
        Me.TxtNotes.Name = "TxtNotes"
        Me.TxtNotes.Size = New System.Drawing.Size(494, 46)
        Me.TxtNotes.TabIndex = 35
        '
        'LblNotes
        '
        Me.LblNotes.Location = New System.Drawing.Point(10, 114)
        Me.LblNotes.Name = "LblNotes"
        Me.LblNotes.Size = New System.Drawing.Size(134, 29)
        Me.LblNotes.TabIndex = 34
        Me.LblNotes.Text = "Notas"
        Me.LblNotes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblVehicleType
        '
        Me.LblVehicleType.Location = New System.Drawing.Point(10, 27)
        Me.LblVehicleType.Name = "LblVehicleType"
        Me.LblVehicleType.Size = New System.Drawing.Size(134, 25)
        Me.LblVehicleType.TabIndex = 20
        Me.LblVehicleType.Text = "Tipo (E/S)"
        Me.LblVehicleType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtVehicle
        '
        Me.TxtVehicle.Location = New System.Drawing.Point(150, 82)
        Me.TxtVehicle.Name = "TxtVehicle"
        Me.TxtVehicle.Size = New System.Drawing.Size(94, 20)
        Me.TxtVehicle.TabIndex = 4
        '
        'LblCarrier
        '
        Me.LblCarrier.Location = New System.Drawing.Point(10, 52)
        Me.LblCarrier.Name = "LblCarrier"
        Me.LblCarrier.Size = New System.Drawing.Size(134, 25)
        Me.LblCarrier.TabIndex = 25
        Me.LblCarrier.Text = "Transportador"
        Me.LblCarrier.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCities
        '
        Me.LblCities.Location = New System.Drawing.Point(330, 52)
        Me.LblCities.Name = "LblCities"
        Me.LblCities.Size = New System.Drawing.Size(134, 25)
        Me.LblCities.TabIndex = 28
        Me.LblCities.Text = "Ciudad"
        Me.LblCities.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnVehicle
        '
        Me.BtnVehicle.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnVehicle.Location = New System.Drawing.Point(260, 82)
        Me.BtnVehicle.Name = "BtnVehicle"
        Me.BtnVehicle.Size = New System.Drawing.Size(64, 23)
        Me.BtnVehicle.TabIndex = 10
        Me.BtnVehicle.Text = "Button1"
        Me.BtnVehicle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BtnVehicle.UseVisualStyleBackColor = true
        Me.BtnVehicle.Visible = false
        '
        'CmbVehicleRecordType
        '
        Me.CmbVehicleRecordType.FormattingEnabled = true
        Me.CmbVehicleRecordType.Location = New System.Drawing.Point(150, 30)
        Me.CmbVehicleRecordType.Name = "CmbVehicleRecordType"
        Me.CmbVehicleRecordType.Size = New System.Drawing.Size(174, 21)
        Me.CmbVehicleRecordType.TabIndex = 0
        '
        'LblCustomer
        '
        Me.LblCustomer.Location = New System.Drawing.Point(330, 27)
        Me.LblCustomer.Name = "LblCustomer"
        Me.LblCustomer.Size = New System.Drawing.Size(134, 25)
        Me.LblCustomer.TabIndex = 27
        Me.LblCustomer.Text = "Cliente"
        Me.LblCustomer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkPrint
        '
        Me.ChkPrint.AutoSize = true
        Me.ChkPrint.Location = New System.Drawing.Point(470, 85)
        Me.ChkPrint.Name = "ChkPrint"
        Me.ChkPrint.Size = New System.Drawing.Size(15, 14)
        Me.ChkPrint.TabIndex = 5
        Me.ChkPrint.UseVisualStyleBackColor = true
        '
        'CmbCustomer
        '
        Me.CmbCustomer.FormattingEnabled = true
        Me.CmbCustomer.Location = New System.Drawing.Point(470, 30)
        Me.CmbCustomer.Name = "CmbCustomer"
        Me.CmbCustomer.Size = New System.Drawing.Size(174, 21)
        Me.CmbCustomer.TabIndex = 1
        '
        'LblVehicle
        '
        Me.LblVehicle.Location = New System.Drawing.Point(10, 77)
        Me.LblVehicle.Name = "LblVehicle"
        Me.LblVehicle.Size = New System.Drawing.Size(134, 29)
        Me.LblVehicle.TabIndex = 26
        Me.LblVehicle.Text = "Vehiculo"
        Me.LblVehicle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbCarrier
        '
        Me.CmbCarrier.FormattingEnabled = true
        Me.CmbCarrier.Location = New System.Drawing.Point(150, 55)
        Me.CmbCarrier.Name = "CmbCarrier"
        Me.CmbCarrier.Size = New System.Drawing.Size(174, 21)
        Me.CmbCarrier.TabIndex = 2
        '
        'LblPrint
        '
        Me.LblPrint.Location = New System.Drawing.Point(330, 79)
        Me.LblPrint.Name = "LblPrint"
        Me.LblPrint.Size = New System.Drawing.Size(134, 25)
        Me.LblPrint.TabIndex = 33
        Me.LblPrint.Text = "Imprimir"
        Me.LblPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbCities
        '
        Me.CmbCities.FormattingEnabled = true
        Me.CmbCities.Location = New System.Drawing.Point(470, 55)
        Me.CmbCities.Name = "CmbCities"
        Me.CmbCities.Size = New System.Drawing.Size(174, 21)
        Me.CmbCities.TabIndex = 3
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
        Me.Panel2.Size = New System.Drawing.Size(725, 35)
        Me.Panel2.TabIndex = 26
        '
        'BtnSave
        '
        Me.BtnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnSave.Location = New System.Drawing.Point(603, 0)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(63, 35)
        Me.BtnSave.TabIndex = 6
        Me.BtnSave.Text = "Guardar"
        Me.BtnSave.UseVisualStyleBackColor = true
        '
        'BtnClose
        '
        Me.BtnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnClose.Location = New System.Drawing.Point(666, 0)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(59, 35)
        Me.BtnClose.TabIndex = 7
        Me.BtnClose.Text = "Cerrar"
        Me.BtnClose.UseVisualStyleBackColor = true
        '
        'LblTitle
        '
        Me.LblTitle.AutoSize = true
        Me.LblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LblTitle.Location = New System.Drawing.Point(7, 3)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(43, 20)
        Me.LblTitle.TabIndex = 2
        Me.LblTitle.Text = "Title"
        '
        'CreateEditVehicleRecordsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 309)
        Me.Controls.Add(Me.GrpEmployee)
        Me.Controls.Add(Me.GrpInformacion)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "CreateEditVehicleRecordsForm"
        Me.Text = "CreateEditVehicleRecordsForm"
        Me.GrpEmployee.ResumeLayout(false)
        Me.GrpEmployee.PerformLayout
        Me.TableLayoutPanel2.ResumeLayout(false)
        Me.TableLayoutPanel2.PerformLayout
        Me.GrpInformacion.ResumeLayout(false)
        Me.GrpInformacion.PerformLayout
        Me.Panel2.ResumeLayout(false)
        Me.Panel2.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents GrpEmployee As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblPerson As System.Windows.Forms.Label
    Friend WithEvents TxtPersonUid As System.Windows.Forms.TextBox
    Friend WithEvents LblPersonName As System.Windows.Forms.Label
    Friend WithEvents BtnEmployee As System.Windows.Forms.Button
    Friend WithEvents GrpInformacion As System.Windows.Forms.GroupBox
    Friend WithEvents LblVehicleType As System.Windows.Forms.Label
    Friend WithEvents LblCarrier As System.Windows.Forms.Label
    Friend WithEvents LblVehicle As System.Windows.Forms.Label
    Friend WithEvents LblCities As System.Windows.Forms.Label
    Friend WithEvents LblPrint As System.Windows.Forms.Label
    Friend WithEvents LblCustomer As System.Windows.Forms.Label
    Friend WithEvents ChkPrint As System.Windows.Forms.CheckBox
    Friend WithEvents CmbVehicleRecordType As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents CmbCustomer As System.Windows.Forms.ComboBox
    Friend WithEvents CmbCarrier As System.Windows.Forms.ComboBox
    Friend WithEvents CmbCities As System.Windows.Forms.ComboBox
    Friend WithEvents TxtVehicle As System.Windows.Forms.TextBox
    Friend WithEvents BtnVehicle As System.Windows.Forms.Button
    Friend WithEvents TxtNotes As System.Windows.Forms.TextBox
    Friend WithEvents LblNotes As System.Windows.Forms.Label
    Friend WithEvents LblMsgEnabledx As Label
    Friend WithEvents LblMsgEnabled As Label
    Friend WithEvents RbtnHorizontal As RadioButton
    Friend WithEvents RbtnVertical As RadioButton
End Class
