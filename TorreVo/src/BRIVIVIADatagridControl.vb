' Declares the shared state, child controls and public events of a Windows Forms user control,
' along with its constructor and disposal. The other parts of the partial class read and write
' these fields. Hosting forms subscribe to the Public Event declarations to receive notifications
' raised elsewhere in the class. The constructor must call InitializeComponent before the control
' is used, and Dispose releases the designer's component container before handing off to the base
' UserControl.
Imports System.Drawing.Printing
Imports System.Security.Permissions
Imports TorreVo.DatagridControlDataSet
Imports System.Threading
Imports System.Drawing
Imports System.Environment
Imports System.ComponentModel

<Browsable(True)> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class BRIVIVIADatagridControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if disposing the component container
        ' throws, so the base control's handle and child controls are still released.
        Try
            ' Components are disposed only on an explicit Dispose (disposing = True); on the
            ' finalizer path (False), other managed objects may already be finalized and must not
            ' be touched. A Nothing container means the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs after the container is disposed, so child components go before the base
            ' control tears itself down.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls and components declared WithEvents let methods in other parts attach with Handles
    ''' clauses; assigning a new instance to one of these fields moves those handlers to the new
    ''' object.
    ''' </summary>
    Friend WithEvents PanelMinimizar As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents btnMinimizar As System.Windows.Forms.Button
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents pnlAgrupamiento As System.Windows.Forms.Panel
    Friend WithEvents ListView1 As TorreVo.BRIVIVIAListView
    Friend WithEvents btnAgrupamiento As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundWorkerList As System.ComponentModel.BackgroundWorker
    Friend WithEvents MitCopiarFila As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Declared As Object, so any value can be stored here and callers must cast before using it;
    ''' it starts as Nothing.
    ''' </summary>
    Private _List As Object = Nothing
    '------------------------------------------------------------------------------------------------------------------------
#Region "Declaración de variables para el Agrupamiento"
    ''' <summary>
    ''' Starts as Nothing; no thread exists until code elsewhere in the class assigns one.
    ''' </summary>
    Private threadList As Thread = Nothing
    ''' <summary>
    ''' A Dim at class level is Private, the same as the explicit Private fields around it.
    ''' </summary>
    Dim boolCellValidating As Boolean = False
    Private _TipoEdicion As TipoEdicion = TipoEdicion.EnGrilla
    Private _TipoAdicion As TipoAdicion = TipoAdicion.EnGrilla
    ''' <summary>
    ''' Created along with each control instance, so it exists before any other member of the class
    ''' runs.
    ''' </summary>
    Dim clDatagridControlModels As New BRIVIVIADatagridControlModels
    Dim strNombreColumna As String = String.Empty
    ''' <summary>
    ''' White text on a DarkBlue background are the starting colors; they are instance fields, so
    ''' each control can change its own.
    ''' </summary>
    Dim ColorLetraTotal As Color = Color.White
    Dim ColorFondoTotal As Color = Drawing.Color.DarkBlue
    Dim TextoSuma As String = "Suma"
    Dim TextoRecuento As String = "Recuento"
    ''' <summary>
    ''' Only the array variable is declared; it stays Nothing until it is dimensioned or assigned,
    ''' so indexing it first would throw a NullReferenceException.
    ''' </summary>
    Dim groupTables() As Hashtable
    Dim groupColumn As Integer = 0
    ''' <summary>
    ''' The D suffix makes 9.25 a Decimal literal, which keeps its exact value instead of going
    ''' through Double.
    ''' </summary>
    Dim numSizeFont As Decimal = 9.25D
    ''' <summary>
    ''' Created when the control is constructed, separately from InitializeComponent, so the panel
    ''' exists even before code elsewhere adds it to a container.
    ''' </summary>
    Dim pnlEncabezado As New Panel
    Private _BRIVIVIAPanelEncabezadoVisible As Boolean = False
    Private _CantidadTotalFilasEstimadas As Long = 0
    Private _HabilitarAgrupacion As Boolean = True
    Private _OrdenPorDefecto As String = String.Empty
    Public Event BRIVIVIACellValidating As BRIVIVIACellValidatingEventHandler
    Public Event BRIVIVIAOrdenamientoColumnaClick As BRIVIVIAOrdenamientoColumnaClickEventHandler
    Public Event BRIVIVIABackgroundWorkerRunWorkerCompleted As BRIVIVIABackgroundWorkerRunWorkerCompletedEventHandler
    Public Event BRIVIVIABackgroundWorkerRunWorkerCompletedListView As BRIVIVIABackgroundWorkerRunWorkerCompletedListViewEventHandler
#End Region
    'nota para Agergar: hay 3 propieadades que se estan usando para el tamaño de color de la grilla, el estilo ControlAgregar
    'por ejemplo colores letra y demás propiedades
    '------------------------------------------------------------------------------------------------------------------------
#Region "Variable para Paginación"
    'paginación
    ''' <summary>
    ''' COntroles de Paginación
    ''' </summary>
    ''' <remarks></remarks>
    Private _PaginacionCantidadRegistros As Long = 50
    ''' <summary>
    ''' Starts at 0, with _PaginacionCantidadRegistros defaulting to 50 just above; both are Long,
    ''' so large record counts do not overflow Integer.
    ''' </summary>
    Dim numPaginacionRegistroInicial As Long = 0
    Private _InitializeDatasource As Boolean = False

#End Region

#Region "Variable para la Adición de Columnas"
    Private _ModoDeAccesoADatos As TipoDeAccesoADatos = TipoDeAccesoADatos.EntityFramework
    Private _TipoAdicionColumnas As TipoAdicionColumnas = TipoAdicionColumnas.Manual
#End Region
    '------------------------------------------------------------------------------------------------------------------------
#Region "Variable para Botón de editar por fila"
    ''' <summary>
    ''' Variable para determinar si la edición se ejecuta con doble click en las celdas de la grilla
    ''' </summary>
    ''' <remarks></remarks>
    Private _EditarConDobleClic As Boolean = True
    Private _PermiteAgregar As Boolean = True
    Private _PermiteGrafico As Boolean = True
    ''' <summary>
    ''' The Boolean True is converted to the String "True" on assignment, so the field starts as
    ''' that text.
    ''' </summary>
    Private _Filtro As String = True
    Private _PermiteEditar As Boolean = True
    'doble click
    Public Event BRIVIVIAAbriendoMenu As BRIVIVIAAbriendoMenuEventHandler
    ''' <summary>
    ''' Both colors are fixed at construction: SystemColors.Control follows the Windows theme, while
    ''' White is fixed regardless of theme.
    ''' </summary>
    Private _ColorGrillaEdicion As Color = SystemColors.Control
    Private _ColorGrillaSoloLectura As Color = Drawing.Color.White

#End Region
    '------------------------------------------------------------------------------------------------------------------------
#Region "Evento BRIVIVIABuscarClick"
    ''' <summary>
    ''' Evento para que envíe información al disparar el click (p.e: Formulario de Búsqeudas en el mantenimiento que lo requiera)
    ''' </summary>
    ''' <remarks></remarks>
    Public Event BRIVIVIABuscarClick As BRIVIVIABuscarClickEventHandler
#End Region
#Region "Evento BRIVIVIAAgregarClick"
    Public Event BRIVIVIAAgregarClick As BRIVIVIAAgregarClickEventHandler
    Public Event BRIVIVIAAbrirFormularioDeAdicion As BRIVIVIAAbrirFormularioDeAdicionEventHandler
#End Region

    Public Event BRIVIVIAFilaAdicionada As BRIVIVIAFilaAdicionadaEventHandler
    Private _VerColumnasCantidadMaxima As Integer = 10
    Private _VerColumnasVisualizarTodas As Boolean = True
    Private _PermiteEliminar As Boolean = True
    Public Event BRIVIVIAValidarFila As BRIVIVIAValidarFilaEventHandler
    Private _PermiteExportar As Boolean = True
    Private _PermiteExportarExcel As Boolean = True
    Public Event BRIVIVIAValidarCelda As BRIVIVIAValidarCeldaEventHandler
    Private _SeleccionMultiple As Boolean = False
    Public Event CurrentCellChanged As CurrentCellChangedEventHandler
    Private _TipoSeleccion As DataGridViewSelectionMode = DataGridViewSelectionMode.CellSelect
    Private _PermiteCambiarTamanoFila As Boolean = False
    Private _VisualizarArchivoExcel As Boolean = True
    ''' <summary>
    ''' Declared but not created here; it remains Nothing until another part assigns a table.
    ''' </summary>
    Private dtDatosSeleccionados As DatagridControlDataSet.DatosDataTable
    Private _PermiteVisualizarOrdenamiento As Boolean = True
    Public Event BRIVIVIACeldaModificada As BRIVIVIACeldaModificadaEventHandler
    Public Event BRIVIVIAEliminarFila As BRIVIVIAEliminarFilaEventHandler
    Public Event BRIVIVIAGuardarFilaNueva As BRIVIVIAGuardarFilaNuevaEventHandler
    Private _strOrdenamiento As String = String.Empty
    Private _strOrdenamientoMostrar As String = String.Empty
#Region "Evento para buscar y posicionar en el Datagrid"
    Public Event BRIVIVIAFilaModificada As BRIVIVIAFilaModificadaEventHandler
    Private _TipoModificacionActual As TipoDeModificacionActual = TipoDeModificacionActual.SinModificacion
#End Region

    Public Event BRIVIVIAMoverPrimerPrimerItem As BRIVIVIAMoverPrimerPrimerItemEventHandler
    Public Event BRIVIVIAMoverItemPrevio As BRIVIVIAMoverItemPrevioEventHandler
    Public Event BRIVIVIAMoverItemSiguiente As BRIVIVIAMoverItemSiguienteEventHandler
    Public Event BRIVIVIAMoverUltimoItem As BRIVIVIAMoverUltimoItemEventHandler
    Public Event BRIVIVIAActualizar As BRIVIVIAActualizarEventHandler
    Public Event BRIVIVIAPaginacion As BRIVIVIAPaginacionEventHandler
    Private _boolConfimandoCambios As Boolean = False
    Private _PermiteVisualizarColumnas As Boolean = True
    Public Event BRIVIVIAEditarClick As BRIVIVIAEditarClickEventHandler
    Public Event BRIVIVIAAbrirFormularioDeEdicion As BRIVIVIAAbrirFormularioDeEdicionEventHandler
    Public Event BRIVIVIAClickBotones As BRIVIVIAClickBotonesEventHandler
    Public Event BRIVIVIAClickBotonesMenuItems As BRIVIVIAClickBotonesMenuItemsEventHandler
    Private _PermiteVisualizarVer As Boolean = True
    ''' <summary>
    ''' The DataRow fields and row arrays all start as Nothing and are shared by every method of the
    ''' instance.
    ''' </summary>
    Dim Row As DataRow = Nothing
    Dim drs() As DataRow
    Dim drsColumnasDisponibles() As DataRow
    Dim drsColumnasDisponiblesagrupamiento() As DataRow
    Private boolSeleccionarTodos As Boolean = True
    Dim boolInitialize As Boolean = False
    Private _Initialize As Boolean = False
    Private dtList As DataTable = Nothing
    Private _DataTable As DataTable = Nothing
    ''' <summary>
    ''' A plain ListView and a BRIVIVIAListView are both created with the control, alongside the
    ''' designer's ListView1.
    ''' </summary>
    Dim ListViewOriginal As New ListView
    Dim ListView2 As New BRIVIVIAListView
    ''' <summary>
    ''' Starts at -1, unlike _CantidadTotalFilasEstimadas, which starts at 0.
    ''' </summary>
    Private EstimatedRowCount As Long = -1
    Public Event BRIVIVIAConsultarDatos As BRIVIVIAConsultarDatosEventHandler
    ''' <summary>
    ''' Const strings are fixed at compile time and are substituted into each place they are used,
    ''' so they cannot be changed at run time.
    ''' </summary>
    Private Const strTotalizarGrupo As String = "Totalizar"
    Private Const strNingunGrupo As String = "(Ninguno)"
    Private Const strSeleccionarColALL As String = "Seleccionar_Todas"
    Private Const strSeleccionarColPer As String = "Seleccionar..."
    Private Const strCmbDisplayMember As String = "nombre"
    Private Const strCmbValueMember As String = "valor"
    Private Const strCampoSoloLectura As String = "Campo de solo lectura"
    Public Event ComboBox_SelectedIndexChanged As ComboBox_SelectedIndexChangedEventHandler
    Public Event ComboBox_SelectedItemValue As ComboBox_SelectedItemValueEventHandler
    Public Event ComboBox_DropDown As ComboBox_DropDownEventHandler

    Private WorkerCompleted As Boolean = False

    ''' <summary>
    ''' Unlike BackgroundWorkerList above, these two workers are created at declaration, so they
    ''' exist as soon as the instance is constructed. WithEvents lets DoWork and RunWorkerCompleted
    ''' handlers attach with Handles clauses.
    ''' </summary>
    Private WithEvents BackgroundWorkerDataTable As New ComponentModel.BackgroundWorker
    Private WithEvents BackgroundWorkerListView As New ComponentModel.BackgroundWorker

    Private boolFilaTotal As Boolean = False
    Public Event BRIVIVIACurrentItemChange As BRIVIVIACurrentItemChangeEventHandler
    Public Event BRIVIVIACellEnter As BRIVIVIACellEnterEventHandler

    ''' <summary>
    ''' InitializeComponent builds the designer's child controls. The field initializers above have
    ''' already run by the time it is called, so it can rely on them.
    ''' </summary>
    Public Sub New()
        'This call is required by the designer.
        InitializeComponent()
    End Sub
End Class
