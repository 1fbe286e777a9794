<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryMenuItemsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryMenuItemsForm))
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnSearch = New System.Windows.Forms.Button()
        Me.GrpSearch = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblName = New System.Windows.Forms.Label()
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.TxtResource = New System.Windows.Forms.TextBox()
        Me.LblResource = New System.Windows.Forms.Label()
        Me.TxtRoot = New System.Windows.Forms.TextBox()
        Me.LblRoot = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LblPathMenu = New System.Windows.Forms.Label()
        Me.miniToolStrip = New System.Windows.Forms.StatusStrip()
        Me.TlsDgvCount = New System.Windows.Forms.ToolStripStatusLabel()
        Me.BRIVIVIADatagridControl1 = New TorreVo.BRIVIVIADatagridControl()
        Me.PanelDetail = New System.Windows.Forms.Panel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.PanelHeader.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GrpSearch.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelDetail.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelHeader
        '
        Me.PanelHeader.BackColor = System.Drawing.Color.Transparent
        Me.PanelHeader.Controls.Add(Me.Panel1)
        Me.PanelHeader.Controls.Add(Me.GrpSearch)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 32)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Padding = New System.Windows.Forms.Padding(4, 4, 4, 0)
        Me.PanelHeader.Size = New System.Drawing.Size(805, 128)
        Me.PanelHeader.TabIndex = 23
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtnSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(4, 96)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(797, 32)
        Me.Panel1.TabIndex = 20
        '
        'BtnSearch
        '
        Me.BtnSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnSearch.Image = CType(resources.GetObject("BtnSearch.Image"), System.Drawing.Image)
        Me.BtnSearch.Location = New System.Drawing.Point(715, 0)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(82, 32)
        Me.BtnSearch.TabIndex = 9
        Me.BtnSearch.Text = "SEARCH"
        Me.BtnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSearch.UseVisualStyleBackColor = True
        '
        'GrpSearch
        '
        Me.GrpSearch.Controls.Add(Me.TableLayoutPanel1)
        Me.GrpSearch.Location = New System.Drawing.Point(15, 6)
        Me.GrpSearch.Name = "GrpSearch"
        Me.GrpSearch.Size = New System.Drawing.Size(686, 89)
        Me.GrpSearch.TabIndex = 19
        Me.GrpSearch.TabStop = False
        Me.GrpSearch.Text = "GroupBox1"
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
        Me.TableLayoutPanel1.Controls.Add(Me.TxtName, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtResource, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LblResource, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TxtRoot, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LblRoot, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 19)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(662, 57)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'TxtName
        '
        Me.TxtName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtName.Location = New System.Drawing.Point(143, 3)
        Me.TxtName.Name = "TxtName"
        Me.TxtName.Size = New System.Drawing.Size(174, 20)
        Me.TxtName.TabIndex = 1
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
        'TxtRoot
        '
        Me.TxtRoot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtRoot.Location = New System.Drawing.Point(463, 3)
        Me.TxtRoot.Name = "TxtRoot"
        Me.TxtRoot.Size = New System.Drawing.Size(174, 20)
        Me.TxtRoot.TabIndex = 4
        '
        'LblRoot
        '
        Me.LblRoot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblRoot.Location = New System.Drawing.Point(323, 0)
        Me.LblRoot.Name = "LblRoot"
        Me.LblRoot.Size = New System.Drawing.Size(134, 25)
        Me.LblRoot.TabIndex = 26
        Me.LblRoot.Text = "Raíz"
        Me.LblRoot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(805, 32)
        Me.Panel2.TabIndex = 5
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
        Me.Panel3.Location = New System.Drawing.Point(0, 456)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(805, 24)
        Me.Panel3.TabIndex = 24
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
        'miniToolStrip
        '
        Me.miniToolStrip.AutoSize = False
        Me.miniToolStrip.BackColor = System.Drawing.Color.White
        Me.miniToolStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.miniToolStrip.Location = New System.Drawing.Point(799, 23)
        Me.miniToolStrip.Name = "miniToolStrip"
        Me.miniToolStrip.Size = New System.Drawing.Size(797, 22)
        Me.miniToolStrip.TabIndex = 4
        '
        'TlsDgvCount
        '
        Me.TlsDgvCount.Name = "TlsDgvCount"
        Me.TlsDgvCount.Size = New System.Drawing.Size(32, 17)
        Me.TlsDgvCount.Text = "Listo"
        '
        'BRIVIVIADatagridControl1
        '
        Me.BRIVIVIADatagridControl1.BackColor = System.Drawing.Color.Transparent
        Me.BRIVIVIADatagridControl1.CantidadTotalFilasEstimadas = CType(0, Long)
        Me.BRIVIVIADatagridControl1.CeldaConError = False
        Me.BRIVIVIADatagridControl1.ConfimandoCambios = False
        Me.BRIVIVIADatagridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BRIVIVIADatagridControl1.Filtro = "True"
        Me.BRIVIVIADatagridControl1.Location = New System.Drawing.Point(4, 4)
        Me.BRIVIVIADatagridControl1.MensajeError = ""
        Me.BRIVIVIADatagridControl1.Name = "BRIVIVIADatagridControl1"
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
        Me.BRIVIVIADatagridControl1.Size = New System.Drawing.Size(797, 288)
        Me.BRIVIVIADatagridControl1.TabIndex = 6
        Me.BRIVIVIADatagridControl1.TipoModificacionActual = TorreVo.BRIVIVIADatagridControl.TipoDeModificacionActual.SinModificacion
        '
        'PanelDetail
        '
        Me.PanelDetail.BackColor = System.Drawing.SystemColors.Control
        Me.PanelDetail.Controls.Add(Me.BRIVIVIADatagridControl1)
        Me.PanelDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDetail.Location = New System.Drawing.Point(0, 160)
        Me.PanelDetail.Name = "PanelDetail"
        Me.PanelDetail.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelDetail.Size = New System.Drawing.Size(805, 296)
        Me.PanelDetail.TabIndex = 25
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.White
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TlsDgvCount})
        Me.StatusStrip1.Location = New System.Drawing.Point(4, 270)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(797, 22)
        Me.StatusStrip1.TabIndex = 4
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'QueryMenuItemsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(805, 480)
        Me.Controls.Add(Me.PanelDetail)
        Me.Controls.Add(Me.PanelHeader)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "QueryMenuItemsForm"
        Me.Text = "QueryMenuItemsForm"
        Me.PanelHeader.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GrpSearch.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.PanelDetail.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelHeader As Panel
    Friend WithEvents BtnSearch As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents LblTitle As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents LblPathMenu As Label
    Friend WithEvents GrpSearch As GroupBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LblName As Label
    Friend WithEvents TxtName As TextBox
    Friend WithEvents TxtResource As TextBox
    Friend WithEvents LblResource As Label
    Friend WithEvents LblRoot As Label
    Friend WithEvents TxtRoot As TextBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents miniToolStrip As StatusStrip
    Friend WithEvents TlsDgvCount As ToolStripStatusLabel
    Friend WithEvents BRIVIVIADatagridControl1 As TorreVo.BRIVIVIADatagridControl
    Friend WithEvents PanelDetail As Panel
    Friend WithEvents StatusStrip1 As StatusStrip
End Class
