<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CreateEditMenuItemsForm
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.GrpInformacion = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblName = New System.Windows.Forms.Label()
        Me.LblType = New System.Windows.Forms.Label()
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.CmbType1 = New System.Windows.Forms.ComboBox()
        Me.TxtResource = New System.Windows.Forms.TextBox()
        Me.LblResource = New System.Windows.Forms.Label()
        Me.LblRoot = New System.Windows.Forms.Label()
        Me.LblInstance = New System.Windows.Forms.Label()
        Me.TxtRoot = New System.Windows.Forms.TextBox()
        Me.NumInstance = New System.Windows.Forms.NumericUpDown()
        Me.TxtSequence = New System.Windows.Forms.TextBox()
        Me.LblSequence = New System.Windows.Forms.Label()
        Me.ChkDialog = New System.Windows.Forms.CheckBox()
        Me.LblDialog = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.GrpInformacion.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.NumInstance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.Panel2.Size = New System.Drawing.Size(724, 35)
        Me.Panel2.TabIndex = 19
        '
        'BtnSave
        '
        Me.BtnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnSave.Location = New System.Drawing.Point(602, 0)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(63, 35)
        Me.BtnSave.TabIndex = 0
        Me.BtnSave.Text = "Guardar"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnClose.Location = New System.Drawing.Point(665, 0)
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
        'GrpInformacion
        '
        Me.GrpInformacion.Controls.Add(Me.TableLayoutPanel1)
        Me.GrpInformacion.Location = New System.Drawing.Point(11, 52)
        Me.GrpInformacion.Name = "GrpInformacion"
        Me.GrpInformacion.Size = New System.Drawing.Size(686, 170)
        Me.GrpInformacion.TabIndex = 18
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
        Me.TableLayoutPanel1.Controls.Add(Me.LblType, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbType1, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtResource, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblResource, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblRoot, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblInstance, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtRoot, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.NumInstance, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtSequence, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblSequence, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ChkDialog, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblDialog, 2, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 19)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(662, 133)
        Me.TableLayoutPanel1.TabIndex = 46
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
        'LblType
        '
        Me.LblType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblType.Location = New System.Drawing.Point(323, 0)
        Me.LblType.Name = "LblType"
        Me.LblType.Size = New System.Drawing.Size(134, 25)
        Me.LblType.TabIndex = 18
        Me.LblType.Text = "Tipo"
        Me.LblType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtName
        '
        Me.TxtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtName.Location = New System.Drawing.Point(143, 3)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(174, 20)
        Me.TxtName.TabIndex = 0
        '
        'CmbType1
        '
        Me.CmbType1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbType1.FormattingEnabled = True
        Me.CmbType1.Location = New System.Drawing.Point(463, 3)
        Me.CmbType1.Name = "CmbType1"
        Me.CmbType1.Size = New System.Drawing.Size(174, 21)
        Me.CmbType1.TabIndex = 1
        '
        'TxtResource
        '
        Me.TxtResource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtResource.Location = New System.Drawing.Point(143, 28)
        Me.TxtResource.Name = "TxtResource"
        Me.TxtResource.Size = New System.Drawing.Size(174, 20)
        Me.TxtResource.TabIndex = 2
        '
        'LblResource
        '
        Me.LblResource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblResource.Location = New System.Drawing.Point(3, 25)
        Me.LblResource.Name = "LblResource"
        Me.LblResource.Size = New System.Drawing.Size(134, 25)
        Me.LblResource.TabIndex = 25
        Me.LblResource.Text = "Recurso"
        Me.LblResource.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblRoot
        '
        Me.LblRoot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblRoot.Location = New System.Drawing.Point(3, 50)
        Me.LblRoot.Name = "LblRoot"
        Me.LblRoot.Size = New System.Drawing.Size(134, 25)
        Me.LblRoot.TabIndex = 26
        Me.LblRoot.Text = "Raíz"
        Me.LblRoot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblInstance
        '
        Me.LblInstance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblInstance.Location = New System.Drawing.Point(3, 75)
        Me.LblInstance.Name = "LblInstance"
        Me.LblInstance.Size = New System.Drawing.Size(134, 25)
        Me.LblInstance.TabIndex = 27
        Me.LblInstance.Text = "Instancias"
        Me.LblInstance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtRoot
        '
        Me.TxtRoot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtRoot.Location = New System.Drawing.Point(143, 53)
        Me.TxtRoot.Name = "TxtRoot"
        Me.TxtRoot.Size = New System.Drawing.Size(174, 20)
        Me.TxtRoot.TabIndex = 4
        '
        'NumInstance
        '
        Me.NumInstance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NumInstance.Location = New System.Drawing.Point(143, 78)
        Me.NumInstance.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumInstance.Name = "NumInstance"
        Me.NumInstance.Size = New System.Drawing.Size(174, 20)
        Me.NumInstance.TabIndex = 6
        '
        'TxtSequence
        '
        Me.TxtSequence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtSequence.Location = New System.Drawing.Point(463, 28)
        Me.TxtSequence.Name = "TxtSequence"
        Me.TxtSequence.Size = New System.Drawing.Size(174, 20)
        Me.TxtSequence.TabIndex = 5
        '
        'LblSequence
        '
        Me.LblSequence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblSequence.Location = New System.Drawing.Point(323, 25)
        Me.LblSequence.Name = "LblSequence"
        Me.LblSequence.Size = New System.Drawing.Size(134, 25)
        Me.LblSequence.TabIndex = 28
        Me.LblSequence.Text = "Secuencia"
        Me.LblSequence.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChkDialog
        '
        Me.ChkDialog.AutoSize = True
        Me.ChkDialog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChkDialog.Location = New System.Drawing.Point(463, 53)
        Me.ChkDialog.Name = "ChkDialog"
        Me.ChkDialog.Size = New System.Drawing.Size(174, 19)
        Me.ChkDialog.TabIndex = 7
        Me.ChkDialog.UseVisualStyleBackColor = True
        '
        'LblDialog
        '
        Me.LblDialog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblDialog.Location = New System.Drawing.Point(323, 50)
        Me.LblDialog.Name = "LblDialog"
        Me.LblDialog.Size = New System.Drawing.Size(134, 25)
        Me.LblDialog.TabIndex = 29
        Me.LblDialog.Text = "Dialogo"
        Me.LblDialog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CreateEditMenuItemsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 235)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.GrpInformacion)
        Me.Name = "CreateEditMenuItemsForm"
        Me.Text = "CreateEditMenuItemsForm"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GrpInformacion.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.NumInstance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents GrpInformacion As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblName As System.Windows.Forms.Label
    Friend WithEvents TxtName As System.Windows.Forms.TextBox
    Friend WithEvents LblType As System.Windows.Forms.Label
    Friend WithEvents TxtResource As System.Windows.Forms.TextBox
    Friend WithEvents LblResource As System.Windows.Forms.Label
    Friend WithEvents LblRoot As System.Windows.Forms.Label
    Friend WithEvents LblInstance As System.Windows.Forms.Label
    Friend WithEvents LblSequence As System.Windows.Forms.Label
    Friend WithEvents LblDialog As System.Windows.Forms.Label
    Friend WithEvents TxtSequence As System.Windows.Forms.TextBox
    Friend WithEvents TxtRoot As System.Windows.Forms.TextBox
    Friend WithEvents CmbType1 As System.Windows.Forms.ComboBox
    Friend WithEvents ChkDialog As System.Windows.Forms.CheckBox
    Friend WithEvents NumInstance As System.Windows.Forms.NumericUpDown
End Class
