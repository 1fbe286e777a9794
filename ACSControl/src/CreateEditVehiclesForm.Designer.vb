<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CreateEditVehiclesForm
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblCode = New System.Windows.Forms.Label()
        Me.LblVehicleType = New System.Windows.Forms.Label()
        Me.CmbVehicleType = New System.Windows.Forms.ComboBox()
        Me.TxtCode = New System.Windows.Forms.TextBox()
        Me.TxtNotes = New System.Windows.Forms.TextBox()
        Me.LblNotes = New System.Windows.Forms.Label()
        Me.LblYear = New System.Windows.Forms.Label()
        Me.TxtYear = New System.Windows.Forms.TextBox()
        Me.CmbBrand = New System.Windows.Forms.ComboBox()
        Me.CmbModel = New System.Windows.Forms.ComboBox()
        Me.LblBrand = New System.Windows.Forms.Label()
        Me.LblModel = New System.Windows.Forms.Label()
        Me.GrpInformacion = New System.Windows.Forms.GroupBox()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GrpInformacion.SuspendLayout()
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
        Me.Panel2.Size = New System.Drawing.Size(688, 35)
        Me.Panel2.TabIndex = 1
        '
        'BtnSave
        '
        Me.BtnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnSave.Location = New System.Drawing.Point(566, 0)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(63, 35)
        Me.BtnSave.TabIndex = 0
        Me.BtnSave.Text = "Guardar"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnClose.Location = New System.Drawing.Point(629, 0)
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblCode, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblVehicleType, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbVehicleType, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtCode, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtNotes, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LblNotes, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LblYear, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtYear, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbBrand, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbModel, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblBrand, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblModel, 2, 1)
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
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(652, 138)
        Me.TableLayoutPanel1.TabIndex = 46
        '
        'LblCode
        '
        Me.LblCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCode.Location = New System.Drawing.Point(3, 0)
        Me.LblCode.Name = "LblCode"
        Me.LblCode.Size = New System.Drawing.Size(134, 25)
        Me.LblCode.TabIndex = 20
        Me.LblCode.Text = "Placa"
        Me.LblCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblVehicleType
        '
        Me.LblVehicleType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblVehicleType.Location = New System.Drawing.Point(323, 0)
        Me.LblVehicleType.Name = "LblVehicleType"
        Me.LblVehicleType.Size = New System.Drawing.Size(134, 25)
        Me.LblVehicleType.TabIndex = 27
        Me.LblVehicleType.Text = "Tipo"
        Me.LblVehicleType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbVehicleType
        '
        Me.CmbVehicleType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbVehicleType.FormattingEnabled = True
        Me.CmbVehicleType.Location = New System.Drawing.Point(463, 3)
        Me.CmbVehicleType.Name = "CmbVehicleType"
        Me.CmbVehicleType.Size = New System.Drawing.Size(174, 21)
        Me.CmbVehicleType.TabIndex = 1
        '
        'TxtCode
        '
        Me.TxtCode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtCode.Location = New System.Drawing.Point(143, 3)
        Me.TxtCode.Name = "TxtCode"
        Me.TxtCode.Size = New System.Drawing.Size(174, 20)
        Me.TxtCode.TabIndex = 0
        '
        'TxtNotes
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TxtNotes, 3)
        Me.TxtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtNotes.Location = New System.Drawing.Point(143, 78)
        Me.TxtNotes.Multiline = True
        Me.TxtNotes.Name = "TxtNotes"
        Me.TableLayoutPanel1.SetRowSpan(Me.TxtNotes, 2)
        Me.TxtNotes.Size = New System.Drawing.Size(494, 44)
        Me.TxtNotes.TabIndex = 30
        '
        'LblNotes
        '
        Me.LblNotes.Location = New System.Drawing.Point(3, 75)
        Me.LblNotes.Name = "LblNotes"
        Me.LblNotes.Size = New System.Drawing.Size(134, 25)
        Me.LblNotes.TabIndex = 31
        Me.LblNotes.Text = "Notas"
        Me.LblNotes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblYear
        '
        Me.LblYear.Location = New System.Drawing.Point(3, 50)
        Me.LblYear.Name = "LblYear"
        Me.LblYear.Size = New System.Drawing.Size(134, 25)
        Me.LblYear.TabIndex = 28
        Me.LblYear.Text = "Año"
        Me.LblYear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtYear
        '
        Me.TxtYear.Location = New System.Drawing.Point(143, 53)
        Me.TxtYear.Name = "TxtYear"
        Me.TxtYear.Size = New System.Drawing.Size(174, 20)
        Me.TxtYear.TabIndex = 3
        '
        'CmbBrand
        '
        Me.CmbBrand.FormattingEnabled = True
        Me.CmbBrand.Location = New System.Drawing.Point(143, 28)
        Me.CmbBrand.Name = "CmbBrand"
        Me.CmbBrand.Size = New System.Drawing.Size(174, 21)
        Me.CmbBrand.TabIndex = 32
        '
        'CmbModel
        '
        Me.CmbModel.FormattingEnabled = True
        Me.CmbModel.Location = New System.Drawing.Point(463, 28)
        Me.CmbModel.Name = "CmbModel"
        Me.CmbModel.Size = New System.Drawing.Size(174, 21)
        Me.CmbModel.TabIndex = 2
        '
        'LblBrand
        '
        Me.LblBrand.Location = New System.Drawing.Point(3, 25)
        Me.LblBrand.Name = "LblBrand"
        Me.LblBrand.Size = New System.Drawing.Size(134, 25)
        Me.LblBrand.TabIndex = 29
        Me.LblBrand.Text = "Marca"
        Me.LblBrand.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblModel
        '
        Me.LblModel.Location = New System.Drawing.Point(323, 25)
        Me.LblModel.Name = "LblModel"
        Me.LblModel.Size = New System.Drawing.Size(134, 25)
        Me.LblModel.TabIndex = 25
        Me.LblModel.Text = "Modelo"
        Me.LblModel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GrpInformacion
        '
        Me.GrpInformacion.Controls.Add(Me.TableLayoutPanel1)
        Me.GrpInformacion.Location = New System.Drawing.Point(11, 41)
        Me.GrpInformacion.Name = "GrpInformacion"
        Me.GrpInformacion.Size = New System.Drawing.Size(669, 177)
        Me.GrpInformacion.TabIndex = 0
        Me.GrpInformacion.TabStop = False
        Me.GrpInformacion.Text = "GroupBox1"
        '
        'CreateEditVehiclesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(688, 225)
        Me.Controls.Add(Me.GrpInformacion)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "CreateEditVehiclesForm"
        Me.Text = "CreateEditVehiclesForm"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.GrpInformacion.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As Panel
    Friend WithEvents BtnSave As Button
    Friend WithEvents BtnClose As Button
    Friend WithEvents LblTitle As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LblCode As Label
    Friend WithEvents LblModel As Label
    Friend WithEvents LblYear As Label
    Friend WithEvents LblVehicleType As Label
    Friend WithEvents CmbVehicleType As ComboBox
    Friend WithEvents GrpInformacion As GroupBox
    Friend WithEvents TxtCode As TextBox
    Friend WithEvents TxtYear As TextBox
    Friend WithEvents CmbModel As ComboBox
    Friend WithEvents LblBrand As Label
    Friend WithEvents TxtNotes As TextBox
    Friend WithEvents LblNotes As Label
    Friend WithEvents CmbBrand As ComboBox
End Class
