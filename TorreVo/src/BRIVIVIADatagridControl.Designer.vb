Partial Class BRIVIVIADatagridControl
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents dsDatagridControl As TorreVo.DatagridControlDataSet
    Friend WithEvents bsDatagridControl As System.Windows.Forms.BindingSource
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblTotal As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnEditarRegistro As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnEditarCelda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MitOrdenamiento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MitSeleccionarColumnas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFiltro As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents bsPaginacion As System.Windows.Forms.BindingSource
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents btnBorrarFiltros As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerFiltroToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblOrdenamiento As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents dtgControl As BRIVIVIADataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnVer As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnColumnas As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOrdenamiento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmbPaginacionNumeroRegistros As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnActualizar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoverPrimerItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoverItemPrevio As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtPaginacion As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblContadorPaginacion As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnMoverSiguienteItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnMoverUltimoItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnAgregar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEditar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEliminar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeshacer As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExportar As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnGrafico As System.Windows.Forms.ToolStripButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents pnlWaitCursor As System.Windows.Forms.Panel
    Friend WithEvents pbBarraEspera As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Builds the toolbar (add, edit, delete, view menu, export, chart, page size and paging), the
    ''' header panel, the grid bound to the Datos table through bsDatagridControl, the grouped list,
    ''' the wait panel, the context menu and the status bar (total, sort and filter).
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.dsDatagridControl = New TorreVo.DatagridControlDataSet()
        Me.bsDatagridControl = New System.Windows.Forms.BindingSource(Me.components)
        Me.bsPaginacion = New System.Windows.Forms.BindingSource(Me.components)
        Me.BackgroundWorkerList = New System.ComponentModel.BackgroundWorker()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnAgregar = New System.Windows.Forms.ToolStripButton("Agregar") With {.Name = "btnAgregar"}
        Me.btnEditar = New System.Windows.Forms.ToolStripButton("Editar") With {.Name = "btnEditar"}
        Me.btnEliminar = New System.Windows.Forms.ToolStripButton("Eliminar") With {.Name = "btnEliminar"}
        Me.btnDeshacer = New System.Windows.Forms.ToolStripButton("Deshacer") With {.Name = "btnDeshacer", .Visible = False}
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnVer = New System.Windows.Forms.ToolStripDropDownButton("Ver") With {.Name = "btnVer"}
        Me.btnColumnas = New System.Windows.Forms.ToolStripMenuItem("Columnas") With {.Name = "btnColumnas"}
        Me.btnOrdenamiento = New System.Windows.Forms.ToolStripMenuItem("Ordenamiento...") With {.Name = "btnOrdenamiento"}
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAgrupamiento = New System.Windows.Forms.ToolStripMenuItem("Agrupar por") With {.Name = "btnAgrupamiento"}
        Me.btnExportar = New System.Windows.Forms.ToolStripDropDownButton("Exportar") With {.Name = "btnExportar", .ShowDropDownArrow = False}
        Me.btnGrafico = New System.Windows.Forms.ToolStripButton("Gráfico") With {.Name = "btnGrafico"}
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel("Registros")
        Me.cmbPaginacionNumeroRegistros = New System.Windows.Forms.ToolStripComboBox("cmbPaginacionNumeroRegistros") With {.DropDownStyle = ComboBoxStyle.DropDownList, .AutoSize = False, .Width = 60}
        Me.btnActualizar = New System.Windows.Forms.ToolStripButton("Actualizar") With {.Name = "btnActualizar"}
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.btnMoverPrimerItem = New System.Windows.Forms.ToolStripButton("|<") With {.Name = "btnMoverPrimerItem", .ToolTipText = "Primera página"}
        Me.btnMoverItemPrevio = New System.Windows.Forms.ToolStripButton("<") With {.Name = "btnMoverItemPrevio", .ToolTipText = "Página anterior"}
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtPaginacion = New System.Windows.Forms.ToolStripTextBox("txtPaginacion") With {.ReadOnly = True}
        Me.lblContadorPaginacion = New System.Windows.Forms.ToolStripLabel() With {.Name = "lblContadorPaginacion"}
        Me.btnMoverSiguienteItem = New System.Windows.Forms.ToolStripButton(">") With {.Name = "btnMoverSiguienteItem", .ToolTipText = "Página siguiente"}
        Me.btnMoverUltimoItem = New System.Windows.Forms.ToolStripButton(">|") With {.Name = "btnMoverUltimoItem", .ToolTipText = "Última página"}
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PanelMinimizar = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.btnMinimizar = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.dtgControl = New TorreVo.BRIVIVIADataGridView()
        Me.pnlAgrupamiento = New System.Windows.Forms.Panel()
        Me.ListView1 = New TorreVo.BRIVIVIAListView()
        Me.pnlWaitCursor = New System.Windows.Forms.Panel()
        Me.pbBarraEspera = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.btnEditarRegistro = New System.Windows.Forms.ToolStripMenuItem("Editar registro") With {.Name = "btnEditarRegistro"}
        Me.btnEditarCelda = New System.Windows.Forms.ToolStripMenuItem("Editar celda") With {.Name = "btnEditarCelda"}
        Me.MitOrdenamiento = New System.Windows.Forms.ToolStripMenuItem("Ordenamiento...") With {.Name = "MitOrdenamiento"}
        Me.MitSeleccionarColumnas = New System.Windows.Forms.ToolStripMenuItem("Seleccionar columnas...") With {.Name = "MitSeleccionarColumnas"}
        Me.MitCopiarFila = New System.Windows.Forms.ToolStripMenuItem("Copiar fila") With {.Name = "MitCopiarFila"}
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel("Registros:")
        Me.lblTotal = New System.Windows.Forms.ToolStripStatusLabel() With {.Name = "lblTotal"}
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel("Orden:")
        Me.lblOrdenamiento = New System.Windows.Forms.ToolStripStatusLabel() With {.Name = "lblOrdenamiento"}
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton("Filtro")
        Me.btnBorrarFiltros = New System.Windows.Forms.ToolStripMenuItem("Borrar filtros") With {.Name = "btnBorrarFiltros"}
        Me.VerFiltroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem("Ver filtro") With {.Name = "VerFiltroToolStripMenuItem"}
        Me.lblFiltro = New System.Windows.Forms.ToolStripStatusLabel() With {.Name = "lblFiltro"}
        CType(Me.dsDatagridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsDatagridControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsPaginacion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList2: the arrows of btnMinimizar and, at index 3, the filter mark (art missing: blank).
        '
        Me.ImageList2.Images.Add("bullet_arrow_down.png", New Bitmap(16, 16))
        Me.ImageList2.Images.Add("bullet_arrow_up.png", New Bitmap(16, 16))
        Me.ImageList2.Images.Add("ExportToFile", My.Resources.ExportToFile)
        Me.ImageList2.Images.Add("Filter2", My.Resources.Filter2)
        '
        'dsDatagridControl, bsDatagridControl: the grid shows the Datos table.
        '
        Me.dsDatagridControl.DataSetName = "DatagridControlDataSet"
        Me.bsDatagridControl.DataSource = Me.dsDatagridControl
        Me.bsDatagridControl.DataMember = "Datos"
        Me.bsPaginacion.DataSource = Me.dsDatagridControl
        Me.bsPaginacion.DataMember = "paginacion"
        '
        'ToolStrip1
        '
        Me.btnVer.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnColumnas, Me.btnOrdenamiento, Me.ToolStripSeparator1, Me.btnAgrupamiento})
        Me.cmbPaginacionNumeroRegistros.Items.AddRange(New Object() {"50", "100", "Todos"})
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAgregar, Me.btnEditar, Me.btnEliminar, Me.btnDeshacer, Me.ToolStripSeparator2, Me.btnVer, Me.btnExportar, Me.btnGrafico, Me.ToolStripSeparator3, Me.ToolStripLabel1, Me.cmbPaginacionNumeroRegistros, Me.btnActualizar, Me.BindingNavigatorSeparator, Me.btnMoverPrimerItem, Me.btnMoverItemPrevio, Me.BindingNavigatorSeparator1, Me.txtPaginacion, Me.lblContadorPaginacion, Me.btnMoverSiguienteItem, Me.btnMoverUltimoItem, Me.BindingNavigatorSeparator2})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'pnlEncabezado and PanelMinimizar: the host's header panel and the arrow that folds it,
        'both hidden until BRIVIVIAPanelEncabezadoVisible is set.
        '
        Me.pnlEncabezado.Dock = DockStyle.Top
        Me.pnlEncabezado.Height = 60
        Me.pnlEncabezado.Visible = False
        Me.btnMinimizar.Dock = DockStyle.Fill
        Me.btnMinimizar.ImageList = Me.ImageList2
        Me.btnMinimizar.ImageKey = "bullet_arrow_up.png"
        Me.btnMinimizar.Name = "btnMinimizar"
        Me.Panel11.Dock = DockStyle.Right
        Me.Panel11.Width = 24
        Me.Panel11.Controls.Add(Me.btnMinimizar)
        Me.Panel12.Dock = DockStyle.Fill
        Me.PanelMinimizar.Controls.Add(Me.Panel12)
        Me.PanelMinimizar.Controls.Add(Me.Panel11)
        Me.PanelMinimizar.Dock = DockStyle.Top
        Me.PanelMinimizar.Height = 20
        Me.PanelMinimizar.Visible = False
        '
        'dtgControl: its columns come from AgregarColumnas (LoadDataGridControl), never from the data.
        '
        Me.dtgControl.AutoGenerateColumns = False
        Me.dtgControl.AllowUserToAddRows = False
        Me.dtgControl.AllowUserToDeleteRows = False
        Me.dtgControl.BackgroundColor = Color.White
        Me.dtgControl.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dtgControl.DataSource = Me.bsDatagridControl
        Me.dtgControl.Dock = DockStyle.Fill
        Me.dtgControl.Name = "dtgControl"
        '
        'pnlAgrupamiento holds the grouped list; pnlWaitCursor covers the grid while data loads.
        '
        Me.ListView1.Dock = DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.View = View.Details
        Me.ListView1.Name = "ListView1"
        Me.pnlAgrupamiento.Controls.Add(Me.ListView1)
        Me.pnlAgrupamiento.Dock = DockStyle.Fill
        Me.pnlAgrupamiento.Visible = False
        Me.pbBarraEspera.Dock = DockStyle.Fill
        Me.pbBarraEspera.Name = "pbBarraEspera"
        Me.pnlWaitCursor.Controls.Add(Me.pbBarraEspera)
        Me.pnlWaitCursor.BackColor = Color.White
        Me.pnlWaitCursor.Dock = DockStyle.Fill
        Me.pnlWaitCursor.Visible = False
        Me.Button1.Size = New Size(1, 1)
        Me.Panel2.Size = New Size(1, 1)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.dtgControl)
        Me.Panel1.Controls.Add(Me.pnlAgrupamiento)
        Me.Panel1.Controls.Add(Me.pnlWaitCursor)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = DockStyle.Fill
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnEditarRegistro, Me.btnEditarCelda, Me.MitOrdenamiento, Me.MitSeleccionarColumnas, Me.MitCopiarFila})
        '
        'StatusStrip1: row total, sort and filter.
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnBorrarFiltros, Me.VerFiltroToolStripMenuItem})
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblTotal, Me.ToolStripStatusLabel2, Me.lblOrdenamiento, Me.ToolStripDropDownButton1, Me.lblFiltro})
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'BRIVIVIADatagridControl
        '
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.PanelMinimizar)
        Me.Controls.Add(Me.pnlEncabezado)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "BRIVIVIADatagridControl"
        Me.Size = New Size(760, 400)
        CType(Me.dsDatagridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsDatagridControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsPaginacion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
