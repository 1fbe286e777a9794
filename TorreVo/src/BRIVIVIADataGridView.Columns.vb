' Defines four grid columns (combo box, image, link and percentage) that each carry the same set
' of data-entry settings as plain stored properties, plus a text-box cell that draws a percentage
' as a bar. Each column has a widening CType from BRIVIVIADataGridViewColumn. It builds a fresh
' column and copies across the name, eight settings, ValueType and CellTemplate, leaving
' ColumnaVisible and ColumnaTipoDeLettra at their defaults. Within these classes the settings are
' only stored and returned; no code here acts on them. The percentage column pins its cell
' template to DataGridViewPercentageCell, whose Paint draws the background, then a gradient bar
' sized by the value, then the formatted text on top.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Windows.Forms


''' <summary>
''' Combo box column that carries the shared data-entry settings and can be made implicitly from a
''' BRIVIVIADataGridViewColumn.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class BRIVIVIADataGridViewComboBoxColumn
    Inherits DataGridViewComboBoxColumn


    ''' <summary>
    ''' InitializeComponent only creates the component container, so a new column starts from the
    ''' field defaults in the Properties region; CType relies on this before it overwrites most of
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " IContainer "

    ''' <summary>
    ''' Created by InitializeComponent and released in Dispose; nothing in this class adds anything
    ''' to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' The Finally makes sure the base column is disposed even if releasing the container
        ' throws.
        Try
            ' Only an explicit dispose releases the container; when disposing is False, other
            ' managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If

        Finally
            MyBase.Dispose(disposing)

        End Try

    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#End Region

#Region " Implicit conversion "

    ''' <summary>
    ''' Builds a new combo column from the settings of a BRIVIVIADataGridViewColumn. A Nothing
    ''' source fails on the first property read. ColumnaVisible and ColumnaTipoDeLettra are not
    ''' copied, so they keep their defaults of False and Normal.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal DataGridViewColumnBRIVIVIA As BRIVIVIADataGridViewColumn) As BRIVIVIADataGridViewComboBoxColumn
        ' A fresh column is built on every conversion, so converting the same source twice gives
        ' two separate columns that start with the same settings.
        Dim dataGridViewBRIVIVIA As New BRIVIVIADataGridViewComboBoxColumn

        dataGridViewBRIVIVIA.Name = DataGridViewColumnBRIVIVIA.Name
        ' Overwrites the ComboBox class default with the source's value, so after conversion this
        ' reports whatever the source held.
        dataGridViewBRIVIVIA.ColumnaTipoControl = DataGridViewColumnBRIVIVIA.ColumnaTipoControl
        dataGridViewBRIVIVIA.ColumnaPermiteNulos = DataGridViewColumnBRIVIVIA.ColumnaPermiteNulos
        dataGridViewBRIVIVIA.ColumnaSoloLectura = DataGridViewColumnBRIVIVIA.ColumnaSoloLectura
        dataGridViewBRIVIVIA.ColumnaValorDeSecuencia = DataGridViewColumnBRIVIVIA.ColumnaValorDeSecuencia
        dataGridViewBRIVIVIA.ColumnaTipoOrden = DataGridViewColumnBRIVIVIA.ColumnaTipoOrden
        dataGridViewBRIVIVIA.ColumnaPermiteModificarEnEdicion = DataGridViewColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        dataGridViewBRIVIVIA.ColumnaEditarConDobleClic = DataGridViewColumnBRIVIVIA.ColumnaEditarConDobleClic
        dataGridViewBRIVIVIA.ColummnaFechaDelSistema = DataGridViewColumnBRIVIVIA.ColummnaFechaDelSistema

        dataGridViewBRIVIVIA.ValueType = DataGridViewColumnBRIVIVIA.ValueType
        ' The source's template is assigned as is after ValueType; the base combo column takes
        ' only a combo box cell as template, so a source holding another cell kind fails here with
        ' an InvalidCastException.
        dataGridViewBRIVIVIA.CellTemplate = DataGridViewColumnBRIVIVIA.CellTemplate

        Return dataGridViewBRIVIVIA
    End Operator

#End Region

#Region " Properties "

    ''' <summary>
    ''' Every setting in this region is a backing field with a plain getter and setter; setting one
    ''' changes nothing about the base column's own ReadOnly, Visible or sorting behaviour within
    ''' this class.
    ''' </summary>
    Private _ColumnaPermiteNulos As Boolean = False
    Public Property ColumnaPermiteNulos() As Boolean
        Get
            Return _ColumnaPermiteNulos
        End Get
        Set(ByVal value As Boolean)
            _ColumnaPermiteNulos = value
        End Set
    End Property

    Private _ColumnaTipoControl As Controls.TipoCampoDataGridView = Controls.TipoCampoDataGridView.ComboBox
    Public Property ColumnaTipoControl() As Controls.TipoCampoDataGridView
        Get
            Return _ColumnaTipoControl
        End Get
        Set(ByVal value As Controls.TipoCampoDataGridView)
            _ColumnaTipoControl = value
        End Set
    End Property

    Private _ColumnaSoloLectura As Boolean = False
    Public Property ColumnaSoloLectura() As Boolean
        Get
            Return _ColumnaSoloLectura
        End Get
        Set(ByVal value As Boolean)
            _ColumnaSoloLectura = value
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from the inherited Visible property, so changing one leaves the other as it
    ''' was.
    ''' </summary>
    Private _ColumnaVisible As Boolean = False
    Public Property ColumnaVisible() As Boolean
        Get
            Return _ColumnaVisible
        End Get
        Set(ByVal value As Boolean)
            _ColumnaVisible = value
        End Set
    End Property

    Private _TipoDeLetra As Controls.TipoDeLetra = Controls.TipoDeLetra.Normal
    Public Property ColumnaTipoDeLettra() As Controls.TipoDeLetra
        Get
            Return _TipoDeLetra
        End Get
        Set(ByVal value As Controls.TipoDeLetra)
            _TipoDeLetra = value
        End Set
    End Property

    Private _ColumnaValorDeSecuencia As Boolean = False
    Public Property ColumnaValorDeSecuencia() As Boolean
        Get
            Return _ColumnaValorDeSecuencia
        End Get
        Set(ByVal value As Boolean)
            _ColumnaValorDeSecuencia = value
        End Set
    End Property

    Private _ColumnaTipoOrden As Controls.TipoOrden = Controls.TipoOrden.PorDefecto
    Public Property ColumnaTipoOrden() As Controls.TipoOrden
        Get
            Return _ColumnaTipoOrden
        End Get
        Set(ByVal value As Controls.TipoOrden)
            _ColumnaTipoOrden = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, as does ColumnaEditarConDobleClic; all the other Boolean settings default
    ''' to False.
    ''' </summary>
    Private _ColumnaPermiteModificarEnEdicion As Boolean = True
    Public Property ColumnaPermiteModificarEnEdicion() As Boolean
        Get
            Return _ColumnaPermiteModificarEnEdicion
        End Get
        Set(ByVal value As Boolean)
            _ColumnaPermiteModificarEnEdicion = value
        End Set
    End Property

    Private _ColumnaEditarConDobleClic As Boolean = True
    Public Property ColumnaEditarConDobleClic() As Boolean
        Get
            Return _ColumnaEditarConDobleClic
        End Get
        Set(ByVal value As Boolean)
            _ColumnaEditarConDobleClic = value
        End Set
    End Property

    Private _ColummnaFechaDelSistema As Boolean = False
    Public Property ColummnaFechaDelSistema() As Boolean
        Get
            Return _ColummnaFechaDelSistema
        End Get
        Set(ByVal value As Boolean)
            _ColummnaFechaDelSistema = value
        End Set
    End Property

#End Region

End Class


''' <summary>
''' Image column that carries the shared data-entry settings and can be made implicitly from a
''' BRIVIVIADataGridViewColumn.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class BRIVIVIADataGridViewImageColumn
    Inherits DataGridViewImageColumn


    ''' <summary>
    ''' Same setup as the combo column: only the container is created, and all settings start from
    ''' the field defaults further down.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region " IContainer "

    Private components As System.ComponentModel.IContainer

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#End Region

#Region " Implicit conversion "

    ''' <summary>
    ''' Builds a new image column from a BRIVIVIADataGridViewColumn, copying the same members in the
    ''' same order as the other conversions; a Nothing source fails on the first read of Name.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal DataGridViewColumnBRIVIVIA As BRIVIVIADataGridViewColumn) As BRIVIVIADataGridViewImageColumn
        Dim dataGridViewBRIVIVIA As New BRIVIVIADataGridViewImageColumn

        dataGridViewBRIVIVIA.Name = DataGridViewColumnBRIVIVIA.Name
        dataGridViewBRIVIVIA.ColumnaTipoControl = DataGridViewColumnBRIVIVIA.ColumnaTipoControl
        dataGridViewBRIVIVIA.ColumnaPermiteNulos = DataGridViewColumnBRIVIVIA.ColumnaPermiteNulos
        dataGridViewBRIVIVIA.ColumnaSoloLectura = DataGridViewColumnBRIVIVIA.ColumnaSoloLectura
        dataGridViewBRIVIVIA.ColumnaValorDeSecuencia = DataGridViewColumnBRIVIVIA.ColumnaValorDeSecuencia
        dataGridViewBRIVIVIA.ColumnaTipoOrden = DataGridViewColumnBRIVIVIA.ColumnaTipoOrden
        dataGridViewBRIVIVIA.ColumnaPermiteModificarEnEdicion = DataGridViewColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        dataGridViewBRIVIVIA.ColumnaEditarConDobleClic = DataGridViewColumnBRIVIVIA.ColumnaEditarConDobleClic
        dataGridViewBRIVIVIA.ColummnaFechaDelSistema = DataGridViewColumnBRIVIVIA.ColummnaFechaDelSistema

        dataGridViewBRIVIVIA.ValueType = DataGridViewColumnBRIVIVIA.ValueType
        ' The base image column expects an image cell as its template, so the source must already
        ' carry one for this assignment to work.
        dataGridViewBRIVIVIA.CellTemplate = DataGridViewColumnBRIVIVIA.CellTemplate

        Return dataGridViewBRIVIVIA
    End Operator

#End Region

#Region " Properties "

    Private _ColumnaPermiteNulos As Boolean = False
    Public Property ColumnaPermiteNulos() As Boolean
        Get
            Return _ColumnaPermiteNulos
        End Get
        Set(ByVal value As Boolean)
            _ColumnaPermiteNulos = value
        End Set
    End Property

    ''' <summary>
    ''' Class default is Image; the conversion replaces it with the source's ColumnaTipoControl.
    ''' </summary>
    Private _ColumnaTipoControl As Controls.TipoCampoDataGridView = Controls.TipoCampoDataGridView.Image
    Public Property ColumnaTipoControl() As Controls.TipoCampoDataGridView
        Get
            Return _ColumnaTipoControl
        End Get
        Set(ByVal value As Controls.TipoCampoDataGridView)
            _ColumnaTipoControl = value
        End Set
    End Property

    Private _ColumnaSoloLectura As Boolean = False
    Public Property ColumnaSoloLectura() As Boolean
        Get
            Return _ColumnaSoloLectura
        End Get
        Set(ByVal value As Boolean)
            _ColumnaSoloLectura = value
        End Set
    End Property

    ''' <summary>
    ''' The conversion never sets this, so a converted image column reports False here whatever the
    ''' source holds; likewise ColumnaTipoDeLettra stays Normal.
    ''' </summary>
    Private _ColumnaVisible As Boolean = False
    Public Property ColumnaVisible() As Boolean
        Get
            Return _ColumnaVisible
        End Get
        Set(ByVal value As Boolean)
            _ColumnaVisible = value
        End Set
    End Property

    Private _TipoDeLetra As Controls.TipoDeLetra = Controls.TipoDeLetra.Normal
    Public Property ColumnaTipoDeLettra() As Controls.TipoDeLetra
        Get
            Return _TipoDeLetra
        End Get
        Set(ByVal value As Controls.TipoDeLetra)
            _TipoDeLetra = value
        End Set
    End Property

    Private _ColumnaValorDeSecuencia As Boolean = False
    Public Property ColumnaValorDeSecuencia() As Boolean
        Get
            Return _ColumnaValorDeSecuencia
        End Get
        Set(ByVal value As Boolean)
            _ColumnaValorDeSecuencia = value
        End Set
    End Property

    Private _ColumnaTipoOrden As Controls.TipoOrden = Controls.TipoOrden.PorDefecto
    Public Property ColumnaTipoOrden() As Controls.TipoOrden
        Get
            Return _ColumnaTipoOrden
        End Get
        Set(ByVal value As Controls.TipoOrden)
            _ColumnaTipoOrden = value
        End Set
    End Property

    Private _ColumnaPermiteModificarEnEdicion As Boolean = True
    Public Property ColumnaPermiteModificarEnEdicion() As Boolean
        Get
            Return _ColumnaPermiteModificarEnEdicion
        End Get
        Set(ByVal value As Boolean)
            _ColumnaPermiteModificarEnEdicion = value
        End Set
    End Property

    Private _ColumnaEditarConDobleClic As Boolean = True
    Public Property ColumnaEditarConDobleClic() As Boolean
        Get
            Return _ColumnaEditarConDobleClic
        End Get
        Set(ByVal value As Boolean)
            _ColumnaEditarConDobleClic = value
        End Set
    End Property

    Private _ColummnaFechaDelSistema As Boolean = False
    Public Property ColummnaFechaDelSistema() As Boolean
        Get
            Return _ColummnaFechaDelSistema
        End Get
        Set(ByVal value As Boolean)
            _ColummnaFechaDelSistema = value
        End Set
    End Property

#End Region

End Class


''' <summary>
''' Link column that carries the shared data-entry settings and can be made implicitly from a
''' BRIVIVIADataGridViewColumn.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class BRIVIVIADataGridViewLinkColumn
    Inherits DataGridViewLinkColumn


    Public Sub New()
        InitializeComponent()
    End Sub

#Region " IContainer "

    Private components As System.ComponentModel.IContainer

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#End Region

#Region " Implicit conversion "

    ''' <summary>
    ''' Example: a source named "Enlace" with ColumnaSoloLectura True and ColumnaVisible True
    ''' converts to a link column named "Enlace" with ColumnaSoloLectura True but ColumnaVisible
    ''' False.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal DataGridViewColumnBRIVIVIA As BRIVIVIADataGridViewColumn) As BRIVIVIADataGridViewLinkColumn
        Dim dataGridViewBRIVIVIA As New BRIVIVIADataGridViewLinkColumn

        dataGridViewBRIVIVIA.Name = DataGridViewColumnBRIVIVIA.Name
        dataGridViewBRIVIVIA.ColumnaTipoControl = DataGridViewColumnBRIVIVIA.ColumnaTipoControl
        dataGridViewBRIVIVIA.ColumnaPermiteNulos = DataGridViewColumnBRIVIVIA.ColumnaPermiteNulos
        dataGridViewBRIVIVIA.ColumnaSoloLectura = DataGridViewColumnBRIVIVIA.ColumnaSoloLectura
        dataGridViewBRIVIVIA.ColumnaValorDeSecuencia = DataGridViewColumnBRIVIVIA.ColumnaValorDeSecuencia
        dataGridViewBRIVIVIA.ColumnaTipoOrden = DataGridViewColumnBRIVIVIA.ColumnaTipoOrden
        dataGridViewBRIVIVIA.ColumnaPermiteModificarEnEdicion = DataGridViewColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        dataGridViewBRIVIVIA.ColumnaEditarConDobleClic = DataGridViewColumnBRIVIVIA.ColumnaEditarConDobleClic
        dataGridViewBRIVIVIA.ColummnaFechaDelSistema = DataGridViewColumnBRIVIVIA.ColummnaFechaDelSistema

        dataGridViewBRIVIVIA.ValueType = DataGridViewColumnBRIVIVIA.ValueType
        ' The base link column expects a link cell as its template, so the source must already use
        ' one.
        dataGridViewBRIVIVIA.CellTemplate = DataGridViewColumnBRIVIVIA.CellTemplate

        Return dataGridViewBRIVIVIA
    End Operator

#End Region

#Region " Properties "

    Private _ColumnaPermiteNulos As Boolean = False
    Public Property ColumnaPermiteNulos() As Boolean
        Get
            Return _ColumnaPermiteNulos
        End Get
        Set(ByVal value As Boolean)
            _ColumnaPermiteNulos = value
        End Set
    End Property

    ''' <summary>
    ''' Class default is Link, and it holds only for columns made with New; converted columns take
    ''' the source's value.
    ''' </summary>
    Private _ColumnaTipoControl As Controls.TipoCampoDataGridView = Controls.TipoCampoDataGridView.Link
    Public Property ColumnaTipoControl() As Controls.TipoCampoDataGridView
        Get
            Return _ColumnaTipoControl
        End Get
        Set(ByVal value As Controls.TipoCampoDataGridView)
            _ColumnaTipoControl = value
        End Set
    End Property

    Private _ColumnaSoloLectura As Boolean = False
    Public Property ColumnaSoloLectura() As Boolean
        Get
            Return _ColumnaSoloLectura
        End Get
        Set(ByVal value As Boolean)
            _ColumnaSoloLectura = value
        End Set
    End Property

    Private _ColumnaVisible As Boolean = False
    Public Property ColumnaVisible() As Boolean
        Get
            Return _ColumnaVisible
        End Get
        Set(ByVal value As Boolean)
            _ColumnaVisible = value
        End Set
    End Property

    Private _TipoDeLetra As Controls.TipoDeLetra = Controls.TipoDeLetra.Normal
    Public Property ColumnaTipoDeLettra() As Controls.TipoDeLetra
        Get
            Return _TipoDeLetra
        End Get
        Set(ByVal value As Controls.TipoDeLetra)
            _TipoDeLetra = value
        End Set
    End Property

    Private _ColumnaValorDeSecuencia As Boolean = False
    Public Property ColumnaValorDeSecuencia() As Boolean
        Get
            Return _ColumnaValorDeSecuencia
        End Get
        Set(ByVal value As Boolean)
            _ColumnaValorDeSecuencia = value
        End Set
    End Property

    Private _ColumnaTipoOrden As Controls.TipoOrden = Controls.TipoOrden.PorDefecto
    Public Property ColumnaTipoOrden() As Controls.TipoOrden
        Get
            Return _ColumnaTipoOrden
        End Get
        Set(ByVal value As Controls.TipoOrden)
            _ColumnaTipoOrden = value
        End Set
    End Property

    Private _ColumnaPermiteModificarEnEdicion As Boolean = True
    Public Property ColumnaPermiteModificarEnEdicion() As Boolean
        Get
            Return _ColumnaPermiteModificarEnEdicion
        End Get
        Set(ByVal value As Boolean)
            _ColumnaPermiteModificarEnEdicion = value
        End Set
    End Property

    Private _ColumnaEditarConDobleClic As Boolean = True
    Public Property ColumnaEditarConDobleClic() As Boolean
        Get
            Return _ColumnaEditarConDobleClic
        End Get
        Set(ByVal value As Boolean)
            _ColumnaEditarConDobleClic = value
        End Set
    End Property

    Private _ColummnaFechaDelSistema As Boolean = False
    Public Property ColummnaFechaDelSistema() As Boolean
        Get
            Return _ColummnaFechaDelSistema
        End Get
        Set(ByVal value As Boolean)
            _ColummnaFechaDelSistema = value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Column whose cells are DataGridViewPercentageCell; it carries the same data-entry settings and
''' conversion as the other three columns but derives from the generic DataGridViewColumn.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class BRIVIVIADataGridViewPercentageColumn
    Inherits DataGridViewColumn


    Public Sub New()
        ' Passing a DataGridViewPercentageCell to the base constructor makes it the cell template,
        ' so each new row in this column gets a percentage cell.
        MyBase.New(New DataGridViewPercentageCell())
        InitializeComponent()
    End Sub

#Region " IContainer "

    Private components As System.ComponentModel.IContainer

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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#End Region

#Region " Implicit conversion "

    ''' <summary>
    ''' Unlike the other conversions, this one can throw at the CellTemplate step, because the
    ''' override below rejects any template that is not a DataGridViewPercentageCell; the source
    ''' must already use one or have none.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal DataGridViewColumnBRIVIVIA As BRIVIVIADataGridViewColumn) As BRIVIVIADataGridViewPercentageColumn
        Dim dataGridViewBRIVIVIA As New BRIVIVIADataGridViewPercentageColumn

        dataGridViewBRIVIVIA.Name = DataGridViewColumnBRIVIVIA.Name
        dataGridViewBRIVIVIA.ColumnaTipoControl = DataGridViewColumnBRIVIVIA.ColumnaTipoControl
        dataGridViewBRIVIVIA.ColumnaPermiteNulos = DataGridViewColumnBRIVIVIA.ColumnaPermiteNulos
        dataGridViewBRIVIVIA.ColumnaSoloLectura = DataGridViewColumnBRIVIVIA.ColumnaSoloLectura
        dataGridViewBRIVIVIA.ColumnaValorDeSecuencia = DataGridViewColumnBRIVIVIA.ColumnaValorDeSecuencia
        dataGridViewBRIVIVIA.ColumnaTipoOrden = DataGridViewColumnBRIVIVIA.ColumnaTipoOrden
        dataGridViewBRIVIVIA.ColumnaPermiteModificarEnEdicion = DataGridViewColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        dataGridViewBRIVIVIA.ColumnaEditarConDobleClic = DataGridViewColumnBRIVIVIA.ColumnaEditarConDobleClic
        dataGridViewBRIVIVIA.ColummnaFechaDelSistema = DataGridViewColumnBRIVIVIA.ColummnaFechaDelSistema

        dataGridViewBRIVIVIA.ValueType = DataGridViewColumnBRIVIVIA.ValueType
        dataGridViewBRIVIVIA.CellTemplate = DataGridViewColumnBRIVIVIA.CellTemplate

        Return dataGridViewBRIVIVIA
    End Operator

#End Region

#Region " Properties "

    Public Overrides Property CellTemplate() As System.Windows.Forms.DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridViewCell)
            ' Nothing passes and clears the template, and a subclass of DataGridViewPercentageCell
            ' passes because IsAssignableFrom accepts derived types; any other cell, such as a
            ' plain DataGridViewTextBoxCell, throws before the base template is touched.
            If value IsNot Nothing AndAlso Not GetType(DataGridViewPercentageCell).IsAssignableFrom(value.[GetType]()) Then
                Throw New InvalidCastException("Must be a DataGridViewPercentageCell")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

    Private _ColumnaPermiteNulos As Boolean = False
    Public Property ColumnaPermiteNulos() As Boolean
        Get
            Return _ColumnaPermiteNulos
        End Get
        Set(ByVal value As Boolean)
            _ColumnaPermiteNulos = value
        End Set
    End Property

    Private _ColumnaTipoCampo As Controls.TipoCampoDataGridView = Controls.TipoCampoDataGridView.Button
    Public Property ColumnaTipoControl() As Controls.TipoCampoDataGridView
        Get
            Return _ColumnaTipoCampo
        End Get
        Set(ByVal value As Controls.TipoCampoDataGridView)
            _ColumnaTipoCampo = value
        End Set
    End Property

    Private _ColumnaSoloLectura As Boolean = False
    Public Property ColumnaSoloLectura() As Boolean
        Get
            Return _ColumnaSoloLectura
        End Get
        Set(ByVal value As Boolean)
            _ColumnaSoloLectura = value
        End Set
    End Property

    Private _ColumnaVisible As Boolean = False
    Public Property ColumnaVisible() As Boolean
        Get
            Return _ColumnaVisible
        End Get
        Set(ByVal value As Boolean)
            _ColumnaVisible = value
        End Set
    End Property

    Private _TipoDeLetra As Controls.TipoDeLetra = Controls.TipoDeLetra.Normal
    Public Property ColumnaTipoDeLettra() As Controls.TipoDeLetra
        Get
            Return _TipoDeLetra
        End Get
        Set(ByVal value As Controls.TipoDeLetra)
            _TipoDeLetra = value
        End Set
    End Property

    Private _ColumnaValorDeSecuencia As Boolean = False
    Public Property ColumnaValorDeSecuencia() As Boolean
        Get
            Return _ColumnaValorDeSecuencia
        End Get
        Set(ByVal value As Boolean)
            _ColumnaValorDeSecuencia = value
        End Set
    End Property

    Private _ColumnaTipoOrden As Controls.TipoOrden = Controls.TipoOrden.PorDefecto
    Public Property ColumnaTipoOrden() As Controls.TipoOrden
        Get
            Return _ColumnaTipoOrden
        End Get
        Set(ByVal value As Controls.TipoOrden)
            _ColumnaTipoOrden = value
        End Set
    End Property

    Private _ColumnaPermiteModificarEnEdicion As Boolean = True
    Public Property ColumnaPermiteModificarEnEdicion() As Boolean
        Get
            Return _ColumnaPermiteModificarEnEdicion
        End Get
        Set(ByVal value As Boolean)
            _ColumnaPermiteModificarEnEdicion = value
        End Set
    End Property

    Private _ColumnaEditarConDobleClic As Boolean = True
    Public Property ColumnaEditarConDobleClic() As Boolean
        Get
            Return _ColumnaEditarConDobleClic
        End Get
        Set(ByVal value As Boolean)
            _ColumnaEditarConDobleClic = value
        End Set
    End Property

    Private _ColummnaFechaDelSistema As Boolean = False
    Public Property ColummnaFechaDelSistema() As Boolean
        Get
            Return _ColummnaFechaDelSistema
        End Get
        Set(ByVal value As Boolean)
            _ColummnaFechaDelSistema = value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Text-box cell that shows a numeric value as a horizontal gradient bar inside the cell, with the
''' formatted percentage drawn over it.
''' </summary>
Public Class DataGridViewPercentageCell
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        ' The "0%" format multiplies by 100 and rounds to a whole number, so 0.256 is shown as
        ' 26%, while the bar uses the raw 0.256.
        Style.Format = "0%"
    End Sub

    Private brushPercent As Brush

    ''' <summary>
    ''' Returning Nothing means the grid hosts no editing control for this cell.
    ''' </summary>
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Paints in two passes around the bar so the value text ends up on top of it.
    ''' </summary>
    Protected Overrides Sub Paint(ByVal graphics As Graphics, ByVal clipBounds As Rectangle, ByVal cellBounds As Rectangle, ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String,
                                  ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)


        ' Stays 0 for Nothing, DBNull or non-numeric values, so no bar is drawn for them.
        Dim percent As Double = 0.0
        ' IsNumeric also accepts numeric strings such as "0.4", which CDbl then converts using the
        ' current culture.
        If value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso IsNumeric(value) Then
            percent = CDbl(value)
        End If

        ' Left at its all-zero default unless the value is positive; it is filled in and used only
        ' inside the check below.
        Dim rectPercent As Rectangle

        ' First pass leaves out ContentForeground, so background, selection, border, error icon
        ' and focus are drawn before the bar, and the value text is not yet drawn.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, (DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground))


        ' Zero and negative values draw no bar, only the text.
        If percent > 0.0 Then

            ' The bar sits 5 pixels in from every edge of the cell.
            rectPercent.X = cellBounds.X + 5
            rectPercent.Y = cellBounds.Y + 5
            ' Scales the inner area, which is 10 pixels narrower than the cell, by the value: a
            ' 110-pixel cell holding 0.5 gives CInt(100 * 0.5) = 50 pixels.
            rectPercent.Width = CInt(((cellBounds.Width - 10) * percent))
            rectPercent.Height = (cellBounds.Height - 10)
            ' Small values can round to nothing: a 12-pixel cell leaves 2 pixels, and 0.2 gives
            ' CInt(0.4) = 0, so no bar is drawn rather than a zero-width rectangle.
            If rectPercent.Width > 0 Then
                ' The gradient is bound to this bar's rectangle, so a brush cannot be reused
                ' across paints. The brush is disposed as soon as the bar is drawn, so the cell
                ' holds none between paints.
                If brushPercent IsNot Nothing Then
                    brushPercent.Dispose()
                    brushPercent = Nothing
                End If
                ' Vertical gradient that runs from white at the top to dark gray at the bottom of
                ' the bar rectangle.
                brushPercent = New Drawing2D.LinearGradientBrush(rectPercent, Color.White, Color.DarkGray, Drawing2D.LinearGradientMode.Vertical)
                graphics.FillRectangle(brushPercent, rectPercent)
                ' The outline uses a stock pen, which is shared and is not disposed here.
                graphics.DrawRectangle(Pens.DimGray, rectPercent)
                brushPercent.Dispose()
                brushPercent = Nothing
            End If
        End If

        ' Second pass draws only the formatted text, on top of the bar; swapping the two passes
        ' would leave the text hidden behind the bar.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, DataGridViewPaintParts.ContentForeground)
    End Sub

End Class
