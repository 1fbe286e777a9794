<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CreateEditEmployeesDialog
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

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim LBLESTADO As System.Windows.Forms.Label
        Dim LBLID_DIVISION As System.Windows.Forms.Label
        Dim LBLSALARIO_ACTUAL As System.Windows.Forms.Label
        Dim TELEFONO_MOVILLabel As System.Windows.Forms.Label
        Dim LBLID_CARGO As System.Windows.Forms.Label
        Dim LBLEMAIL As System.Windows.Forms.Label
        Dim LBL_REPORTAR_A As System.Windows.Forms.Label
        Dim LblBirthdate As System.Windows.Forms.Label
        Dim LblDateAdmission As System.Windows.Forms.Label
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CreateEditEmployeesDialog))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LblPersonName = New System.Windows.Forms.Label()
        Me.BtnBuscarTercero = New System.Windows.Forms.Button()
        Me.CedulaTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.MtbDateAdmission = New System.Windows.Forms.MaskedTextBox()
        Me.MtbBirthdate = New System.Windows.Forms.MaskedTextBox()
        Me.CmbDeparment = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.CmbImmediateBoss = New System.Windows.Forms.ComboBox()
        Me.EMAILTextBox = New System.Windows.Forms.TextBox()
        Me.CmbRoles = New System.Windows.Forms.ComboBox()
        Me.SALARIO_ACTUALTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CmbGroups = New System.Windows.Forms.ComboBox()
        Me.TELEFONO_TextBox = New System.Windows.Forms.TextBox()
        Me.CmbSucursales = New System.Windows.Forms.ComboBox()
        Me.CmbCities = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RbtnActivo = New System.Windows.Forms.RadioButton()
        Me.RbtnInactivo = New System.Windows.Forms.RadioButton()
        Me.BtnEmployeeNew = New System.Windows.Forms.Button()
        LBLESTADO = New System.Windows.Forms.Label()
        LBLID_DIVISION = New System.Windows.Forms.Label()
        LBLSALARIO_ACTUAL = New System.Windows.Forms.Label()
        TELEFONO_MOVILLabel = New System.Windows.Forms.Label()
        LBLID_CARGO = New System.Windows.Forms.Label()
        LBLEMAIL = New System.Windows.Forms.Label()
        LBL_REPORTAR_A = New System.Windows.Forms.Label()
        LblBirthdate = New System.Windows.Forms.Label()
        LblDateAdmission = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LBLESTADO
        '
        LBLESTADO.AutoSize = True
        LBLESTADO.Location = New System.Drawing.Point(388, 16)
        LBLESTADO.Name = "ESTADOLabel"
        LBLESTADO.Size = New System.Drawing.Size(43, 13)
        LBLESTADO.TabIndex = 67
        LBLESTADO.Text = "Estado:"
        '
        'LBLID_DIVISION
        '
        LBLID_DIVISION.AutoSize = True
        LBLID_DIVISION.Location = New System.Drawing.Point(34, 104)
        LBLID_DIVISION.Name = "ID_DIVISIONLabel"
        LBLID_DIVISION.Size = New System.Drawing.Size(47, 13)
        LBLID_DIVISION.TabIndex = 68
        LBLID_DIVISION.Text = "Division:"
        '
        'LBLSALARIO_ACTUAL
        '
        LBLSALARIO_ACTUAL.AutoSize = True
        LBLSALARIO_ACTUAL.Location = New System.Drawing.Point(210, 159)
        LBLSALARIO_ACTUAL.Name = "SALARIO_ACTUALLabel"
        LBLSALARIO_ACTUAL.Size = New System.Drawing.Size(42, 13)
        LBLSALARIO_ACTUAL.TabIndex = 73
        LBLSALARIO_ACTUAL.Text = "Salario:"
        '
        'TELEFONO_MOVILLabel
        '
        TELEFONO_MOVILLabel.AutoSize = True
        TELEFONO_MOVILLabel.Location = New System.Drawing.Point(18, 239)
        TELEFONO_MOVILLabel.Name = "TELEFONO_MOVILLabel"
        TELEFONO_MOVILLabel.Size = New System.Drawing.Size(64, 13)
        TELEFONO_MOVILLabel.TabIndex = 72
        TELEFONO_MOVILLabel.Text = "Tel. Oficina:"
        '
        'LBLID_CARGO
        '
        LBLID_CARGO.AutoSize = True
        LBLID_CARGO.Location = New System.Drawing.Point(41, 135)
        LBLID_CARGO.Name = "ID_CARGOLabel"
        LBLID_CARGO.Size = New System.Drawing.Size(38, 13)
        LBLID_CARGO.TabIndex = 79
        LBLID_CARGO.Text = "Cargo:"
        '
        'LBLEMAIL
        '
        LBLEMAIL.AutoSize = True
        LBLEMAIL.Location = New System.Drawing.Point(3, 213)
        LBLEMAIL.Name = "EMAILLabel"
        LBLEMAIL.Size = New System.Drawing.Size(79, 13)
        LBLEMAIL.TabIndex = 70
        LBLEMAIL.Text = "Email Empresa:"
        '
        'LBL_REPORTAR_A
        '
        LBL_REPORTAR_A.AutoSize = True
        LBL_REPORTAR_A.Location = New System.Drawing.Point(3, 185)
        LBL_REPORTAR_A.Name = "REPORTAR_ALabel"
        LBL_REPORTAR_A.Size = New System.Drawing.Size(79, 13)
        LBL_REPORTAR_A.TabIndex = 81
        LBL_REPORTAR_A.Text = "Jefe Inmediato:"
        '
        'LblBirthdate
        '
        LblBirthdate.AutoSize = True
        LblBirthdate.Location = New System.Drawing.Point(4, 266)
        LblBirthdate.Name = "LblBirthdate"
        LblBirthdate.Size = New System.Drawing.Size(75, 13)
        LblBirthdate.TabIndex = 94
        LblBirthdate.Text = "F. Nacimiento:"
        '
        'LblDateAdmission
        '
        LblDateAdmission.AutoSize = True
        LblDateAdmission.Location = New System.Drawing.Point(22, 159)
        LblDateAdmission.Name = "LblDateAdmission"
        LblDateAdmission.Size = New System.Drawing.Size(57, 13)
        LblDateAdmission.TabIndex = 95
        LblDateAdmission.Text = "F. Ingreso:"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.LblTitle)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(607, 56)
        Me.Panel1.TabIndex = 66
        '
        'LblTitle
        '
        Me.LblTitle.AutoSize = True
        Me.LblTitle.BackColor = System.Drawing.Color.Transparent
        Me.LblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.Location = New System.Drawing.Point(10, 29)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(157, 18)
        Me.LblTitle.TabIndex = 0
        Me.LblTitle.Text = "Registrar Empleado"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Controls.Add(Me.CedulaTextBox)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(579, 77)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Empleado"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LblPersonName)
        Me.Panel3.Controls.Add(Me.BtnBuscarTercero)
        Me.Panel3.Location = New System.Drawing.Point(201, 42)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(368, 21)
        Me.Panel3.TabIndex = 72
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
        'BtnBuscarTercero
        '
        Me.BtnBuscarTercero.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.BtnBuscarTercero.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnBuscarTercero.Image = CType(resources.GetObject("BtnBuscarTercero.Image"), System.Drawing.Image)
        Me.BtnBuscarTercero.Location = New System.Drawing.Point(0, 0)
        Me.BtnBuscarTercero.Name = "BtnBuscarTercero"
        Me.BtnBuscarTercero.Size = New System.Drawing.Size(68, 21)
        Me.BtnBuscarTercero.TabIndex = 4
        Me.BtnBuscarTercero.Text = "Buscar"
        Me.BtnBuscarTercero.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnBuscarTercero.UseVisualStyleBackColor = True
        '
        'CedulaTextBox
        '
        Me.CedulaTextBox.Location = New System.Drawing.Point(79, 43)
        Me.CedulaTextBox.Name = "CedulaTextBox"
        Me.CedulaTextBox.Size = New System.Drawing.Size(117, 20)
        Me.CedulaTextBox.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "Identificacion:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(494, 13)
        Me.Label4.TabIndex = 68
        Me.Label4.Text = "Digite la identificacion y presione ENTER o haga click en el boton 'Buscar' para " &
    " consultar el empleado."
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(LblDateAdmission)
        Me.GroupBox2.Controls.Add(LblBirthdate)
        Me.GroupBox2.Controls.Add(Me.MtbDateAdmission)
        Me.GroupBox2.Controls.Add(Me.MtbBirthdate)
        Me.GroupBox2.Controls.Add(Me.CmbDeparment)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.BtnClose)
        Me.GroupBox2.Controls.Add(Me.BtnGuardar)
        Me.GroupBox2.Controls.Add(Me.CmbImmediateBoss)
        Me.GroupBox2.Controls.Add(LBL_REPORTAR_A)
        Me.GroupBox2.Controls.Add(Me.EMAILTextBox)
        Me.GroupBox2.Controls.Add(LBLEMAIL)
        Me.GroupBox2.Controls.Add(Me.CmbRoles)
        Me.GroupBox2.Controls.Add(LBLID_CARGO)
        Me.GroupBox2.Controls.Add(LBLSALARIO_ACTUAL)
        Me.GroupBox2.Controls.Add(LBLID_DIVISION)
        Me.GroupBox2.Controls.Add(Me.SALARIO_ACTUALTextBox)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.CmbGroups)
        Me.GroupBox2.Controls.Add(Me.TELEFONO_TextBox)
        Me.GroupBox2.Controls.Add(Me.CmbSucursales)
        Me.GroupBox2.Controls.Add(TELEFONO_MOVILLabel)
        Me.GroupBox2.Controls.Add(Me.CmbCities)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(LBLESTADO)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 164)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(579, 365)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Información"
        '
        'MtbDateAdmission
        '
        Me.MtbDateAdmission.Location = New System.Drawing.Point(90, 156)
        Me.MtbDateAdmission.Mask = "00/00/0000"
        Me.MtbDateAdmission.Name = "MtbDateAdmission"
        Me.MtbDateAdmission.Size = New System.Drawing.Size(100, 20)
        Me.MtbDateAdmission.TabIndex = 5
        Me.MtbDateAdmission.ValidatingType = GetType(Date)
        '
        'MtbBirthdate
        '
        Me.MtbBirthdate.Location = New System.Drawing.Point(91, 263)
        Me.MtbBirthdate.Mask = "00/00/0000"
        Me.MtbBirthdate.Name = "MtbBirthdate"
        Me.MtbBirthdate.Size = New System.Drawing.Size(100, 20)
        Me.MtbBirthdate.TabIndex = 10
        Me.MtbBirthdate.ValidatingType = GetType(Date)
        '
        'CmbDeparment
        '
        Me.CmbDeparment.FormattingEnabled = True
        Me.CmbDeparment.Location = New System.Drawing.Point(90, 75)
        Me.CmbDeparment.Name = "CmbDeparment"
        Me.CmbDeparment.Size = New System.Drawing.Size(264, 21)
        Me.CmbDeparment.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 13)
        Me.Label9.TabIndex = 91
        Me.Label9.Text = "Departamento:"
        '
        'BtnClose
        '
        Me.BtnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnClose.Image = CType(resources.GetObject("BtnClose.Image"), System.Drawing.Image)
        Me.BtnClose.Location = New System.Drawing.Point(465, 327)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(108, 32)
        Me.BtnClose.TabIndex = 41
        Me.BtnClose.Text = "Cancelar"
        Me.BtnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'BtnGuardar
        '
        Me.BtnGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnGuardar.Image = CType(resources.GetObject("BtnGuardar.Image"), System.Drawing.Image)
        Me.BtnGuardar.Location = New System.Drawing.Point(360, 327)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(99, 32)
        Me.BtnGuardar.TabIndex = 40
        Me.BtnGuardar.Text = "Guardar"
        Me.BtnGuardar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnGuardar.UseVisualStyleBackColor = True
        '
        'CmbImmediateBoss
        '
        Me.CmbImmediateBoss.DisplayMember = "NOMBRE"
        Me.CmbImmediateBoss.FormattingEnabled = True
        Me.CmbImmediateBoss.Location = New System.Drawing.Point(91, 182)
        Me.CmbImmediateBoss.Name = "CmbImmediateBoss"
        Me.CmbImmediateBoss.Size = New System.Drawing.Size(264, 21)
        Me.CmbImmediateBoss.TabIndex = 7
        Me.CmbImmediateBoss.ValueMember = "ID_TERCERO"
        '
        'EMAILTextBox
        '
        Me.EMAILTextBox.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.EMAILTextBox.Location = New System.Drawing.Point(90, 210)
        Me.EMAILTextBox.Name = "EMAILTextBox"
        Me.EMAILTextBox.Size = New System.Drawing.Size(264, 20)
        Me.EMAILTextBox.TabIndex = 8
        '
        'CmbRoles
        '
        Me.CmbRoles.DisplayMember = "NOMBRE"
        Me.CmbRoles.FormattingEnabled = True
        Me.CmbRoles.Location = New System.Drawing.Point(90, 129)
        Me.CmbRoles.Name = "CmbRoles"
        Me.CmbRoles.Size = New System.Drawing.Size(264, 21)
        Me.CmbRoles.TabIndex = 4
        Me.CmbRoles.ValueMember = "ID_CARGO"
        '
        'SALARIO_ACTUALTextBox
        '
        Me.SALARIO_ACTUALTextBox.Location = New System.Drawing.Point(258, 156)
        Me.SALARIO_ACTUALTextBox.Name = "SALARIO_ACTUALTextBox"
        Me.SALARIO_ACTUALTextBox.Size = New System.Drawing.Size(97, 20)
        Me.SALARIO_ACTUALTextBox.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(30, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "&Sucursal:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 72
        Me.Label3.Text = "&Ciudad:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbGroups
        '
        Me.CmbGroups.DisplayMember = "NOMBRE"
        Me.CmbGroups.FormattingEnabled = True
        Me.CmbGroups.Location = New System.Drawing.Point(90, 101)
        Me.CmbGroups.Name = "CmbGroups"
        Me.CmbGroups.Size = New System.Drawing.Size(264, 21)
        Me.CmbGroups.TabIndex = 3
        Me.CmbGroups.ValueMember = "ID_DIVISION"
        '
        'TELEFONO_TextBox
        '
        Me.TELEFONO_TextBox.Location = New System.Drawing.Point(91, 236)
        Me.TELEFONO_TextBox.Name = "TELEFONO_TextBox"
        Me.TELEFONO_TextBox.Size = New System.Drawing.Size(99, 20)
        Me.TELEFONO_TextBox.TabIndex = 9
        '
        'CmbSucursales
        '
        Me.CmbSucursales.FormattingEnabled = True
        Me.CmbSucursales.Location = New System.Drawing.Point(90, 48)
        Me.CmbSucursales.Name = "CmbSucursales"
        Me.CmbSucursales.Size = New System.Drawing.Size(193, 21)
        Me.CmbSucursales.TabIndex = 1
        '
        'CmbCities
        '
        Me.CmbCities.FormattingEnabled = True
        Me.CmbCities.Location = New System.Drawing.Point(90, 16)
        Me.CmbCities.Name = "CmbCities"
        Me.CmbCities.Size = New System.Drawing.Size(193, 21)
        Me.CmbCities.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.RbtnActivo)
        Me.Panel2.Controls.Add(Me.RbtnInactivo)
        Me.Panel2.Location = New System.Drawing.Point(436, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(130, 23)
        Me.Panel2.TabIndex = 30
        '
        'RbtnActivo
        '
        Me.RbtnActivo.AutoSize = True
        Me.RbtnActivo.Checked = True
        Me.RbtnActivo.Location = New System.Drawing.Point(3, 3)
        Me.RbtnActivo.Name = "RbtnActivo"
        Me.RbtnActivo.Size = New System.Drawing.Size(55, 17)
        Me.RbtnActivo.TabIndex = 0
        Me.RbtnActivo.TabStop = True
        Me.RbtnActivo.Text = "Activo"
        Me.RbtnActivo.UseVisualStyleBackColor = True
        '
        'RbtnInactivo
        '
        Me.RbtnInactivo.AutoSize = True
        Me.RbtnInactivo.Location = New System.Drawing.Point(59, 3)
        Me.RbtnInactivo.Name = "RbtnInactivo"
        Me.RbtnInactivo.Size = New System.Drawing.Size(63, 17)
        Me.RbtnInactivo.TabIndex = 1
        Me.RbtnInactivo.Text = "Inactivo"
        Me.RbtnInactivo.UseVisualStyleBackColor = True
        '
        'BtnEmployeeNew
        '
        Me.BtnEmployeeNew.Location = New System.Drawing.Point(14, 140)
        Me.BtnEmployeeNew.Name = "BtnEmployeeNew"
        Me.BtnEmployeeNew.Size = New System.Drawing.Size(110, 22)
        Me.BtnEmployeeNew.TabIndex = 5
        Me.BtnEmployeeNew.Text = "Nuevo Tercero"
        Me.BtnEmployeeNew.UseVisualStyleBackColor = True
        '
        'CreateEditEmployeesDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(607, 548)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.BtnEmployeeNew)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateEditEmployeesDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Empleado"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CedulaTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RbtnActivo As System.Windows.Forms.RadioButton
    Friend WithEvents RbtnInactivo As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CmbSucursales As System.Windows.Forms.ComboBox
    Friend WithEvents CmbCities As System.Windows.Forms.ComboBox
    Friend WithEvents CmbGroups As System.Windows.Forms.ComboBox
    Friend WithEvents SALARIO_ACTUALTextBox As System.Windows.Forms.TextBox
    Friend WithEvents TELEFONO_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents CmbRoles As System.Windows.Forms.ComboBox
    Friend WithEvents EMAILTextBox As System.Windows.Forms.TextBox
    Friend WithEvents CmbImmediateBoss As System.Windows.Forms.ComboBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents CmbDeparment As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents MtbDateAdmission As System.Windows.Forms.MaskedTextBox
    Friend WithEvents MtbBirthdate As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LblPersonName As System.Windows.Forms.Label
    Friend WithEvents BtnBuscarTercero As System.Windows.Forms.Button
    Friend WithEvents BtnEmployeeNew As System.Windows.Forms.Button
End Class
