<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QuerySyncFlowForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QuerySyncFlowForm))
        Me.BRIVIVIADatagridControl1 = New TorreVo.BRIVIVIADatagridControl()
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnSearch = New System.Windows.Forms.Button()
        Me.GrpSearch = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LblName = New System.Windows.Forms.Label()
        Me.TxtName = New System.Windows.Forms.TextBox()
        Me.LblPathMenu = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.PanelDetail = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PanelHeader.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GrpSearch.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.PanelDetail.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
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
        Me.BRIVIVIADatagridControl1.Size = New System.Drawing.Size(791, 352)
        Me.BRIVIVIADatagridControl1.TabIndex = 6
        Me.BRIVIVIADatagridControl1.TipoModificacionActual = TorreVo.BRIVIVIADatagridControl.TipoDeModificacionActual.SinModificacion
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
        Me.PanelHeader.Size = New System.Drawing.Size(799, 128)
        Me.PanelHeader.TabIndex = 29
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtnSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(4, 96)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(791, 32)
        Me.Panel1.TabIndex = 20
        '
        'BtnSearch
        '
        Me.BtnSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnSearch.Image = CType(resources.GetObject("BtnSearch.Image"), System.Drawing.Image)
        Me.BtnSearch.Location = New System.Drawing.Point(709, 0)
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
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LblPathMenu)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 496)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(799, 24)
        Me.Panel3.TabIndex = 30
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
        'PanelDetail
        '
        Me.PanelDetail.BackColor = System.Drawing.SystemColors.Control
        Me.PanelDetail.Controls.Add(Me.BRIVIVIADatagridControl1)
        Me.PanelDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDetail.Location = New System.Drawing.Point(0, 160)
        Me.PanelDetail.Name = "PanelDetail"
        Me.PanelDetail.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelDetail.Size = New System.Drawing.Size(799, 360)
        Me.PanelDetail.TabIndex = 31
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(799, 32)
        Me.Panel2.TabIndex = 28
        '
        'QuerySyncFlowForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(799, 520)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.PanelDetail)
        Me.Controls.Add(Me.PanelHeader)
        Me.Controls.Add(Me.Panel2)
        Me.Name = "QuerySyncFlowForm"
        Me.Text = "QuerySyncFlowForm"
        Me.PanelHeader.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GrpSearch.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.PanelDetail.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BRIVIVIADatagridControl1 As TorreVo.BRIVIVIADatagridControl
    Friend WithEvents PanelHeader As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents BtnSearch As Button
    Friend WithEvents GrpSearch As GroupBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents LblName As Label
    Friend WithEvents TxtName As TextBox
    Friend WithEvents LblPathMenu As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents LblTitle As Label
    Friend WithEvents PanelDetail As Panel
    Friend WithEvents Panel2 As Panel
End Class
