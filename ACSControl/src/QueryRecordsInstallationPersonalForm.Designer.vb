<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QueryRecordsInstallationPersonalForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(QueryRecordsInstallationPersonalForm))
        Me.PanelDetail = New System.Windows.Forms.Panel()
        Me.BRIVIVIADatagridControl1 = New TorreVo.BRIVIVIADatagridControl()
        Me.PanelHeader = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.RBtnVisits = New System.Windows.Forms.RadioButton()
        Me.RBtnPersonal = New System.Windows.Forms.RadioButton()
        Me.RbtnAll = New System.Windows.Forms.RadioButton()
        Me.BtnSearch = New System.Windows.Forms.Button()
        Me.PanelUserData = New System.Windows.Forms.Panel()
        Me.GroupBoxInfo = New System.Windows.Forms.GroupBox()
        Me.BtnSalidaManual = New System.Windows.Forms.Button()
        Me.FotoPictureBox = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblTitle = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LblPathMenu = New System.Windows.Forms.Label()
        Me.PanelDetail.SuspendLayout()
        Me.PanelHeader.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelUserData.SuspendLayout()
        Me.GroupBoxInfo.SuspendLayout()
        CType(Me.FotoPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelDetail
        '
        Me.PanelDetail.BackColor = System.Drawing.SystemColors.Control
        Me.PanelDetail.Controls.Add(Me.BRIVIVIADatagridControl1)
        Me.PanelDetail.Controls.Add(Me.PanelUserData)
        Me.PanelDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDetail.Location = New System.Drawing.Point(0, 68)
        Me.PanelDetail.Name = "PanelDetail"
        Me.PanelDetail.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelDetail.Size = New System.Drawing.Size(831, 485)
        Me.PanelDetail.TabIndex = 37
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
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteAgregar = False
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteCambiarTamanoFila = False
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteEditar = False
        Me.BRIVIVIADatagridControl1.BRIVIVIAPermiteEliminar = False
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
        Me.BRIVIVIADatagridControl1.BRIVIVIATipoDeEdicion = TorreVo.BRIVIVIADatagridControl.TipoEdicion.EnFormulario
        Me.BRIVIVIADatagridControl1.BRIVIVIATipoSeleccion = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.BRIVIVIADatagridControl1.BRIVIVIATituloAgregar = "Agregar"
        Me.BRIVIVIADatagridControl1.BRIVIVIATituloEdicion = "Editar"
        Me.BRIVIVIADatagridControl1.BRIVIVIATituloEliminar = "Eliminar"
        Me.BRIVIVIADatagridControl1.BRIVIVIATituloVer = "Ver"
        Me.BRIVIVIADatagridControl1.BRIVIVIAVerColumnasCantidadMaxima = 10
        Me.BRIVIVIADatagridControl1.CCLverColumnasVisualizarTodas = True
        Me.BRIVIVIADatagridControl1.BRIVIVIAVisualizarArchivoDeExcel = True
        Me.BRIVIVIADatagridControl1.Size = New System.Drawing.Size(599, 477)
        Me.BRIVIVIADatagridControl1.TabIndex = 42
        Me.BRIVIVIADatagridControl1.TipoModificacionActual = TorreVo.BRIVIVIADatagridControl.TipoDeModificacionActual.SinModificacion
        '
        'PanelHeader
        '
        Me.PanelHeader.BackColor = System.Drawing.Color.Transparent
        Me.PanelHeader.Controls.Add(Me.Panel1)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 32)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Padding = New System.Windows.Forms.Padding(4, 4, 4, 0)
        Me.PanelHeader.Size = New System.Drawing.Size(831, 36)
        Me.PanelHeader.TabIndex = 35
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RBtnVisits)
        Me.Panel1.Controls.Add(Me.RBtnPersonal)
        Me.Panel1.Controls.Add(Me.RbtnAll)
        Me.Panel1.Controls.Add(Me.BtnSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(4, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(823, 32)
        Me.Panel1.TabIndex = 20
        '
        'RBtnVisits
        '
        Me.RBtnVisits.AutoSize = True
        Me.RBtnVisits.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RBtnVisits.Location = New System.Drawing.Point(169, 8)
        Me.RBtnVisits.Name = "RBtnVisits"
        Me.RBtnVisits.Size = New System.Drawing.Size(70, 17)
        Me.RBtnVisits.TabIndex = 41
        Me.RBtnVisits.Text = "Visitantes"
        Me.RBtnVisits.UseVisualStyleBackColor = True
        '
        'RBtnPersonal
        '
        Me.RBtnPersonal.AutoSize = True
        Me.RBtnPersonal.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RBtnPersonal.Location = New System.Drawing.Point(97, 8)
        Me.RBtnPersonal.Name = "RBtnPersonal"
        Me.RBtnPersonal.Size = New System.Drawing.Size(66, 17)
        Me.RBtnPersonal.TabIndex = 40
        Me.RBtnPersonal.Text = "Personal"
        Me.RBtnPersonal.UseVisualStyleBackColor = True
        '
        'RbtnAll
        '
        Me.RbtnAll.AutoSize = True
        Me.RbtnAll.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RbtnAll.Checked = True
        Me.RbtnAll.Location = New System.Drawing.Point(36, 8)
        Me.RbtnAll.Name = "RbtnAll"
        Me.RbtnAll.Size = New System.Drawing.Size(55, 17)
        Me.RbtnAll.TabIndex = 39
        Me.RbtnAll.TabStop = True
        Me.RbtnAll.Text = "Todas"
        Me.RbtnAll.UseVisualStyleBackColor = True
        '
        'BtnSearch
        '
        Me.BtnSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnSearch.Image = CType(resources.GetObject("BtnSearch.Image"), System.Drawing.Image)
        Me.BtnSearch.Location = New System.Drawing.Point(741, 0)
        Me.BtnSearch.Name = "BtnSearch"
        Me.BtnSearch.Size = New System.Drawing.Size(82, 32)
        Me.BtnSearch.TabIndex = 0
        Me.BtnSearch.Text = "SEARCH"
        Me.BtnSearch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSearch.UseVisualStyleBackColor = True
        '
        'PanelUserData
        '
        Me.PanelUserData.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PanelUserData.Controls.Add(Me.GroupBoxInfo)
        Me.PanelUserData.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelUserData.Location = New System.Drawing.Point(603, 4)
        Me.PanelUserData.Name = "PanelUserData"
        Me.PanelUserData.Size = New System.Drawing.Size(224, 477)
        Me.PanelUserData.TabIndex = 41
        '
        'GroupBoxInfo
        '
        Me.GroupBoxInfo.Controls.Add(Me.BtnSalidaManual)
        Me.GroupBoxInfo.Controls.Add(Me.FotoPictureBox)
        Me.GroupBoxInfo.Controls.Add(Me.Label2)
        Me.GroupBoxInfo.Location = New System.Drawing.Point(6, 6)
        Me.GroupBoxInfo.Name = "GroupBoxInfo"
        Me.GroupBoxInfo.Size = New System.Drawing.Size(214, 224)
        Me.GroupBoxInfo.TabIndex = 1
        Me.GroupBoxInfo.TabStop = False
        Me.GroupBoxInfo.Text = "Informacion Adicional"
        '
        'BtnSalidaManual
        '
        Me.BtnSalidaManual.Location = New System.Drawing.Point(6, 191)
        Me.BtnSalidaManual.Name = "BtnSalidaManual"
        Me.BtnSalidaManual.Size = New System.Drawing.Size(202, 23)
        Me.BtnSalidaManual.TabIndex = 2
        Me.BtnSalidaManual.Text = "Salida Manual"
        Me.BtnSalidaManual.UseVisualStyleBackColor = True
        '
        'FotoPictureBox
        '
        Me.FotoPictureBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FotoPictureBox.Image = My.Resources.Resources.webcam_logo
        Me.FotoPictureBox.Location = New System.Drawing.Point(6, 19)
        Me.FotoPictureBox.Name = "FotoPictureBox"
        Me.FotoPictureBox.Size = New System.Drawing.Size(200, 150)
        Me.FotoPictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.FotoPictureBox.TabIndex = 0
        Me.FotoPictureBox.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 166)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(199, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "________________________________"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LblTitle)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(831, 32)
        Me.Panel2.TabIndex = 34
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
        Me.Panel3.Location = New System.Drawing.Point(0, 553)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(831, 24)
        Me.Panel3.TabIndex = 36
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
        'QueryRecordsInstallationPersonalForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(831, 577)
        Me.Controls.Add(Me.PanelDetail)
        Me.Controls.Add(Me.PanelHeader)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "QueryRecordsInstallationPersonalForm"
        Me.Text = "QueryRecordsInstallationPersonalForm"
        Me.PanelDetail.ResumeLayout(False)
        Me.PanelHeader.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.PanelUserData.ResumeLayout(False)
        Me.GroupBoxInfo.ResumeLayout(False)
        Me.GroupBoxInfo.PerformLayout()
        CType(Me.FotoPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelDetail As Panel
    Friend WithEvents PanelHeader As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents BtnSearch As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents LblTitle As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents LblPathMenu As Label
    Friend WithEvents BRIVIVIADatagridControl1 As TorreVo.BRIVIVIADatagridControl
    Friend WithEvents PanelUserData As Panel
    Friend WithEvents GroupBoxInfo As GroupBox
    Friend WithEvents BtnSalidaManual As Button
    Friend WithEvents FotoPictureBox As PictureBox
    Friend WithEvents Label2 As Label
    Friend WithEvents RBtnVisits As RadioButton
    Friend WithEvents RBtnPersonal As RadioButton
    Friend WithEvents RbtnAll As RadioButton
End Class
