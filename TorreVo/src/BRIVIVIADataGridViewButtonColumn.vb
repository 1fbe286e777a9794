' Defines a grid button column that extends the standard Windows Forms button column with extra
' column settings. Each setting sits in a private field behind a plain get/set property, and the
' class itself never reads those settings, so any effect they have comes from the code that
' consumes them. The widening conversion builds a fresh column from a BRIVIVIADataGridViewColumn
' and copies most settings across. The copy runs in one step with no required call order.
Imports System.Windows.Forms

Public Class BRIVIVIADataGridViewButtonColumn
    Inherits DataGridViewButtonColumn

    Private _ColumnaPermiteNulos As Boolean = False
    ''' <summary>
    ''' Button is only the starting value: the conversion overwrites it with the source's
    ''' ColumnaTipoControl, so a converted button column can report a different kind.
    ''' </summary>
    Private _ColumnaTipoCampo As Controls.TipoCampoDataGridView = Controls.TipoCampoDataGridView.Button
    Private _ColumnaSoloLectura As Boolean = False
    ''' <summary>
    ''' Kept apart from the inherited Visible property. Its setter only stores the flag and does not
    ''' show or hide the column.
    ''' </summary>
    Private _ColumnaVisible As Boolean = False
    Private _TipoDeLetra As Controls.TipoDeLetra = Controls.TipoDeLetra.Normal
    Private _ColumnaValorDeSecuencia As Boolean = False
    Private _ColumnaTipoOrden As Controls.TipoOrden = Controls.TipoOrden.PorDefecto
    ''' <summary>
    ''' This field and the next start at True, unlike the other flags, which start at False.
    ''' </summary>
    Private _ColumnaPermiteModificarEnEdicion As Boolean = True
    Private _ColumnaEditarConDobleClic As Boolean = True
    Private _ColummnaFechaDelSistema As Boolean = False

    ''' <summary>
    ''' Implicit conversion that builds a new column from a BRIVIVIADataGridViewColumn. The argument
    ''' must not be Nothing, because its members are read directly. ColumnaVisible and
    ''' ColumnaTipoDeLettra are not copied, so the result keeps their defaults (False and Normal).
    ''' </summary>
    Public Shared Widening Operator CType(ByVal DataGridViewColumnBRIVIVIA As BRIVIVIADataGridViewColumn) As BRIVIVIADataGridViewButtonColumn
        ' The new column starts with the field defaults above, and only the members assigned below
        ' replace them.
        Dim returnValue As New BRIVIVIADataGridViewButtonColumn

        returnValue.Name = DataGridViewColumnBRIVIVIA.Name
        returnValue.ColumnaTipoControl = DataGridViewColumnBRIVIVIA.ColumnaTipoControl

        returnValue.ColumnaPermiteNulos = DataGridViewColumnBRIVIVIA.ColumnaPermiteNulos
        returnValue.ColumnaSoloLectura = DataGridViewColumnBRIVIVIA.ColumnaSoloLectura
        returnValue.ColumnaValorDeSecuencia = DataGridViewColumnBRIVIVIA.ColumnaValorDeSecuencia

        returnValue.ColumnaTipoOrden = DataGridViewColumnBRIVIVIA.ColumnaTipoOrden

        returnValue.ColumnaPermiteModificarEnEdicion = DataGridViewColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        returnValue.ColumnaEditarConDobleClic = DataGridViewColumnBRIVIVIA.ColumnaEditarConDobleClic
        returnValue.ColummnaFechaDelSistema = DataGridViewColumnBRIVIVIA.ColummnaFechaDelSistema

        ' The assignments below replace the template that the new column starts with.
        returnValue.ValueType = DataGridViewColumnBRIVIVIA.ValueType
        ' The base button column accepts only a DataGridViewButtonCell template (or Nothing), so a
        ' source column with another cell type makes this line throw InvalidCastException.
        returnValue.CellTemplate = DataGridViewColumnBRIVIVIA.CellTemplate

        Return returnValue
    End Operator

    Public Property ColumnaPermiteNulos() As Boolean
        Get
            Return _ColumnaPermiteNulos
        End Get
        Set(ByVal value As Boolean)
            _ColumnaPermiteNulos = value
        End Set
    End Property
    ''' <summary>
    ''' Backed by _ColumnaTipoCampo, so the property name and the field name differ.
    ''' </summary>
    Public Property ColumnaTipoControl() As Controls.TipoCampoDataGridView
        Get
            Return _ColumnaTipoCampo
        End Get
        Set(ByVal value As Controls.TipoCampoDataGridView)
            _ColumnaTipoCampo = value
        End Set
    End Property
    Public Property ColumnaSoloLectura() As Boolean
        Get
            Return _ColumnaSoloLectura
        End Get
        Set(ByVal value As Boolean)
            _ColumnaSoloLectura = value
        End Set
    End Property
    Public Property ColumnaVisible() As Boolean
        Get
            Return _ColumnaVisible
        End Get
        Set(ByVal value As Boolean)
            _ColumnaVisible = value
        End Set
    End Property
    ''' <summary>
    ''' Callers must use this spelling, and the conversion never sets it.
    ''' </summary>
    Public Property ColumnaTipoDeLettra() As Controls.TipoDeLetra
        Get
            Return _TipoDeLetra
        End Get
        Set(ByVal value As Controls.TipoDeLetra)
            _TipoDeLetra = value
        End Set
    End Property
    Public Property ColumnaValorDeSecuencia() As Boolean
        Get
            Return _ColumnaValorDeSecuencia
        End Get
        Set(ByVal value As Boolean)
            _ColumnaValorDeSecuencia = value
        End Set
    End Property
    Public Property ColumnaTipoOrden() As Controls.TipoOrden
        Get
            Return _ColumnaTipoOrden
        End Get
        Set(ByVal value As Controls.TipoOrden)
            _ColumnaTipoOrden = value
        End Set
    End Property

    Public Property ColumnaPermiteModificarEnEdicion() As Boolean
        Get
            Return _ColumnaPermiteModificarEnEdicion
        End Get
        Set(ByVal value As Boolean)
            _ColumnaPermiteModificarEnEdicion = value
        End Set
    End Property
    Public Property ColumnaEditarConDobleClic() As Boolean
        Get
            Return _ColumnaEditarConDobleClic
        End Get
        Set(ByVal value As Boolean)
            _ColumnaEditarConDobleClic = value
        End Set
    End Property

    ''' <summary>
    ''' The name is spelled with a double "m", and callers and the conversion must match that
    ''' spelling.
    ''' </summary>
    Public Property ColummnaFechaDelSistema() As Boolean
        Get
            Return _ColummnaFechaDelSistema
        End Get
        Set(ByVal value As Boolean)
            _ColummnaFechaDelSistema = value
        End Set
    End Property
End Class
