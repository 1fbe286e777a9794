' A user control that combines a grid (dtgControl), a binding source (bsDatagridControl), a
' dataset (dsDatagridControl) and a toolbar. Most properties store designer settings in private
' fields, switch a toolbar button's visibility, or forward to the grid without keeping a copy. The
' sort expression is built from the rows of dsDatagridControl.Columnas through TipoDeOrdenamiento.
' BRIVIVIAOrdenamiento caches that expression in _strOrdenamiento and shows its readable form on
' lblOrdenamiento. Paging reads the page size from the combo text and the start index from
' numPaginacionRegistroInicial. The control also declares the events that its host handles.
Option Explicit On
Imports System.Windows.Forms
Imports System.Runtime.Serialization.Formatters.Binary
Partial Public Class BRIVIVIADatagridControlGroup
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' This is a separate field from dtgControl. Every forwarding property in this class reads
    ''' dtgControl, never this field.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' These back BRIVIVIASeleccionMultiple and BRIVIVIATipoSeleccion. Their setters only store the
    ''' value and do not touch dtgControl.
    ''' </summary>
    Private _SeleccionMultiple As Boolean
    Private _TipoSeleccion As System.Windows.Forms.DataGridViewSelectionMode
#Region "Declaraciones"
#Region "Propiedades"
#Region "Propiedades_Estilos"
    ''' <summary>
    ''' These back the two color properties. Assigning them only stores the color.
    ''' </summary>
    Private _ColorGrillaEdicion As Color
    Private _ColorGrillaSoloLectura As Color
#End Region
    'Se usa para ver las columnas
    Private _VerColumnasCantidadMaxima As Integer
    ''' <summary>
    ''' This backs CCLverColumnasVisualizarTodas and is only stored and returned here.
    ''' </summary>
    Private _VerColumnasVisualizarTodas As Boolean
#Region "Eventos"
#End Region

#End Region
#End Region


    ''' <summary>
    ''' The setter only changes which menu the ContextMenuStrip1 field refers to.
    ''' </summary>
    Public Property BRIVIVIAMenu As ContextMenuStrip
        Get
            Return ContextMenuStrip1
        End Get
        Set(value As ContextMenuStrip)
            ContextMenuStrip1 = value
        End Set
    End Property

    Public Property CeldaConError As Boolean
        Get

            ' The value lives in dtgControl, not in this control. Replacing the grid through
            ' BRIVIVIADataGridView therefore also changes what this property returns.
            Return dtgControl.CeldaConError
        End Get
        Set(value As Boolean)
            dtgControl.CeldaConError = value
        End Set
    End Property

    ''' <summary>
    ''' The message is kept on the grid, the same way as CeldaConError, so it follows any grid
    ''' assigned through BRIVIVIADataGridView.
    ''' </summary>
    Public Property MensajeError As String
        Get
            Return dtgControl.MensajeError
        End Get
        Set(value As String)
            dtgControl.MensajeError = value
        End Set
    End Property
    ''' <summary>
    ''' Cantidad maxima de registros a cargar
    ''' </summary>
    ''' <remarks></remarks>
    Private _CantidadTotalFilasEstimadas As Long
#Region "Propiedades"
    ''' <summary>
    ''' This is a plain stored count. Long allows totals above Integer.MaxValue.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
   System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Define la cantidad total de registros que se tienen en la base de datos")> _
    Public Property CantidadTotalFilasEstimadas() As Long
        Get
            Return _CantidadTotalFilasEstimadas
        End Get
        Set(ByVal value As Long)
            _CantidadTotalFilasEstimadas = value
        End Set
    End Property
    ''' <summary>
    ''' No local copy is kept. A value set before a new grid is assigned stays on the old grid and
    ''' is not carried over.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
  System.ComponentModel.Category("Behaivor"), _
  System.ComponentModel.Description("Define si en la grilla se avanza con enter o con tabular que es el defecto de la grilla nativa de .net")> _
    Public Property BRIVIVIAAvanzarConEnterEnGrilla() As Boolean
        Get
            Return dtgControl.AvanzaConEnter
        End Get
        Set(ByVal value As Boolean)
            dtgControl.AvanzaConEnter = value
        End Set
    End Property
    ''' <summary>
    ''' Ordenamiento para las consultas of entityframework
    ''' </summary>
    ''' <remarks></remarks>
    Private _OrdenamientoEntityFramework As String
    ''' <summary>
    ''' BRIVIVIAOrdenPorDefecto uses this as a fallback in Entity Framework mode. Every read of
    ''' BRIVIVIAOrdenamiento overwrites it with its argument.
    ''' </summary>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Define el sortexpressión para la carga inicial")> _
    Public Property OrdenamientoEntityFramework() As String
        Get
            Return _OrdenamientoEntityFramework
        End Get
        Set(ByVal value As String)
            _OrdenamientoEntityFramework = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Retorna la fila seleccionada en la grilla")> _
    Public ReadOnly Property FilaActual() As DataRow
        Get
            ' Both checks are needed: a current item with no current cell still returns Nothing.
            ' The cast assumes the binding source lists DataRowView items, as it does when bound
            ' to a DataTable or DataView. Other item types make CType throw.
            If Not (bsDatagridControl.Current Is Nothing) And Not (dtgControl.CurrentCell Is Nothing) Then
                Return CType(bsDatagridControl.Current, DataRowView).Row
            Else
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Retorna el ordenamiento por defecto de la columnas que son visibles
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Retorna el orden que tiene por defecto el control")> _
    Public ReadOnly Property BRIVIVIAOrdenPorDefecto() As String
        Get
            ' With zero columns MaxIndexDs is -1, so the loop does not run. The result then
            ' depends only on the fallbacks that follow it.
            Dim MaxIndexDs As Integer = dsDatagridControl.Columnas.Count - 1
            Dim OrdenMostrar As String = String.Empty
            ' The expression is rebuilt from scratch on every read. Example: columns Id, Nombre
            ' and Fecha, where TipoDeOrdenamiento gives an empty string for Id, s for Nombre and t
            ' for Fecha, produce "Nombre" + s + ",Fecha" + t.
            _OrdenPorDefecto = String.Empty
            For Index = 0 To MaxIndexDs
                ' The last column gets a leading comma only when an earlier column already added
                ' an expression. With a single column its expression is written with no separator.
                If Index = MaxIndexDs Then
                    If MaxIndexDs > 0 Then
                        ' The same comma rule as for the middle columns. If no earlier column
                        ' added an expression, the last column's expression starts the string with
                        ' no comma.
                        If Not String.IsNullOrEmpty(TipoDeOrdenamiento(dsDatagridControl.Columnas(Index).tipoorden)) Then
                            _OrdenPorDefecto = _OrdenPorDefecto + If(String.IsNullOrEmpty(_OrdenPorDefecto), "", ",") & dsDatagridControl.Columnas(Index).nombre + TipoDeOrdenamiento(dsDatagridControl.Columnas(Index).tipoorden)
                        End If
                    Else
                        If Not String.IsNullOrEmpty(TipoDeOrdenamiento(dsDatagridControl.Columnas(Index).tipoorden)) Then
                            _OrdenPorDefecto = _OrdenPorDefecto + dsDatagridControl.Columnas(Index).nombre + TipoDeOrdenamiento(dsDatagridControl.Columnas(Index).tipoorden)
                        End If
                    End If
                Else
                    ' The first column is never preceded by a comma. Later columns are, when they
                    ' carry a sort type and an earlier column already added an expression.
                    If Index = 0 Then
                        If Not String.IsNullOrEmpty(TipoDeOrdenamiento(dsDatagridControl.Columnas(Index).tipoorden)) Then
                            _OrdenPorDefecto = _OrdenPorDefecto + dsDatagridControl.Columnas(Index).nombre + TipoDeOrdenamiento(dsDatagridControl.Columnas(Index).tipoorden)
                        End If
                    Else
                        If Not String.IsNullOrEmpty(TipoDeOrdenamiento(dsDatagridControl.Columnas(Index).tipoorden)) Then
                            _OrdenPorDefecto = _OrdenPorDefecto + If(String.IsNullOrEmpty(_OrdenPorDefecto), "", ",") & dsDatagridControl.Columnas(Index).nombre + TipoDeOrdenamiento(dsDatagridControl.Columnas(Index).tipoorden)
                        End If
                    End If
                End If
                ' The display text adds this column's titulo with its sort suffix, so the label
                ' shows column titles instead of field names. This getter only appends to
                ' _strOrdenamientoMostrar and never resets it.
                If Not String.IsNullOrEmpty(TipoDeOrdenamiento(dsDatagridControl.Columnas(Index).tipoorden)) Then OrdenMostrar = OrdenMostrar + If(String.IsNullOrEmpty(OrdenMostrar), "", ",") + dsDatagridControl.Columnas(Index).titulo + TipoDeOrdenamiento(dsDatagridControl.Columnas(Index).tipoorden)
            Next
            _strOrdenamientoMostrar = _strOrdenamientoMostrar + OrdenMostrar
            'Es la primera vez que debe colocar el order default
            If _TipoAdicionColumnas = TipoAdicionColumnas.Manual And String.IsNullOrEmpty(_OrdenPorDefecto) Then
                For Index = 0 To dsDatagridControl.Columnas.Count - 1
                    If dsDatagridControl.Columnas(Index).visible Then
                        _OrdenPorDefecto = _OrdenPorDefecto + dsDatagridControl.Columnas(Index).nombre + TipoDeOrdenamiento(TorreVo.Controls.TipoOrden.Ascendente)
                        ' _OrdenPorDefecto was empty before the line above, so it holds only this
                        ' column's expression. Replacing the field name with the title gives the
                        ' readable form for the label.
                        _strOrdenamientoMostrar = _strOrdenamientoMostrar + _OrdenPorDefecto.Replace(dsDatagridControl.Columnas(Index).nombre, dsDatagridControl.Columnas(Index).titulo)
                        ' Only one column is used. If no column is visible, _OrdenPorDefecto stays
                        ' empty and can still reach the Entity Framework fallback below.
                        Exit For
                    End If
                Next
            End If
            ' This is reached only when the expression is still empty. In Manual mode with a
            ' visible column it never is, so the Entity Framework value is not used then. The
            ' fallback adds nothing to _strOrdenamientoMostrar.
            If (String.IsNullOrEmpty(_OrdenPorDefecto) And _ModoDeAccesoADatos = TipoDeAccesoADatos.EntityFramework) Then
                _OrdenPorDefecto = _OrdenamientoEntityFramework
            End If
            Return _OrdenPorDefecto
        End Get
    End Property
    <System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Retorna la cantidad de registros a paginar"), _
   System.ComponentModel.DefaultValue(GetType(String), "")> _
    Public ReadOnly Property BRIVIVIAPaginacionCantidadRegistros() As Integer
        Get
            _PaginacionCantidadRegistros = 50
            If cmbPaginacionNumeroRegistros.Text.ToLower = "todos" Then
                _PaginacionCantidadRegistros = Integer.MaxValue
            ElseIf IsNumeric(cmbPaginacionNumeroRegistros.Text) Then
                ' CInt rounds decimal text, so "25.6" gives 26.
                _PaginacionCantidadRegistros = CInt(cmbPaginacionNumeroRegistros.Text)
            End If
            Return _PaginacionCantidadRegistros
        End Get
    End Property
    <System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Retorna el indice del registro inicial desde donde se va a empezar a paginar"), _
   System.ComponentModel.DefaultValue(GetType(String), "")> _
    Default Public ReadOnly Property BRIVIVIAPaginacionRegistroInicial(ByVal Initialize As Boolean) As Integer
        Get
            If Initialize Then
                numPaginacionRegistroInicial = 0
                BorrarFiltros()
            End If
            Return numPaginacionRegistroInicial
        End Get
    End Property

#Region "Edicion"

    <System.ComponentModel.Description("Indica el tipo de edición que se va a utilizar para modificar un registro"), _
    System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor")> _
    Public Property BRIVIVIATipoDeEdicion() As TipoEdicion
        Get
            Return _TipoEdicion
        End Get
        Set(ByVal value As TipoEdicion)
            _TipoEdicion = value
            ' Only NoEditable hides the edit button, and every other value shows it.
            ' BRIVIVIAPermiteEditar also sets this button's visibility, so whichever of the two
            ' properties is assigned last decides it.
            If _TipoEdicion = TipoEdicion.NoEditable Then
                btnEditar.Visible = False
            Else
                Me.btnEditar.Visible = True
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Description("Indica el tipo de adicion que se va a utilizar para agregar un registro"), _
    System.ComponentModel.Category("Behaivor")>
    Public Property BRIVIVIATipoDeAdicion() As TipoAdicion
        Get
            Return _TipoAdicion
        End Get
        Set(ByVal value As TipoAdicion)
            _TipoAdicion = value
            ' Only NoPermiteAdicion hides the add button, and every other value shows it.
            ' BRIVIVIAPermiteAgregar also sets this button's visibility, so the later assignment
            ' wins.
            If _TipoAdicion = TipoAdicion.NoPermiteAdicion Then
                Me.btnAgregar.Visible = False
            Else
                Me.btnAgregar.Visible = True
            End If
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
   System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Tipo de acceso a datos, por contexto o por procedimiento")> _
    Public Property BRIVIVIAModoDeAccesoADatos() As TipoDeAccesoADatos
        Get
            ' When this is EntityFramework, BRIVIVIAOrdenPorDefecto can return
            ' OrdenamientoEntityFramework if no column supplies a sort.
            Return _ModoDeAccesoADatos
        End Get
        Set(ByVal value As TipoDeAccesoADatos)
            _ModoDeAccesoADatos = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
   System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Modo de adicionar las columnas a la grilla, puede ser de tipo Manual (Definidas por el usuario) o Automatico (Definidas por el datasource)")> _
    Public Property BRIVIVIATipoAdicionColumnas() As TipoAdicionColumnas
        Get
            ' Manual is the case that lets BRIVIVIAOrdenPorDefecto fall back to the first visible
            ' column.
            Return _TipoAdicionColumnas
        End Get
        Set(ByVal value As TipoAdicionColumnas)
            _TipoAdicionColumnas = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
   System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Modo de editar valores en la grilla)")> _
    Public Property BRIVIVIAEditarConDobleClic() As Boolean
        Get
            ' The setter only stores the flag.
            Return _EditarConDobleClic
        End Get
        Set(ByVal value As Boolean)
            _EditarConDobleClic = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Activa o inactiva el boton agregar")> _
    Public Property BRIVIVIAPermiteAgregar() As Boolean
        Get
            Return _PermiteAgregar
        End Get
        Set(ByVal value As Boolean)
            _PermiteAgregar = value
            ' Shares the visibility of btnAgregar with BRIVIVIATipoDeAdicion, so the later
            ' assignment of the two decides it.
            btnAgregar.Visible = _PermiteAgregar
        End Set
    End Property
    ''' <summary>
    ''' This is a plain stored filter text. BorrarFiltros, called from the paging indexer, does not
    ''' assign this field here.
    ''' </summary>
    Private _Filtro As String
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
  System.ComponentModel.Category("Behaivor"), _
  System.ComponentModel.Description("Retorna el filtro aplicado")> _
    Public Property Filtro() As String
        Get
            Return _Filtro
        End Get
        Set(ByVal value As String)
            _Filtro = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Activa o inactiva el boton editar")> _
    Public Property BRIVIVIAPermiteEditar() As Boolean
        Get
            Return _PermiteEditar
        End Get
        Set(ByVal value As Boolean)
            _PermiteEditar = value
            ' Shares the visibility of btnEditar with BRIVIVIATipoDeEdicion, so the later
            ' assignment of the two decides it.
            btnEditar.Visible = _PermiteEditar
        End Set
    End Property
    Public Event BRIVIVIAAbriendoMenu As BRIVIVIAAbriendoMenuEventHandler
    Public Event BRIVIVIAAgregarClick As BRIVIVIAAgregarClickEventHandler
    Public Event BRIVIVIAAbrirFormularioDeAdicion As BRIVIVIAAbrirFormularioDeAdicionEventHandler
#End Region
#Region "Estilos"
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Define el color de fondo para la celda en edición")> _
    Public Property BRIVIVIAColorGrillaEdicion() As Color
        Get
            Return _ColorGrillaEdicion
        End Get
        Set(ByVal value As Color)
            _ColorGrillaEdicion = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Define el color de fondo para las celdas de solo lectura")> _
    Public Property BRIVIVIAColorGrillaSoloLectura() As Color
        Get
            Return _ColorGrillaSoloLectura
        End Get
        Set(ByVal value As Color)
            _ColorGrillaSoloLectura = value
        End Set
    End Property
#End Region
#Region "Ver columnas"
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Define la cantidad maxima de registros a mostrar en el menú ver columnas")> _
    Public Property BRIVIVIAVerColumnasCantidadMaxima() As Integer
        Get
            Return _VerColumnasCantidadMaxima
        End Get
        Set(ByVal value As Integer)
            _VerColumnasCantidadMaxima = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Permite visualizar todas las columnas en el menú de ver columnas")> _
    Public Property CCLverColumnasVisualizarTodas() As Boolean
        Get
            Return _VerColumnasVisualizarTodas
        End Get
        Set(ByVal value As Boolean)
            _VerColumnasVisualizarTodas = value
        End Set
    End Property

#End Region
    Public Event BRIVIVIAValidarFila As BRIVIVIAValidarFilaEventHandler
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
  System.ComponentModel.Description("Activa o inactiva el boton eliminar")> _
    Public Property BRIVIVIAPermiteEliminar() As Boolean
        Get
            Return _PermiteEliminar
        End Get
        Set(ByVal value As Boolean)
            _PermiteEliminar = value
            ' In this class only this setter sets the delete button's visibility, so there is no
            ' ordering issue with another property.
            btnEliminar.Visible = _PermiteEliminar
        End Set
    End Property
    ''' <summary>
    ''' Activa o inactiva el boton exportar
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Activa o inactiva el boton exportar")> _
    Public Property BRIVIVIAPermiteExportar() As Boolean
        Get
            Return _PermiteExportar
        End Get
        Set(ByVal value As Boolean)
            _PermiteExportar = value
            ' The setting applies to whichever button btnExportar refers to at that moment.
            ' Replacing the button through BRIVIVIAExportar afterwards leaves the new button's
            ' visibility as it was.
            btnExportar.Visible = _PermiteExportar
        End Set
    End Property
    Public Event BRIVIVIAValidarCelda As BRIVIVIAValidarCeldaEventHandler
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Activa o inactiva el boton exportar a MS Excel")> _
    Public Property BRIVIVIAPermiteExportarExcel() As Boolean
        Get
            Return _PermiteExportarExcel
        End Get
        Set(ByVal value As Boolean)
            _PermiteExportarExcel = value
            ' The Excel export button's visibility follows the flag directly, with no other setter
            ' involved here.
            btnExportarExcel.Visible = _PermiteExportarExcel
        End Set
    End Property
    Public Event CurrentCellChanged As CurrentCellChangedEventHandler
    ''' <summary>
    ''' Permite seleccion multiple
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Define si la grilla permite selección multiple o no")> _
    Public Property BRIVIVIASeleccionMultiple() As Boolean
        Get
            Return _SeleccionMultiple
        End Get
        Set(ByVal value As Boolean)
            ' Stored only. The value is not applied to dtgControl's MultiSelect in this class.
            _SeleccionMultiple = value
        End Set
    End Property
    ''' <summary>
    ''' Tipo de seleccion de la grilla
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Define el tipo de seleccion de celda que se utilizara en la grilla")> _
    Public Property BRIVIVIATipoSeleccion() As DataGridViewSelectionMode
        Get
            Return _TipoSeleccion
        End Get
        Set(ByVal value As DataGridViewSelectionMode)
            ' Stored only. The value is not applied to dtgControl's SelectionMode in this class.
            _TipoSeleccion = value
        End Set
    End Property
    ''' <summary>
    ''' Permite cambiar el tamaño de fila
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Permite cambiar el tamaño de la fila")> _
    Public Property BRIVIVIAPermiteCambiarTamanoFila() As Boolean
        Get
            Return _PermiteCambiarTamanoFila
        End Get
        Set(ByVal value As Boolean)
            ' Stored only. Assigning it does not change the grid's row resizing here.
            _PermiteCambiarTamanoFila = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
     System.ComponentModel.Description("Permite visualizar el archivo de MS Excel al mismo tiempo que se estan exportando los datos")> _
    Public Property BRIVIVIAVisualizarArchivoDeExcel() As Boolean
        Get
            Return _VisualizarArchivoExcel
        End Get
        Set(ByVal value As Boolean)
            ' Stored only. Assigning it does not start or affect any export here.
            _VisualizarArchivoExcel = value
        End Set
    End Property

    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Retorna el conjunto de datos que esta relacionado el control")> _
    Public ReadOnly Property BRIVIVIADatos() As DatagridControlDataSet
        Get
            ' This is the same dataset whose Columnas rows drive BRIVIVIAOrdenPorDefecto, so
            ' changes made through it change the computed default order.
            Return dsDatagridControl
        End Get
    End Property
    ''' <summary>
    ''' Retorna la grilla que esta relacionada con el control
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
   System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Retorna el datagrid que esta relacionado el control")> _
    Public Property BRIVIVIADataGridView() As BRIVIVIADataGridView
        Get
            Return dtgControl
        End Get
        Set(ByVal value As BRIVIVIADataGridView)
            ' Only the field is reassigned here. After that, every property that forwards to the
            ' grid reads the new instance: CeldaConError, MensajeError,
            ' BRIVIVIAAvanzarConEnterEnGrilla, AgregandoFilaNueva and Cargando.
            dtgControl = value
        End Set
    End Property
    ''' <summary>
    ''' Retorna un boton exportar
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Boton exportar")> _
    Public Property BRIVIVIAExportar() As ToolStripDropDownButton
        Get
            ' The getter returns the live button, so the caller can add drop-down items to it.
            Return btnExportar
        End Get
        Set(ByVal value As ToolStripDropDownButton)
            ' Only the field is repointed. The new button is not added to ToolStrip1 here, and
            ' later BRIVIVIAPermiteExportar assignments toggle the new button.
            btnExportar = value
        End Set
    End Property
    ''' <summary>
    ''' Retorna la barra de herramientas
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
     System.ComponentModel.Description("Barra de herramientas")> _
    Public Property BRIVIVIAToolBarr() As ToolStrip
        Get
            Return ToolStrip1
        End Get
        Set(ByVal value As ToolStrip)
            ' The field now refers to the new strip, but the old strip stays in the control's
            ' layout. This setter does not move any buttons.
            ToolStrip1 = value
        End Set
    End Property

    Public Event BRIVIVIACeldaModificada As BRIVIVIACeldaModificadaEventHandler
#End Region
#Region "Activar botones"
    ''' <summary>
    ''' Permite visualizar el boton de ordenamiento
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Activa o inactiva el boton de ordenamiento")> _
    Public Property BRIVIVIAPermiteVisualizarOrdenamiento() As Boolean
        Get
            Return _PermiteVisualizarOrdenamiento
        End Get
        Set(ByVal value As Boolean)
            _PermiteVisualizarOrdenamiento = value
            btnOrdenamiento.Visible = _PermiteVisualizarOrdenamiento
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Retorna el bindingsource del control
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("BindingSource")> _
    Public Property BindingSource() As BindingSource
        Get
            ' FilaActual reads this field, so assigning a new source changes which row it returns.
            ' dtgControl is not rebound to the new source here.
            Return bsDatagridControl
        End Get
        Set(ByVal value As BindingSource)
            bsDatagridControl = value
        End Set
    End Property

    Public Event BRIVIVIAEliminarFila As BRIVIVIAEliminarFilaEventHandler
    ''' <summary>
    ''' Retorna el boton agregar
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
     System.ComponentModel.Category("Behaivor"), _
     System.ComponentModel.Description("Boton agregar")> _
    Public Property BRIVIVIABotonAgregar() As ToolStripButton
        Get
            Return btnAgregar
        End Get
        Set(ByVal value As ToolStripButton)
            ' Later BRIVIVIAPermiteAgregar and BRIVIVIATipoDeAdicion assignments change the
            ' visibility of the button assigned here, not the previous one.
            btnAgregar = value
        End Set
    End Property
    Public Event BRIVIVIAGuardarFilaNueva As BRIVIVIAGuardarFilaNuevaEventHandler
    ''' <summary>
    ''' Retorna un boton editar
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Boton editar")> _
    Public Property BRIVIVIABotonEditar() As ToolStripButton
        Get
            Return btnEditar
        End Get
        Set(ByVal value As ToolStripButton)
            ' Later BRIVIVIAPermiteEditar and BRIVIVIATipoDeEdicion assignments act on the button
            ' assigned here.
            btnEditar = value
        End Set
    End Property

    Public Event BRIVIVIAFilaModificada As BRIVIVIAFilaModificadaEventHandler
    Public ReadOnly Property BRIVIVIAOrdenamiento(ByVal OrderByEntityFramework As String) As String
        Get
            ' Stored before the default order is computed, because BRIVIVIAOrdenPorDefecto falls
            ' back to this value in Entity Framework mode. Reversing the two steps would make that
            ' fallback use the previous expression.
            _OrdenamientoEntityFramework = OrderByEntityFramework
            ' The order is computed only while the cache is empty. After that, a different
            ' OrderByEntityFramework argument only updates the stored field and does not change
            ' the returned order.
            If String.IsNullOrEmpty(_strOrdenamiento) Then
                _strOrdenamiento = BRIVIVIAOrdenPorDefecto
            End If
            ' The label is set on every read, including cached ones. Its text is whatever
            ' BRIVIVIAOrdenPorDefecto has accumulated in _strOrdenamientoMostrar.
            lblOrdenamiento.Text = _strOrdenamientoMostrar
            Return _strOrdenamiento
        End Get
    End Property
    ''' <summary>
    ''' Indica si se esta adicionand un nuevo registro
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property AgregandoFilaNueva() As Boolean
        Get
            ' This forwards to the grid without caching, like Cargando.
            Return dtgControl.AgregandoFilaNueva
        End Get
    End Property
    ''' <summary>
    ''' This backs TipoModificacionActual. Nothing in this class sets it except that property.
    ''' </summary>
    Dim _TipoModificacionActual As TipoDeModificacionActual
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
   System.ComponentModel.Category("Behaivor"), _
   System.ComponentModel.Description("Retorna el tipo de modificación que se le esta aplicando a la grilla en el registro actual")> _
    Public Property TipoModificacionActual() As TipoDeModificacionActual
        Get
            Return _TipoModificacionActual
        End Get
        Set(ByVal value As TipoDeModificacionActual)
            _TipoModificacionActual = value
        End Set
    End Property
    Public ReadOnly Property Cargando() As Boolean
        Get
            ' Read straight from the grid, so it follows any grid assigned through
            ' BRIVIVIADataGridView.
            Return dtgControl.Cargando
        End Get
    End Property
    Public Event BRIVIVIAMoverPrimerPrimerItem As BRIVIVIAMoverPrimerPrimerItemEventHandler
    Public Event BRIVIVIAMoverItemPrevio As BRIVIVIAMoverItemPrevioEventHandler
    Public Event BRIVIVIAMoverItemSiguiente As BRIVIVIAMoverItemSiguienteEventHandler
    Public Event BRIVIVIAMoverUltimoItem As BRIVIVIAMoverUltimoItemEventHandler
    Public Event BRIVIVIAActualizar As BRIVIVIAActualizarEventHandler
    Public Event BRIVIVIAPaginacion As BRIVIVIAPaginacionEventHandler
    ''' <summary>
    ''' Retorna o asigna el estado de confirmacion del registro
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private _boolConfimandoCambios As Boolean
    ''' <summary>
    ''' This is a plain flag. Reading or writing it has no other effect in this class.
    ''' </summary>
    Public Property ConfimandoCambios() As Boolean
        Get
            Return _boolConfimandoCambios
        End Get
        Set(ByVal value As Boolean)
            _boolConfimandoCambios = value
        End Set
    End Property
    ''' <summary>
    ''' Retorna un boton eliminar
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.DefaultValue(GetType(String), ""), _
    System.ComponentModel.Category("Behaivor"), _
    System.ComponentModel.Description("Boton eliminar")> _
    Public Property BRIVIVIABotonEliminar() As ToolStripButton
        Get
            Return btnEliminar
        End Get
        Set(ByVal value As ToolStripButton)
            ' Later BRIVIVIAPermiteEliminar assignments change the visibility of the button
            ' assigned here.
            btnEliminar = value
        End Set
    End Property
    ''' <summary>
    ''' Evento editar
    ''' </summary>
    ''' <remarks></remarks>
    Public Event BRIVIVIAEditarClick As BRIVIVIAEditarClickEventHandler
End Class
