<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CreateEditPersonDialog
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TxtUid = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CmbUidTypes = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TxtFirstName = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TxtLastName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CmbGenders = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CmbCities = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtAddress = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TxtPhone = New System.Windows.Forms.TextBox()
        Me.BtnGuardar = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Identificacion:"
        '
        'TxtUid
        '
        Me.TxtUid.Location = New System.Drawing.Point(130, 15)
        Me.TxtUid.Name = "TxtUid"
        Me.TxtUid.Size = New System.Drawing.Size(250, 21)
        Me.TxtUid.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Tipo Identificacion:"
        '
        'CmbUidTypes
        '
        Me.CmbUidTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbUidTypes.Location = New System.Drawing.Point(130, 43)
        Me.CmbUidTypes.Name = "CmbUidTypes"
        Me.CmbUidTypes.Size = New System.Drawing.Size(250, 21)
        Me.CmbUidTypes.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 74)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Nombres:"
        '
        'TxtFirstName
        '
        Me.TxtFirstName.Location = New System.Drawing.Point(130, 71)
        Me.TxtFirstName.Name = "TxtFirstName"
        Me.TxtFirstName.Size = New System.Drawing.Size(250, 21)
        Me.TxtFirstName.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Apellidos:"
        '
        'TxtLastName
        '
        Me.TxtLastName.Location = New System.Drawing.Point(130, 99)
        Me.TxtLastName.Name = "TxtLastName"
        Me.TxtLastName.Size = New System.Drawing.Size(250, 21)
        Me.TxtLastName.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Genero:"
        '
        'CmbGenders
        '
        Me.CmbGenders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbGenders.Location = New System.Drawing.Point(130, 127)
        Me.CmbGenders.Name = "CmbGenders"
        Me.CmbGenders.Size = New System.Drawing.Size(250, 21)
        Me.CmbGenders.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 158)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Ciudad:"
        '
        'CmbCities
        '
        Me.CmbCities.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCities.Location = New System.Drawing.Point(130, 155)
        Me.CmbCities.Name = "CmbCities"
        Me.CmbCities.Size = New System.Drawing.Size(250, 21)
        Me.CmbCities.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 186)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Direccion:"
        '
        'TxtAddress
        '
        Me.TxtAddress.Location = New System.Drawing.Point(130, 183)
        Me.TxtAddress.Name = "TxtAddress"
        Me.TxtAddress.Size = New System.Drawing.Size(250, 21)
        Me.TxtAddress.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 214)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Telefono:"
        '
        'TxtPhone
        '
        Me.TxtPhone.Location = New System.Drawing.Point(130, 211)
        Me.TxtPhone.Name = "TxtPhone"
        Me.TxtPhone.Size = New System.Drawing.Size(250, 21)
        Me.TxtPhone.TabIndex = 7
        '
        'BtnGuardar
        '
        Me.BtnGuardar.Location = New System.Drawing.Point(196, 249)
        Me.BtnGuardar.Name = "BtnGuardar"
        Me.BtnGuardar.Size = New System.Drawing.Size(90, 28)
        Me.BtnGuardar.TabIndex = 8
        Me.BtnGuardar.Text = "Guardar"
        Me.BtnGuardar.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Location = New System.Drawing.Point(290, 249)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(90, 28)
        Me.BtnClose.TabIndex = 9
        Me.BtnClose.Text = "Cancelar"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'CreateEditPersonDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 294)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TxtUid)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CmbUidTypes)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TxtFirstName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TxtLastName)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CmbGenders)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CmbCities)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TxtAddress)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TxtPhone)
        Me.Controls.Add(Me.BtnGuardar)
        Me.Controls.Add(Me.BtnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CreateEditPersonDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Persona"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TxtUid As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CmbUidTypes As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TxtLastName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CmbGenders As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CmbCities As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TxtAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TxtPhone As System.Windows.Forms.TextBox
    Friend WithEvents BtnGuardar As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
End Class
