' Defines a grid checkbox column that extends the standard Windows Forms checkbox column with the
' same extra settings as the button column. It adds a mapping flag plus a true string and a false
' string, which let the column carry text equivalents for its checked and unchecked states. Every
' setting is a plain field behind a get/set property, and the class never acts on them itself. The
' widening conversion builds a new column from a BRIVIVIADataGridViewColumn and copies the
' settings, including the three mapping members.
Imports System.Windows.Forms

Public Class BRIVIVIADataGridViewCheckBoxColumn
    Inherits DataGridViewCheckBoxColumn

    Private _ColumnaPermiteNulos As Boolean = False
    ''' <summary>
    ''' CheckBox is only the default, because the conversion replaces it with the source's value.
    ''' </summary>
    Private _ColumnaTipoControl As Controls.TipoCampoDataGridView = Controls.TipoCampoDataGridView.CheckBox
    Private _ColumnaSoloLectura As Boolean = False
    Private _ColumnaVisible As Boolean = False
    Private _TipoDeLetra As Controls.TipoDeLetra = Controls.TipoDeLetra.Normal
    Private _ColumnaValorDeSecuencia As Boolean = False
    ''' <summary>
    ''' The class keeps no link between this flag and the two strings below: the flag can be True
    ''' while both strings stay empty, and setting one member never changes the others.
    ''' </summary>
    Private _ColumnaManejaValoresHomologados As Boolean = False
    ''' <summary>
    ''' Both strings start as String.Empty rather than Nothing, so an unset column returns "" from
    ''' these getters.
    ''' </summary>
    Private _ColumnaValorHomologadoVerdadero As String = String.Empty
    Private _ColumnaValorHomologadoFalso As String = String.Empty
    Private _ColumnaTipoOrden As Controls.TipoOrden = Controls.TipoOrden.PorDefecto
    Private _ColumnaPermiteModificarEnEdicion As Boolean = True
    Private _ColumnaEditarConDobleClic As Boolean = True
    Private _ColummnaFechaDelSistema As Boolean = False

    ''' <summary>
    ''' Implicit conversion that builds a new checkbox column from a BRIVIVIADataGridViewColumn. A
    ''' Nothing argument fails on the first member read. ColumnaVisible and ColumnaTipoDeLettra are
    ''' not copied, so they keep False and Normal.
    ''' </summary>
    Public Shared Widening Operator CType(ByVal DataGridViewColumnBRIVIVIA As BRIVIVIADataGridViewColumn) As BRIVIVIADataGridViewCheckBoxColumn
        ' The new column keeps the field defaults for every member that is not assigned below,
        ' namely ColumnaVisible and ColumnaTipoDeLettra.
        Dim returnValue As New BRIVIVIADataGridViewCheckBoxColumn

        returnValue.Name = DataGridViewColumnBRIVIVIA.Name
        returnValue.ColumnaTipoControl = DataGridViewColumnBRIVIVIA.ColumnaTipoControl

        returnValue.ColumnaPermiteNulos = DataGridViewColumnBRIVIVIA.ColumnaPermiteNulos
        returnValue.ColumnaSoloLectura = DataGridViewColumnBRIVIVIA.ColumnaSoloLectura
        returnValue.ColumnaValorDeSecuencia = DataGridViewColumnBRIVIVIA.ColumnaValorDeSecuencia
        ' The flag and both strings are copied as they are. The setters are independent, so the
        ' order of these three lines does not matter.
        returnValue.ColumnaManejaValoresHomologados = DataGridViewColumnBRIVIVIA.ColumnaManejaValoresHomologados
        returnValue.ColumnaValorHomologadoFalso = DataGridViewColumnBRIVIVIA.ColumnaValorHomologadoFalso
        returnValue.ColumnaValorHomologadoVerdadero = DataGridViewColumnBRIVIVIA.ColumnaValorHomologadoVerdadero

        returnValue.ColumnaTipoOrden = DataGridViewColumnBRIVIVIA.ColumnaTipoOrden

        returnValue.ColumnaPermiteModificarEnEdicion = DataGridViewColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        returnValue.ColumnaEditarConDobleClic = DataGridViewColumnBRIVIVIA.ColumnaEditarConDobleClic
        returnValue.ColummnaFechaDelSistema = DataGridViewColumnBRIVIVIA.ColummnaFechaDelSistema

        ' ValueType is taken from the source, so a source whose type is not Boolean carries that
        ' type into the checkbox column.
        returnValue.ValueType = DataGridViewColumnBRIVIVIA.ValueType
        ' The base checkbox column accepts only a DataGridViewCheckBoxCell template (or Nothing),
        ' so any other template type from the source throws InvalidCastException here.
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
    Public Property ColumnaTipoControl() As Controls.TipoCampoDataGridView
        Get
            Return _ColumnaTipoControl
        End Get
        Set(ByVal value As Controls.TipoCampoDataGridView)
            _ColumnaTipoControl = value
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
    Public Property ColumnaManejaValoresHomologados() As Boolean
        Get
            Return _ColumnaManejaValoresHomologados
        End Get
        Set(ByVal value As Boolean)
            _ColumnaManejaValoresHomologados = value
        End Set
    End Property
    ''' <summary>
    ''' The setter stores whatever it is given, including Nothing. After such a set, this getter
    ''' returns Nothing even though the field started as empty.
    ''' </summary>
    Public Property ColumnaValorHomologadoVerdadero() As String
        Get
            Return _ColumnaValorHomologadoVerdadero
        End Get
        Set(ByVal value As String)
            _ColumnaValorHomologadoVerdadero = value
        End Set
    End Property
    ''' <summary>
    ''' Like the true string, this value is stored without checks, so Nothing or an empty string is
    ''' kept as given.
    ''' </summary>
    Public Property ColumnaValorHomologadoFalso() As String
        Get
            Return _ColumnaValorHomologadoFalso
        End Get
        Set(ByVal value As String)
            _ColumnaValorHomologadoFalso = value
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
    ''' The name has a double "m", and the conversion copies it under that spelling.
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
