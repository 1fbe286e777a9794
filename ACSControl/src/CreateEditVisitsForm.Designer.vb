<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateEditVisitsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreateEditVisitsForm))
        Me.LblMotive = New System.Windows.Forms.Label()
        Me.TxtMotive = New System.Windows.Forms.TextBox()
        Me.LblCompany = New System.Windows.Forms.Label()
        Me.LblVehicle = New System.Windows.Forms.Label()
        Me.LblObservations = New System.Windows.Forms.Label()
        Me.TxtVehicle = New System.Windows.Forms.TextBox()
        Me.LblEmployee = New System.Windows.Forms.Label()
        Me.LblValidity = New System.Windows.Forms.Label()
        Me.GrpInformacion = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.CmbCompany = New System.Windows.Forms.ComboBox()
        Me.CmbEmployee = New System.Windows.Forms.ComboBox()
        Me.MskValidity = New System.Windows.Forms.MaskedTextBox()
        Me.TxtObservations = New System.Windows.Forms.TextBox()
        Me.LblPrint = New System.Windows.Forms.Label()
        Me.ChkPrint = New System.Windows.Forms.CheckBox()
        Me.RbtnHorizontal = New System.Windows.Forms.RadioButton()
        Me.RbtnVertical = New System.Windows.Forms.RadioButton()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GrpEmployee = New System.Windows.Forms.GroupBox()
        Me.LblMsgEnabled = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblPersonName = New System.Windows.Forms.Label()
        Me.BtnEmployee = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblPerson = New System.Windows.Forms.Label()
        Me.TxtPersonUid = New System.Windows.Forms.TextBox()
        Me.GrpInformacion.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GrpEmployee.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LblMotive
        '
        Me.LblMotive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblMotive.Location = New System.Drawing.Point(3, 0)
        Me.LblMotive.Name = "LblMotive"
        Me.LblMotive.Size = New System.Drawing.Size(134, 25)
        Me.LblMotive.TabIndex = 20
        Me.LblMotive.Text = "Motivo"
        Me.LblMotive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtMotive
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TxtMotive, 3)
        Me.TxtMotive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtMotive.Location = New System.Drawing.Point(143, 3)
        Me.TxtMotive.Name = "TxtMotive"
        Me.TxtMotive.Size = New System.Drawing.Size(494, 20)
        Me.TxtMotive.TabIndex = 2
        '
        'LblCompany
        '
        Me.LblCompany.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCompany.Location = New System.Drawing.Point(3, 25)
        Me.LblCompany.Name = "LblCompany"
        Me.LblCompany.Size = New System.Drawing.Size(134, 25)
        Me.LblCompany.TabIndex = 25
        Me.LblCompany.Text = "Empresa"
        Me.LblCompany.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblVehicle
        '
        Me.LblVehicle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblVehicle.Location = New System.Drawing.Point(3, 50)
        Me.LblVehicle.Name = "LblVehicle"
        Me.LblVehicle.Size = New System.Drawing.Size(134, 25)
        Me.LblVehicle.TabIndex = 26
        Me.LblVehicle.Text = "Vehiculo"
        Me.LblVehicle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblObservations
        '
        Me.LblObservations.Location = New System.Drawing.Point(3, 75)
        Me.LblObservations.Name = "LblObservations"
        Me.LblObservations.Size = New System.Drawing.Size(134, 25)
        Me.LblObservations.TabIndex = 27
        Me.LblObservations.Text = "Observaciones"
        Me.LblObservations.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtVehicle
        '
        Me.TxtVehicle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtVehicle.Location = New System.Drawing.Point(143, 53)
        Me.TxtVehicle.Name = "TxtVehicle"
        Me.TxtVehicle.Size = New System.Drawing.Size(174, 20)
        Me.TxtVehicle.TabIndex = 5
        '
        'LblEmployee
        '
        Me.LblEmployee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblEmployee.Location = New System.Drawing.Point(323, 25)
        Me.LblEmployee.Name = "LblEmployee"
        Me.LblEmployee.Size = New System.Drawing.Size(134, 25)
        Me.LblEmployee.TabIndex = 28
        Me.LblEmployee.Text = "Funcionario"
        Me.LblEmployee.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblValidity
        '
        Me.LblValidity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblValidity.Location = New System.Drawing.Point(323, 50)
        Me.LblValidity.Name = "LblValidity"
        Me.LblValidity.Size = New System.Drawing.Size(134, 25)
        Me.LblValidity.TabIndex = 29
        Me.LblValidity.Text = "Vigencia"
        Me.LblValidity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpInformacion
        '
        Me.GrpInformacion.Controls.Add(Me.TableLayoutPanel1)
        Me.GrpInformacion.Location = New System.Drawing.Point(12, 123)
        Me.GrpInformacion.Name = "GrpInformacion"
        Me.GrpInformacion.Size = New System.Drawing.Size(669, 194)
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
        Me.TableLayoutPanel1.Controls.Add(Me.LblMotive, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtMotive, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblCompany, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblVehicle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtVehicle, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblEmployee, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblValidity, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbCompany, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbEmployee, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.MskValidity, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtObservations, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LblPrint, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.LblObservations, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ChkPrint, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.RbtnHorizontal, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.RbtnVertical, 3, 5)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 19)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(652, 169)
        Me.TableLayoutPanel1.TabIndex = 46
        '
        'CmbCompany
        '
        Me.CmbCompany.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbCompany.FormattingEnabled = True
        Me.CmbCompany.Location = New System.Drawing.Point(143, 28)
        Me.CmbCompany.Name = "CmbCompany"
        Me.CmbCompany.Size = New System.Drawing.Size(174, 21)
        Me.CmbCompany.TabIndex = 3
        '
        'CmbEmployee
        '
        Me.CmbEmployee.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbEmployee.FormattingEnabled = True
        Me.CmbEmployee.Location = New System.Drawing.Point(463, 28)
        Me.CmbEmployee.Name = "CmbEmployee"
        Me.CmbEmployee.Size = New System.Drawing.Size(174, 21)
        Me.CmbEmployee.TabIndex = 4
        '
        'MskValidity
        '
        Me.MskValidity.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MskValidity.Location = New System.Drawing.Point(463, 53)
        Me.MskValidity.Mask = "00/00/0000 90:00"
        Me.MskValidity.Name = "MskValidity"
        Me.MskValidity.Size = New System.Drawing.Size(174, 20)
        Me.MskValidity.TabIndex = 6
        Me.MskValidity.ValidatingType = GetType(Date)
        '
        'TxtObservations
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TxtObservations, 3)
        Me.TxtObservations.Location = New System.Drawing.Point(143, 78)
        Me.TxtObservations.Multiline = True
        Me.TxtObservations.Name = "TxtObservations"
        Me.TableLayoutPanel1.SetRowSpan(Me.TxtObservations, 2)
        Me.TxtObservations.Size = New System.Drawing.Size(494, 44)
        Me.TxtObservations.TabIndex = 7
        '
        'LblPrint
        '
        Me.LblPrint.Location = New System.Drawing.Point(3, 125)
        Me.LblPrint.Name = "LblPrint"
        Me.LblPrint.Size = New System.Drawing.Size(134, 25)
        Me.LblPrint.TabIndex = 33
        Me.LblPrint.Text = "Imprimir"
        Me.LblPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkPrint
        '
        Me.ChkPrint.AutoSize = True
        Me.ChkPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.ChkPrint.Location = New System.Drawing.Point(143, 128)
        Me.ChkPrint.Name = "ChkPrint"
        Me.ChkPrint.Size = New System.Drawing.Size(15, 19)
        Me.ChkPrint.TabIndex = 8
        Me.ChkPrint.UseVisualStyleBackColor = True
        '
        'RbtnHorizontal
        '
        Me.RbtnHorizontal.AutoSize = True
        Me.RbtnHorizontal.Location = New System.Drawing.Point(323, 128)
        Me.RbtnHorizontal.Name = "RbtnHorizontal"
        Me.RbtnHorizontal.Size = New System.Drawing.Size(72, 17)
        Me.RbtnHorizontal.TabIndex = 34
        Me.RbtnHorizontal.TabStop = True
        Me.RbtnHorizontal.Text = "Horizontal"
        Me.RbtnHorizontal.UseVisualStyleBackColor = True
        '
        'RbtnVertical
        '
        Me.RbtnVertical.AutoSize = True
        Me.RbtnVertical.Location = New System.Drawing.Point(463, 128)
        Me.RbtnVertical.Name = "RbtnVertical"
        Me.RbtnVertical.Size = New System.Drawing.Size(60, 17)
        Me.RbtnVertical.TabIndex = 35
        Me.RbtnVertical.TabStop = True
        Me.RbtnVertical.Text = "Vertical"
        Me.RbtnVertical.UseVisualStyleBackColor = True
        '
        'BtnSave
        '
        Me.BtnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnSave.Location = New System.Drawing.Point(569, 0)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(63, 35)
        Me.BtnSave.TabIndex = 10
        Me.BtnSave.Text = "Guardar"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnClose.Location = New System.Drawing.Point(632, 0)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(59, 35)
        Me.BtnClose.TabIndex = 11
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
        Me.Panel2.Size = New System.Drawing.Size(691, 35)
        Me.Panel2.TabIndex = 23
        '
        'GrpEmployee
        '
        Me.GrpEmployee.Controls.Add(Me.LblMsgEnabled)
        Me.GrpEmployee.Controls.Add(Me.Panel1)
        Me.GrpEmployee.Controls.Add(Me.TableLayoutPanel2)
        Me.GrpEmployee.Location = New System.Drawing.Point(12, 45)
        Me.GrpEmployee.Name = "GrpEmployee"
        Me.GrpEmployee.Size = New System.Drawing.Size(669, 72)
        Me.GrpEmployee.TabIndex = 10
        Me.GrpEmployee.TabStop = False
        Me.GrpEmployee.Text = "GroupBox1"
        '
        'LblMsgEnabled
        '
        Me.LblMsgEnabled.AutoSize = True
        Me.LblMsgEnabled.ForeColor = System.Drawing.Color.Red
        Me.LblMsgEnabled.Location = New System.Drawing.Point(248, 45)
        Me.LblMsgEnabled.Name = "LblMsgEnabled"
        Me.LblMsgEnabled.Size = New System.Drawing.Size(101, 13)
        Me.LblMsgEnabled.TabIndex = 47
        Me.LblMsgEnabled.Text = "Usuario BLoqueado"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LblPersonName)
        Me.Panel1.Controls.Add(Me.BtnEmployee)
        Me.Panel1.Location = New System.Drawing.Point(245, 21)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(368, 21)
        Me.Panel1.TabIndex = 28
        '
        'LblPersonName
        '
        Me.LblPersonName.Dock = System.Windows.Forms.DockStyle.Left
        Me.LblPersonName.Location = New System.Drawing.Point(68, 0)
        Me.LblPersonName.Name = "LblPersonName"
        Me.LblPersonName.Size = New System.Drawing.Size(273, 21)
        Me.LblPersonName.TabIndex = 6
        Me.LblPersonName.Text = "        "
        Me.LblPersonName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtnEmployee
        '
        Me.BtnEmployee.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnEmployee.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnEmployee.Image = CType(resources.GetObject("BtnEmployee.Image"), System.Drawing.Image)
        Me.BtnEmployee.Location = New System.Drawing.Point(0, 0)
        Me.BtnEmployee.Name = "BtnEmployee"
        Me.BtnEmployee.Size = New System.Drawing.Size(68, 21)
        Me.BtnEmployee.TabIndex = 4
        Me.BtnEmployee.Text = "Buscar"
        Me.BtnEmployee.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnEmployee.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 145.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LblPerson, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TxtPersonUid, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(7, 19)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 7
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(236, 38)
        Me.TableLayoutPanel2.TabIndex = 46
        '
        'LblPerson
        '
        Me.LblPerson.Location = New System.Drawing.Point(3, 0)
        Me.LblPerson.Name = "LblPerson"
        Me.LblPerson.Size = New System.Drawing.Size(94, 21)
        Me.LblPerson.TabIndex = 2
        Me.LblPerson.Text = "Identificación"
        Me.LblPerson.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtPersonUid
        '
        Me.TxtPersonUid.Location = New System.Drawing.Point(103, 3)
        Me.TxtPersonUid.Name = "TxtPersonUid"
        Me.TxtPersonUid.Size = New System.Drawing.Size(133, 20)
        Me.TxtPersonUid.TabIndex = 1
        '
        'CreateEditVisitsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(691, 356)
        Me.Controls.Add(Me.GrpEmployee)
        Me.Controls.Add(Me.GrpInformacion)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "CreateEditVisitsForm"
        Me.Text = "CreateEditVisitsForm"
        Me.GrpInformacion.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GrpEmployee.ResumeLayout(False)
        Me.GrpEmployee.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LblMotive As System.Windows.Forms.Label
    Friend WithEvents TxtMotive As System.Windows.Forms.TextBox
    Friend WithEvents LblCompany As System.Windows.Forms.Label
    Friend WithEvents LblVehicle As System.Windows.Forms.Label
    Friend WithEvents LblObservations As System.Windows.Forms.Label
    Friend WithEvents TxtVehicle As System.Windows.Forms.TextBox
    Friend WithEvents LblEmployee As System.Windows.Forms.Label
    Friend WithEvents LblValidity As System.Windows.Forms.Label
    Friend WithEvents GrpInformacion As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CmbCompany As System.Windows.Forms.ComboBox
    Friend WithEvents CmbEmployee As System.Windows.Forms.ComboBox
    Friend WithEvents MskValidity As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TxtObservations As System.Windows.Forms.TextBox
    Friend WithEvents LblPrint As System.Windows.Forms.Label
    Friend WithEvents ChkPrint As System.Windows.Forms.CheckBox
    Friend WithEvents GrpEmployee As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblPerson As System.Windows.Forms.Label
    Friend WithEvents TxtPersonUid As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LblPersonName As System.Windows.Forms.Label
    Friend WithEvents BtnEmployee As System.Windows.Forms.Button
    Friend WithEvents RbtnHorizontal As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnVertical As System.Windows.Forms.RadioButton
    Friend WithEvents LblMsgEnabled As System.Windows.Forms.Label
End Class
