<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryRecordsForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryRecordsForm))
        Me.PanelDetail = New System.Windows.Forms.Panel()
        Me.BRIVIVIADatagridControl1 = New TorreVo.BRIVIVIADatagridControl()
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.GrpInformacion = New System.Windows.Forms.GroupBox()
        Me.GrpDate = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblEndDate = New System.Windows.Forms.Label()
        Me.LblStartDate = New System.Windows.Forms.Label()
        Me.DtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.DtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.ChkDates = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblBranches = New System.Windows.Forms.Label()
        Me.LblCities = New System.Windows.Forms.Label()
        Me.LblName = New System.Windows.Forms.Label()
        Me.TxtUid = New System.Windows.Forms.TextBox()
        Me.LblUid = New System.Windows.Forms.Label()
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.CmbCities = New System.Windows.Forms.ComboBox()
        Me.CmbBranches = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnSearch = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LblPathMenu = New System.Windows.Forms.Label()
        Me.PanelDetail.SuspendLayout()
        Me.PanelHeader.SuspendLayout()
        Me.GrpInformacion.SuspendLayout()
        Me.GrpDate.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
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
        Me.PanelDetail.Location = New System.Drawing.Point(0, 224)
        Me.PanelDetail.Name = "PanelDetail"
        Me.PanelDetail.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelDetail.Size = New System.Drawing.Size(725, 230)
        Me.PanelDetail.TabIndex = 33
        '
        'BRIVIVIADatagridControl1
        '
        Me.BRIVIVIADatagridControl1.BackColor = System.Drawing.Color.Transparent
        Me.BRIVIVIADatagridControl1.CantidadTotalFilasEstimadas = 0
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
        Me.BRIVIVIADatagridControl1.BRIVIVIATipoAdicionColumnas = TorreVo.BRIVIVIADatagridControl.TipoAdicionColumnas.Automatico
        Me.BRIVIVIADatagridControl1.BRIVIVIATipoDeAdicion = TorreVo.BRIVIVIADatagridControl.TipoAdicion.EnGrilla
        Me.BRIVIVIADatagridControl1.BRIVIVIATipoDeEdicion = TorreVo.BRIVIVIADatagridControl.TipoEdicion.EnGrilla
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
        Me.BRIVIVIADatagridControl1.Size = New System.Drawing.Size(717, 222)
        Me.BRIVIVIADatagridControl1.TabIndex = 7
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
        Me.PanelHeader.Size = New System.Drawing.Size(725, 192)
        Me.PanelHeader.TabIndex = 31
        '
        'GrpInformacion
        '
        Me.GrpInformacion.Controls.Add(Me.GrpDate)
        Me.GrpInformacion.Controls.Add(Me.TableLayoutPanel1)
        Me.GrpInformacion.Location = New System.Drawing.Point(25, 7)
        Me.GrpInformacion.Name = "GrpInformacion"
        Me.GrpInformacion.Size = New System.Drawing.Size(669, 147)
        Me.GrpInformacion.TabIndex = 21
        Me.GrpInformacion.TabStop = False
        Me.GrpInformacion.Text = "GroupBox1"
        '
        'GrpDate
        '
        Me.GrpDate.Controls.Add(Me.TableLayoutPanel3)
        Me.GrpDate.Controls.Add(Me.ChkDates)
        Me.GrpDate.Location = New System.Drawing.Point(357, 10)
        Me.GrpDate.Name = "GrpDate"
        Me.GrpDate.Size = New System.Drawing.Size(286, 96)
        Me.GrpDate.TabIndex = 47
        Me.GrpDate.TabStop = False
        Me.GrpDate.Text = "Date Created"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 42.61604!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 57.38396!))
        Me.TableLayoutPanel3.Controls.Add(Me.LblEndDate, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.LblStartDate, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.DtpStartDate, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.DtpEndDate, 1, 1)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(37, 25)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(237, 56)
        Me.TableLayoutPanel3.TabIndex = 19
        '
        'LblEndDate
        '
        Me.LblEndDate.AutoSize = True
        Me.LblEndDate.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblEndDate.Location = New System.Drawing.Point(33, 28)
        Me.LblEndDate.Name = "LblEndDate"
        Me.LblEndDate.Size = New System.Drawing.Size(65, 28)
        Me.LblEndDate.TabIndex = 15
        Me.LblEndDate.Text = "DATE_END"
        Me.LblEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblStartDate
        '
        Me.LblStartDate.AutoSize = True
        Me.LblStartDate.Dock = System.Windows.Forms.DockStyle.Right
        Me.LblStartDate.Location = New System.Drawing.Point(23, 0)
        Me.LblStartDate.Name = "LblStartDate"
        Me.LblStartDate.Size = New System.Drawing.Size(75, 28)
        Me.LblStartDate.TabIndex = 14
        Me.LblStartDate.Text = "DATE_BEGIN"
        Me.LblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DtpStartDate
        '
        Me.DtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpStartDate.Location = New System.Drawing.Point(104, 3)
        Me.DtpStartDate.Name = "DtpStartDate"
        Me.DtpStartDate.Size = New System.Drawing.Size(130, 20)
        Me.DtpStartDate.TabIndex = 16
        '
        'DtpEndDate
        '
        Me.DtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpEndDate.Location = New System.Drawing.Point(104, 31)
        Me.DtpEndDate.Name = "DtpEndDate"
        Me.DtpEndDate.Size = New System.Drawing.Size(130, 20)
        Me.DtpEndDate.TabIndex = 17
        '
        'ChkDates
        '
        Me.ChkDates.AutoSize = True
        Me.ChkDates.Location = New System.Drawing.Point(16, 25)
        Me.ChkDates.Name = "ChkDates"
        Me.ChkDates.Size = New System.Drawing.Size(15, 14)
        Me.ChkDates.TabIndex = 5
        Me.ChkDates.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 82.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LblBranches, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LblCities, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LblName, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtUid, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblUid, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtName, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbCities, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.CmbBranches, 1, 3)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 16)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(329, 106)
        Me.TableLayoutPanel1.TabIndex = 46
        '
        'LblBranches
        '
        Me.LblBranches.Location = New System.Drawing.Point(3, 75)
        Me.LblBranches.Name = "LblBranches"
        Me.LblBranches.Size = New System.Drawing.Size(134, 25)
        Me.LblBranches.TabIndex = 28
        Me.LblBranches.Text = "Sucursales"
        Me.LblBranches.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblCities
        '
        Me.LblCities.Location = New System.Drawing.Point(3, 50)
        Me.LblCities.Name = "LblCities"
        Me.LblCities.Size = New System.Drawing.Size(134, 25)
        Me.LblCities.TabIndex = 28
        Me.LblCities.Text = "Ciudades"
        Me.LblCities.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblName
        '
        Me.LblName.Location = New System.Drawing.Point(3, 25)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(134, 25)
        Me.LblName.TabIndex = 27
        Me.LblName.Text = "Nombre"
        Me.LblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtUid
        '
        Me.TxtUid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtUid.Location = New System.Drawing.Point(143, 3)
        Me.TxtUid.Name = "TxtUid"
        Me.TxtUid.Size = New System.Drawing.Size(174, 20)
        Me.TxtUid.TabIndex = 3
        '
        'LblUid
        '
        Me.LblUid.Location = New System.Drawing.Point(3, 0)
        Me.LblUid.Name = "LblUid"
        Me.LblUid.Size = New System.Drawing.Size(134, 25)
        Me.LblUid.TabIndex = 26
        Me.LblUid.Text = "Identificación"
        Me.LblUid.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TxtName
        '
        Me.TxtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtName.Location = New System.Drawing.Point(143, 28)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(174, 20)
        Me.TxtName.TabIndex = 27
        '
        'CmbCities
        '
        Me.CmbCities.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbCities.FormattingEnabled = True
        Me.CmbCities.Location = New System.Drawing.Point(143, 53)
        Me.CmbCities.Name = "CmbCities"
        Me.CmbCities.Size = New System.Drawing.Size(174, 21)
        Me.CmbCities.TabIndex = 28
        '
        'CmbBranches
        '
        Me.CmbBranches.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbBranches.FormattingEnabled = True
        Me.CmbBranches.Location = New System.Drawing.Point(143, 78)
        Me.CmbBranches.Name = "CmbBranches"
        Me.CmbBranches.Size = New System.Drawing.Size(174, 21)
        Me.CmbBranches.TabIndex = 29
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtnSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(4, 160)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(717, 32)
        Me.Panel1.TabIndex = 20
        '
        'BtnSearch
        '
        Me.BtnSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnSearch.Image = CType(resources.GetObject("BtnSearch.Image"), System.Drawing.Image)
        Me.BtnSearch.Location = New System.Drawing.Point(635, 0)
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
        Me.Panel2.Size = New System.Drawing.Size(725, 32)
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
        Me.Panel3.Location = New System.Drawing.Point(0, 454)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(725, 24)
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
        'QueryRecordsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(725, 478)
        Me.Controls.Add(Me.PanelDetail)
        Me.Controls.Add(Me.PanelHeader)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "QueryRecordsForm"
        Me.Text = "QueryRecordsForm"
        Me.PanelDetail.ResumeLayout(False)
        Me.PanelHeader.ResumeLayout(False)
        Me.GrpInformacion.ResumeLayout(False)
        Me.GrpDate.ResumeLayout(False)
        Me.GrpDate.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelDetail As System.Windows.Forms.Panel
    Friend WithEvents PanelHeader As System.Windows.Forms.Panel
    Friend WithEvents GrpInformacion As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblUid As System.Windows.Forms.Label
    Friend WithEvents TxtUid As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BtnSearch As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LblTitle As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents LblPathMenu As System.Windows.Forms.Label
    Friend WithEvents BRIVIVIADatagridControl1 As TorreVo.BRIVIVIADatagridControl
    Friend WithEvents GrpDate As GroupBox
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents LblEndDate As Label
    Friend WithEvents LblStartDate As Label
    Friend WithEvents ChkDates As CheckBox
    Friend WithEvents DtpStartDate As DateTimePicker
    Friend WithEvents DtpEndDate As DateTimePicker
    Friend WithEvents LblName As Label
    Friend WithEvents TxtName As TextBox
    Friend WithEvents CmbCities As ComboBox
    Friend WithEvents CmbBranches As ComboBox
    Friend WithEvents LblBranches As Label
    Friend WithEvents LblCities As Label
End Class
