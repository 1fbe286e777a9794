<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryVehicleRecordsForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryVehicleRecordsForm))
        Me.PanelDetail = New System.Windows.Forms.Panel()
        Me.BRIVIVIADatagridControl1 = New TorreVo.BRIVIVIADatagridControl()
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.GrpInformacion = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblVehicleType = New System.Windows.Forms.Label()
        Me.LblCarrier = New System.Windows.Forms.Label()
        Me.LblVehicle = New System.Windows.Forms.Label()
        Me.LblCities = New System.Windows.Forms.Label()
        Me.CmbVehicleRecordType = New System.Windows.Forms.ComboBox()
        Me.LblCustomer = New System.Windows.Forms.Label()
        Me.CmbCustomer = New System.Windows.Forms.ComboBox()
        Me.CmbCarrier = New System.Windows.Forms.ComboBox()
        Me.CmbCities = New System.Windows.Forms.ComboBox()
        Me.TxtVehicle = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnSearch = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LblPathMenu = New System.Windows.Forms.Label()
        Me.PanelDetail.SuspendLayout()
        Me.PanelHeader.SuspendLayout()
        Me.GrpInformacion.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelDetail
        '
        Me.PanelDetail.BackColor = System.Drawing.SystemColors.Control
        Me.PanelDetail.Controls.Add(Me.BRIVIVIADatagridControl1)
        Me.PanelDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDetail.Location = New System.Drawing.Point(0, 185)
        Me.PanelDetail.Name = "PanelDetail"
        Me.PanelDetail.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelDetail.Size = New System.Drawing.Size(701, 218)
        Me.PanelDetail.TabIndex = 33
        '
        'BRIVIVIADatagridControl1
        '
        Me.BRIVIVIADatagridControl1.BackColor = System.Drawing.Color.Transparent
        Me.BRIVIVIADatagridControl1.CantidadTotalFilasEstimadas = CType(0, Long)
        Me.BRIVIVIADatagridControl1.BRIVIVIAAvanzarConEnterEnGrilla = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAColorFondoTotales = System.Drawing.Color.DarkBlue
        Me.BRIVIVIADatagridControl1.BRIVIVIAColorGrillaEdicion = System.Drawing.Color.Transparent
        Me.BRIVIVIADatagridControl1.BRIVIVIAColorGrillaSoloLectura = System.Drawing.Color.White
        Me.BRIVIVIADatagridControl1.BRIVIVIAColorLetraTotales = System.Drawing.Color.White
        Me.BRIVIVIADatagridControl1.BRIVIVIAContexto = Nothing
        Me.BRIVIVIADatagridControl1.BRIVIVIAEditarConDobleClic = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAHabilitarAgrupacion = True
        Me.BRIVIVIADatagridControl1.BRIVIVIALayoutType = Nothing
        Me.BRIVIVIADatagridControl1.BRIVIVIAModoDeAccesoADatos = TorreVo.BRIVIVIADatagridControl.TipoDeAccesoADatos.EntityFramework
        Me.BRIVIVIADatagridControl1.BRIVIVIAOrdenamientoColumna = ""
        Me.BRIVIVIADatagridControl1.BRIVIVIAPanelEncabezado = Me.PanelHeader
        Me.BRIVIVIADatagridControl1.BRIVIVIAPanelEncabezadoVisible = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteAgregar = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteCambiarTamanoFila = False
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteEditar = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteEliminar = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteExportar = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteExportarExcel = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteGrafico = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteVisualizarColumnas = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteVisualizarOrdenamiento = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteVisualizarVer = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAReInicializarColumnasAlRefrescar = False
        Me.BRIVIVIADatagridControl1.BRIVIVIASeleccionMultiple = False
        Me.BRIVIVIADatagridControl1.BRIVIVIATipoAdicionColumnas = TorreVo.BRIVIVIADatagridControl.TipoAdicionColumnas.Manual
        Me.BRIVIVIADatagridControl1.BRIVIVIATipoDeAdicion = TorreVo.BRIVIVIADatagridControl.TipoAdicion.EnFormulario
        Me.BRIVIVIADatagridControl1.BRIVIVIATipoDeEdicion = TorreVo.BRIVIVIADatagridControl.TipoEdicion.EnFormulario
        Me.BRIVIVIADatagridControl1.BRIVIVIATipoSeleccion = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.BRIVIVIADatagridControl1.BRIVIVIATituloAgregar = "Agregar"
        Me.BRIVIVIADatagridControl1.BRIVIVIATituloEdicion = "Editar"
        Me.BRIVIVIADatagridControl1.BRIVIVIATituloEliminar = "Eliminar"
        Me.BRIVIVIADatagridControl1.BRIVIVIATituloVer = "Ver"
        Me.BRIVIVIADatagridControl1.BRIVIVIAVerColumnasCantidadMaxima = 10
        Me.BRIVIVIADatagridControl1.CCLverColumnasVisualizarTodas = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAVisualizarArchivoDeExcel = True
        Me.BRIVIVIADatagridControl1.CeldaConError = False
        Me.BRIVIVIADatagridControl1.ConfimandoCambios = False
        Me.BRIVIVIADatagridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BRIVIVIADatagridControl1.Filtro = "True"
        Me.BRIVIVIADatagridControl1.Location = New System.Drawing.Point(4, 4)
        Me.BRIVIVIADatagridControl1.MensajeError = ""
        Me.BRIVIVIADatagridControl1.Name = "BRIVIVIADatagridControl1"
        Me.BRIVIVIADatagridControl1.Size = New System.Drawing.Size(693, 210)
        Me.BRIVIVIADatagridControl1.TabIndex = 6
        Me.BRIVIVIADatagridControl1.TipoModificacionActual = TorreVo.BRIVIVIADatagridControl.TipoDeModificacionActual.SinModificacion
        '
        'PanelHeader
        '
        Me.PanelHeader.BackColor = System.Drawing.Color.Transparent
        Me.PanelHeader.Controls.Add(Me.GrpInformacion)
        Me.PanelHeader.Controls.Add(Me.Panel1)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 32)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Padding = New System.Windows.Forms.Padding(4, 4, 4, 0)
        Me.PanelHeader.Size = New System.Drawing.Size(701, 153)
        Me.PanelHeader.TabIndex = 31
        '
        'GrpInformacion
        '
        Me.GrpInformacion.Controls.Add(Me.TableLayoutPanel1)
        Me.GrpInformacion.Location = New System.Drawing.Point(16, 7)
        Me.GrpInformacion.Name = "GrpInformacion"
        Me.GrpInformacion.Size = New System.Drawing.Size(669, 102)
        Me.GrpInformacion.TabIndex = 0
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
        Me.TableLayoutPanel1.Controls.Add(Me.LblVehicleType, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblCarrier, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblVehicle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblCities, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbVehicleRecordType, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblCustomer, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbCustomer, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbCarrier, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbCities, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtVehicle, 1, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(652, 81)
        Me.TableLayoutPanel1.TabIndex = 47
        '
        'LblVehicleType
        '
        Me.LblVehicleType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblVehicleType.Location = New System.Drawing.Point(3, 0)
        Me.LblVehicleType.Name = "LblVehicleType"
        Me.LblVehicleType.Size = New System.Drawing.Size(134, 25)
        Me.LblVehicleType.TabIndex = 20
        Me.LblVehicleType.Text = "Tipo (E/S)"
        Me.LblVehicleType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCarrier
        '
        Me.LblCarrier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCarrier.Location = New System.Drawing.Point(3, 25)
        Me.LblCarrier.Name = "LblCarrier"
        Me.LblCarrier.Size = New System.Drawing.Size(134, 25)
        Me.LblCarrier.TabIndex = 25
        Me.LblCarrier.Text = "Transportador"
        Me.LblCarrier.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'LblCities
        '
        Me.LblCities.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCities.Location = New System.Drawing.Point(323, 25)
        Me.LblCities.Name = "LblCities"
        Me.LblCities.Size = New System.Drawing.Size(134, 25)
        Me.LblCities.TabIndex = 28
        Me.LblCities.Text = "Ciudad"
        Me.LblCities.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbVehicleRecordType
        '
        Me.CmbVehicleRecordType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbVehicleRecordType.FormattingEnabled = True
        Me.CmbVehicleRecordType.Location = New System.Drawing.Point(143, 3)
        Me.CmbVehicleRecordType.Name = "CmbVehicleRecordType"
        Me.CmbVehicleRecordType.Size = New System.Drawing.Size(174, 21)
        Me.CmbVehicleRecordType.TabIndex = 0
        '
        'LblCustomer
        '
        Me.LblCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblCustomer.Location = New System.Drawing.Point(323, 0)
        Me.LblCustomer.Name = "LblCustomer"
        Me.LblCustomer.Size = New System.Drawing.Size(134, 25)
        Me.LblCustomer.TabIndex = 27
        Me.LblCustomer.Text = "Cliente"
        Me.LblCustomer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CmbCustomer
        '
        Me.CmbCustomer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbCustomer.FormattingEnabled = True
        Me.CmbCustomer.Location = New System.Drawing.Point(463, 3)
        Me.CmbCustomer.Name = "CmbCustomer"
        Me.CmbCustomer.Size = New System.Drawing.Size(174, 21)
        Me.CmbCustomer.TabIndex = 1
        '
        'CmbCarrier
        '
        Me.CmbCarrier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbCarrier.FormattingEnabled = True
        Me.CmbCarrier.Location = New System.Drawing.Point(143, 28)
        Me.CmbCarrier.Name = "CmbCarrier"
        Me.CmbCarrier.Size = New System.Drawing.Size(174, 21)
        Me.CmbCarrier.TabIndex = 2
        '
        'CmbCities
        '
        Me.CmbCities.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbCities.FormattingEnabled = True
        Me.CmbCities.Location = New System.Drawing.Point(463, 28)
        Me.CmbCities.Name = "CmbCities"
        Me.CmbCities.Size = New System.Drawing.Size(174, 21)
        Me.CmbCities.TabIndex = 3
        '
        'TxtVehicle
        '
        Me.TxtVehicle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtVehicle.Location = New System.Drawing.Point(143, 53)
        Me.TxtVehicle.Name = "TxtVehicle"
        Me.TxtVehicle.Size = New System.Drawing.Size(174, 20)
        Me.TxtVehicle.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtnSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(4, 121)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(693, 32)
        Me.Panel1.TabIndex = 1
        '
        'BtnSearch
        '
        Me.BtnSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnSearch.Image = CType(resources.GetObject("BtnSearch.Image"), System.Drawing.Image)
        Me.BtnSearch.Location = New System.Drawing.Point(611, 0)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(82, 32)
        Me.BtnSearch.TabIndex = 0
        Me.BtnSearch.Text = "SEARCH"
        Me.BtnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSearch.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(701, 32)
        Me.Panel2.TabIndex = 30
        '
        'LblTitle
        '
        Me.LblTitle.AutoSize = True
        Me.LblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitle.Location = New System.Drawing.Point(7, 10)
        Me.LblTitle.Name = "LblTitle"
        Me.LblTitle.Size = New System.Drawing.Size(43, 20)
        Me.LblTitle.TabIndex = 1
        Me.LblTitle.Text = "Title"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LblPathMenu)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 403)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(701, 24)
        Me.Panel3.TabIndex = 32
        '
        'LblPathMenu
        '
        Me.LblPathMenu.AutoSize = True
        Me.LblPathMenu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPathMenu.Location = New System.Drawing.Point(13, 6)
        Me.LblPathMenu.Name = "LblPathMenu"
        Me.LblPathMenu.Size = New System.Drawing.Size(64, 13)
        Me.LblPathMenu.TabIndex = 0
        Me.LblPathMenu.Text = "PathMenu"
        '
        'QueryVehicleRecordsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(701, 427)
        Me.Controls.Add(Me.PanelDetail)
        Me.Controls.Add(Me.PanelHeader)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "QueryVehicleRecordsForm"
        Me.Text = "QueryVehicleRecordsForm"
        Me.PanelDetail.ResumeLayout(False)
        Me.PanelHeader.ResumeLayout(False)
        Me.GrpInformacion.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelDetail As Panel
    Friend WithEvents BRIVIVIADatagridControl1 As TorreVo.BRIVIVIADatagridControl
    Friend WithEvents PanelHeader As Panel
    Friend WithEvents GrpInformacion As GroupBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents BtnSearch As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents LblTitle As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents LblPathMenu As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LblVehicleType As Label
    Friend WithEvents LblCarrier As Label
    Friend WithEvents LblVehicle As Label
    Friend WithEvents LblCities As Label
    Friend WithEvents CmbVehicleRecordType As ComboBox
    Friend WithEvents LblCustomer As Label
    Friend WithEvents CmbCustomer As ComboBox
    Friend WithEvents CmbCarrier As ComboBox
    Friend WithEvents CmbCities As ComboBox
    Friend WithEvents TxtVehicle As TextBox
End Class
