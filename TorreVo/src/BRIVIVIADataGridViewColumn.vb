''' <summary>
''' Holds a grid column plus a set of per-column settings, and lets each of the project's
''' specialised column types convert into it. Each widening conversion builds a new instance. It
''' copies the source's name, value type, cell template, header, read-only and visible flags, and
''' then its own settings. BRIVIVIADataGridViewColumnas wraps one grid and never stores columns
''' itself. Its indexers read a column from the grid and pass it to GetColumna, which picks the
''' matching conversion by exact runtime type. Its counting and first/last visible helpers scan the
''' grid's Columns collection live on each call, so they always reflect the grid's current state.
''' </summary>
Public Class BRIVIVIADataGridViewColumn

    Inherits DataGridViewColumn

    ''' <summary>
    ''' Each setting below is plain stored state with no validation or change notification, and its
    ''' initializer is the value any conversion leaves in place when it does not copy that setting.
    ''' </summary>
    Private _ColumnaPermiteNulos As Boolean = False
    Private _ColumnaTipoControl As Controls.TipoCampoDataGridView = Controls.TipoCampoDataGridView.TextBox
    ''' <summary>
    ''' Kept separately from the inherited ReadOnly, so setting one never changes the other; the
    ''' conversions copy both independently.
    ''' </summary>
    Private _ColumnaSoloLectura As Boolean = False
    ''' <summary>
    ''' Defaults to False while the inherited Visible is independent of it; a new column can
    ''' therefore report ColumnaVisible False yet still be shown by the grid.
    ''' </summary>
    Private _ColumnaVisible As Boolean = False
    Private _TipoDeLetra As Controls.TipoDeLetra = Controls.TipoDeLetra.Normal
    Private _ColumnaValorDeSecuencia As Boolean = False
    Private _ColumnaManejaValoresHomologados As Boolean = False 'Se usa para homologar los valores en las columas CheckBox 1 o 0 entonces puede ser "Si" "No"
    ''' <summary>
    ''' Both homologated strings start empty and are filled only by the check box conversion; every
    ''' other conversion leaves them empty.
    ''' </summary>
    Private _ColumnaValorHomologadoVerdadero As String = String.Empty
    Private _ColumnaValorHomologadoFalso As String = String.Empty
    Private _ColumnaTipoOrden As Controls.TipoOrden = Controls.TipoOrden.PorDefecto
    ''' <summary>
    ''' Starts True, unlike most flags here, so a column built from a plain ComboBox column allows
    ''' edits in edit mode and double-click editing by default.
    ''' </summary>
    Private _ColumnaPermiteModificarEnEdicion As Boolean = True
    Private _ColumnaEditarConDobleClic As Boolean = True
    Private _ColummnaFechaDelSistema As Boolean = False

    ''' <summary>
    ''' The parameterless constructor is what every conversion operator below uses to start from the
    ''' field defaults.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Because this is a widening operator, a plain assignment of a BRIVIVIA combo box column to a
    ''' variable of this type runs it implicitly and yields a new object rather than the source;
    ''' later changes to the result do not write back to the source's settings.
    ''' </summary>
    Public Shared Widening Operator CType(DataGridViewComboBoxColumnBRIVIVIA As BRIVIVIADataGridViewComboBoxColumn) As BRIVIVIADataGridViewColumn

        Dim DataGridViewColumn As New BRIVIVIADataGridViewColumn

        DataGridViewColumn.Name = DataGridViewComboBoxColumnBRIVIVIA.Name
        DataGridViewColumn.ColumnaTipoControl = DataGridViewComboBoxColumnBRIVIVIA.ColumnaTipoControl
        DataGridViewColumn.ColumnaPermiteNulos = DataGridViewComboBoxColumnBRIVIVIA.ColumnaPermiteNulos
        DataGridViewColumn.ColumnaSoloLectura = DataGridViewComboBoxColumnBRIVIVIA.ColumnaSoloLectura
        DataGridViewColumn.ColumnaVisible = DataGridViewComboBoxColumnBRIVIVIA.ColumnaVisible
        DataGridViewColumn.ColumnaValorDeSecuencia = DataGridViewComboBoxColumnBRIVIVIA.ColumnaValorDeSecuencia

        ' Copying ValueType and CellTemplate makes the new column describe its cells like the
        ' source's, even though it is declared as a plain DataGridViewColumn subtype.
        DataGridViewColumn.ValueType = DataGridViewComboBoxColumnBRIVIVIA.ValueType
        DataGridViewColumn.CellTemplate = DataGridViewComboBoxColumnBRIVIVIA.CellTemplate
        DataGridViewColumn.HeaderText = DataGridViewComboBoxColumnBRIVIVIA.HeaderText
        DataGridViewColumn.ReadOnly = DataGridViewComboBoxColumnBRIVIVIA.ReadOnly
        DataGridViewColumn.Visible = DataGridViewComboBoxColumnBRIVIVIA.Visible

        ' The homologated-value settings are not copied here, so they keep False and empty strings
        ' on the result.
        DataGridViewColumn.ColumnaTipoDeLettra = DataGridViewComboBoxColumnBRIVIVIA.ColumnaTipoDeLettra
        DataGridViewColumn.ColumnaTipoOrden = DataGridViewComboBoxColumnBRIVIVIA.ColumnaTipoOrden
        DataGridViewColumn.ColumnaPermiteModificarEnEdicion = DataGridViewComboBoxColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        DataGridViewColumn.ColumnaEditarConDobleClic = DataGridViewComboBoxColumnBRIVIVIA.ColumnaEditarConDobleClic
        DataGridViewColumn.ColummnaFechaDelSistema = DataGridViewComboBoxColumnBRIVIVIA.ColummnaFechaDelSistema


        Return DataGridViewColumn

    End Operator

    ''' <summary>
    ''' The source is a standard WinForms combo box column with none of the custom settings, so only
    ''' the six inherited properties are copied. Every Columna setting keeps its default, for
    ''' example ColumnaTipoControl = TextBox and ColumnaPermiteModificarEnEdicion = True.
    ''' </summary>
    Public Shared Widening Operator CType(DataGridViewComboBoxColumn As DataGridViewComboBoxColumn) As BRIVIVIADataGridViewColumn

        Dim DataGridViewColumn As New BRIVIVIADataGridViewColumn

        DataGridViewColumn.Name = DataGridViewComboBoxColumn.Name
        DataGridViewColumn.ValueType = DataGridViewComboBoxColumn.ValueType
        DataGridViewColumn.CellTemplate = DataGridViewComboBoxColumn.CellTemplate
        DataGridViewColumn.HeaderText = DataGridViewComboBoxColumn.HeaderText
        DataGridViewColumn.ReadOnly = DataGridViewComboBoxColumn.ReadOnly
        DataGridViewColumn.Visible = DataGridViewComboBoxColumn.Visible

        Return DataGridViewColumn

    End Operator

    ''' <summary>
    ''' Same copying sequence as the BRIVIVIA combo box conversion: identity and flags first, then
    ''' inherited display properties, then font style, sort order and edit options.
    ''' </summary>
    Public Shared Widening Operator CType(DataGridViewTextBoxColumnBRIVIVIA As BRIVIVIADataGridViewTextBoxColumn) As BRIVIVIADataGridViewColumn

        Dim DataGridViewColumn As New BRIVIVIADataGridViewColumn

        DataGridViewColumn.Name = DataGridViewTextBoxColumnBRIVIVIA.Name
        DataGridViewColumn.ColumnaTipoControl = DataGridViewTextBoxColumnBRIVIVIA.ColumnaTipoControl
        DataGridViewColumn.ColumnaPermiteNulos = DataGridViewTextBoxColumnBRIVIVIA.ColumnaPermiteNulos
        DataGridViewColumn.ColumnaSoloLectura = DataGridViewTextBoxColumnBRIVIVIA.ColumnaSoloLectura
        DataGridViewColumn.ColumnaVisible = DataGridViewTextBoxColumnBRIVIVIA.ColumnaVisible
        DataGridViewColumn.ColumnaValorDeSecuencia = DataGridViewTextBoxColumnBRIVIVIA.ColumnaValorDeSecuencia

        DataGridViewColumn.ValueType = DataGridViewTextBoxColumnBRIVIVIA.ValueType
        DataGridViewColumn.CellTemplate = DataGridViewTextBoxColumnBRIVIVIA.CellTemplate
        DataGridViewColumn.HeaderText = DataGridViewTextBoxColumnBRIVIVIA.HeaderText
        DataGridViewColumn.ReadOnly = DataGridViewTextBoxColumnBRIVIVIA.ReadOnly
        DataGridViewColumn.Visible = DataGridViewTextBoxColumnBRIVIVIA.Visible

        DataGridViewColumn.ColumnaTipoDeLettra = DataGridViewTextBoxColumnBRIVIVIA.ColumnaTipoDeLettra
        DataGridViewColumn.ColumnaTipoOrden = DataGridViewTextBoxColumnBRIVIVIA.ColumnaTipoOrden
        DataGridViewColumn.ColumnaPermiteModificarEnEdicion = DataGridViewTextBoxColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        DataGridViewColumn.ColumnaEditarConDobleClic = DataGridViewTextBoxColumnBRIVIVIA.ColumnaEditarConDobleClic
        DataGridViewColumn.ColummnaFechaDelSistema = DataGridViewTextBoxColumnBRIVIVIA.ColummnaFechaDelSistema

        Return DataGridViewColumn

    End Operator

    ''' <summary>
    ''' This is the only conversion that also copies the three homologated-value settings, which let
    ''' a check box column map its true and false states to configured strings.
    ''' </summary>
    Public Shared Widening Operator CType(DataGridViewCheckBoxColumnBRIVIVIA As BRIVIVIADataGridViewCheckBoxColumn) As BRIVIVIADataGridViewColumn

        Dim DataGridViewColumn As New BRIVIVIADataGridViewColumn

        DataGridViewColumn.Name = DataGridViewCheckBoxColumnBRIVIVIA.Name
        DataGridViewColumn.ColumnaTipoControl = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaTipoControl
        DataGridViewColumn.ColumnaPermiteNulos = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaPermiteNulos
        DataGridViewColumn.ColumnaSoloLectura = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaSoloLectura
        DataGridViewColumn.ColumnaVisible = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaVisible
        DataGridViewColumn.ColumnaValorDeSecuencia = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaValorDeSecuencia
        DataGridViewColumn.ColumnaManejaValoresHomologados = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaManejaValoresHomologados
        DataGridViewColumn.ColumnaValorHomologadoFalso = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaValorHomologadoFalso
        DataGridViewColumn.ColumnaValorHomologadoVerdadero = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaValorHomologadoVerdadero

        DataGridViewColumn.ValueType = DataGridViewCheckBoxColumnBRIVIVIA.ValueType
        DataGridViewColumn.CellTemplate = DataGridViewCheckBoxColumnBRIVIVIA.CellTemplate
        DataGridViewColumn.HeaderText = DataGridViewCheckBoxColumnBRIVIVIA.HeaderText
        DataGridViewColumn.ReadOnly = DataGridViewCheckBoxColumnBRIVIVIA.ReadOnly
        DataGridViewColumn.Visible = DataGridViewCheckBoxColumnBRIVIVIA.Visible

        DataGridViewColumn.ColumnaTipoDeLettra = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaTipoDeLettra
        DataGridViewColumn.ColumnaTipoOrden = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaTipoOrden
        DataGridViewColumn.ColumnaPermiteModificarEnEdicion = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        DataGridViewColumn.ColumnaEditarConDobleClic = DataGridViewCheckBoxColumnBRIVIVIA.ColumnaEditarConDobleClic
        DataGridViewColumn.ColummnaFechaDelSistema = DataGridViewCheckBoxColumnBRIVIVIA.ColummnaFechaDelSistema

        Return DataGridViewColumn

    End Operator

    ''' <summary>
    ''' Button column conversion; apart from the source type it matches the text box and combo box
    ''' versions line for line.
    ''' </summary>
    Public Shared Widening Operator CType(DataGridViewButtonColumnBRIVIVIA As BRIVIVIADataGridViewButtonColumn) As BRIVIVIADataGridViewColumn

        Dim DataGridViewColumn As New BRIVIVIADataGridViewColumn

        DataGridViewColumn.Name = DataGridViewButtonColumnBRIVIVIA.Name
        DataGridViewColumn.ColumnaTipoControl = DataGridViewButtonColumnBRIVIVIA.ColumnaTipoControl
        DataGridViewColumn.ColumnaPermiteNulos = DataGridViewButtonColumnBRIVIVIA.ColumnaPermiteNulos
        DataGridViewColumn.ColumnaSoloLectura = DataGridViewButtonColumnBRIVIVIA.ColumnaSoloLectura
        DataGridViewColumn.ColumnaVisible = DataGridViewButtonColumnBRIVIVIA.ColumnaVisible
        DataGridViewColumn.ColumnaValorDeSecuencia = DataGridViewButtonColumnBRIVIVIA.ColumnaValorDeSecuencia

        DataGridViewColumn.ValueType = DataGridViewButtonColumnBRIVIVIA.ValueType
        DataGridViewColumn.CellTemplate = DataGridViewButtonColumnBRIVIVIA.CellTemplate
        DataGridViewColumn.HeaderText = DataGridViewButtonColumnBRIVIVIA.HeaderText
        DataGridViewColumn.ReadOnly = DataGridViewButtonColumnBRIVIVIA.ReadOnly
        DataGridViewColumn.Visible = DataGridViewButtonColumnBRIVIVIA.Visible

        DataGridViewColumn.ColumnaTipoDeLettra = DataGridViewButtonColumnBRIVIVIA.ColumnaTipoDeLettra
        DataGridViewColumn.ColumnaTipoOrden = DataGridViewButtonColumnBRIVIVIA.ColumnaTipoOrden
        DataGridViewColumn.ColumnaPermiteModificarEnEdicion = DataGridViewButtonColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        DataGridViewColumn.ColumnaEditarConDobleClic = DataGridViewButtonColumnBRIVIVIA.ColumnaEditarConDobleClic
        DataGridViewColumn.ColummnaFechaDelSistema = DataGridViewButtonColumnBRIVIVIA.ColummnaFechaDelSistema

        Return DataGridViewColumn

    End Operator

    ''' <summary>
    ''' Image column conversion; the homologated values again stay at their defaults on the result.
    ''' </summary>
    Public Shared Widening Operator CType(DataGridViewImageColumnBRIVIVIA As BRIVIVIADataGridViewImageColumn) As BRIVIVIADataGridViewColumn

        Dim DataGridViewColumn As New BRIVIVIADataGridViewColumn

        DataGridViewColumn.Name = DataGridViewImageColumnBRIVIVIA.Name
        DataGridViewColumn.ColumnaTipoControl = DataGridViewImageColumnBRIVIVIA.ColumnaTipoControl
        DataGridViewColumn.ColumnaPermiteNulos = DataGridViewImageColumnBRIVIVIA.ColumnaPermiteNulos
        DataGridViewColumn.ColumnaSoloLectura = DataGridViewImageColumnBRIVIVIA.ColumnaSoloLectura
        DataGridViewColumn.ColumnaVisible = DataGridViewImageColumnBRIVIVIA.ColumnaVisible
        DataGridViewColumn.ColumnaValorDeSecuencia = DataGridViewImageColumnBRIVIVIA.ColumnaValorDeSecuencia

        DataGridViewColumn.ValueType = DataGridViewImageColumnBRIVIVIA.ValueType
        DataGridViewColumn.CellTemplate = DataGridViewImageColumnBRIVIVIA.CellTemplate
        DataGridViewColumn.HeaderText = DataGridViewImageColumnBRIVIVIA.HeaderText
        DataGridViewColumn.ReadOnly = DataGridViewImageColumnBRIVIVIA.ReadOnly
        DataGridViewColumn.Visible = DataGridViewImageColumnBRIVIVIA.Visible

        DataGridViewColumn.ColumnaTipoDeLettra = DataGridViewImageColumnBRIVIVIA.ColumnaTipoDeLettra
        DataGridViewColumn.ColumnaTipoOrden = DataGridViewImageColumnBRIVIVIA.ColumnaTipoOrden
        DataGridViewColumn.ColumnaPermiteModificarEnEdicion = DataGridViewImageColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        DataGridViewColumn.ColumnaEditarConDobleClic = DataGridViewImageColumnBRIVIVIA.ColumnaEditarConDobleClic
        DataGridViewColumn.ColummnaFechaDelSistema = DataGridViewImageColumnBRIVIVIA.ColummnaFechaDelSistema

        Return DataGridViewColumn

    End Operator

    ''' <summary>
    ''' Link column conversion, with the same copied members as the button and image versions.
    ''' </summary>
    Public Shared Widening Operator CType(DataGridViewLinkColumnBRIVIVIA As BRIVIVIADataGridViewLinkColumn) As BRIVIVIADataGridViewColumn

        Dim DataGridViewColumn As New BRIVIVIADataGridViewColumn

        DataGridViewColumn.Name = DataGridViewLinkColumnBRIVIVIA.Name
        DataGridViewColumn.ColumnaTipoControl = DataGridViewLinkColumnBRIVIVIA.ColumnaTipoControl
        DataGridViewColumn.ColumnaPermiteNulos = DataGridViewLinkColumnBRIVIVIA.ColumnaPermiteNulos
        DataGridViewColumn.ColumnaSoloLectura = DataGridViewLinkColumnBRIVIVIA.ColumnaSoloLectura
        DataGridViewColumn.ColumnaVisible = DataGridViewLinkColumnBRIVIVIA.ColumnaVisible
        DataGridViewColumn.ColumnaValorDeSecuencia = DataGridViewLinkColumnBRIVIVIA.ColumnaValorDeSecuencia

        DataGridViewColumn.ValueType = DataGridViewLinkColumnBRIVIVIA.ValueType
        DataGridViewColumn.CellTemplate = DataGridViewLinkColumnBRIVIVIA.CellTemplate
        DataGridViewColumn.HeaderText = DataGridViewLinkColumnBRIVIVIA.HeaderText
        DataGridViewColumn.ReadOnly = DataGridViewLinkColumnBRIVIVIA.ReadOnly
        DataGridViewColumn.Visible = DataGridViewLinkColumnBRIVIVIA.Visible

        DataGridViewColumn.ColumnaTipoDeLettra = DataGridViewLinkColumnBRIVIVIA.ColumnaTipoDeLettra
        DataGridViewColumn.ColumnaTipoOrden = DataGridViewLinkColumnBRIVIVIA.ColumnaTipoOrden
        DataGridViewColumn.ColumnaPermiteModificarEnEdicion = DataGridViewLinkColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        DataGridViewColumn.ColumnaEditarConDobleClic = DataGridViewLinkColumnBRIVIVIA.ColumnaEditarConDobleClic
        DataGridViewColumn.ColummnaFechaDelSistema = DataGridViewLinkColumnBRIVIVIA.ColummnaFechaDelSistema

        Return DataGridViewColumn

    End Operator

    ''' <summary>
    ''' Percentage column conversion, the last case GetColumna can dispatch to.
    ''' </summary>
    Public Shared Widening Operator CType(DataGridViewPercentageColumnBRIVIVIA As BRIVIVIADataGridViewPercentageColumn) As BRIVIVIADataGridViewColumn

        Dim DataGridViewColumn As New BRIVIVIADataGridViewColumn

        DataGridViewColumn.Name = DataGridViewPercentageColumnBRIVIVIA.Name
        DataGridViewColumn.ColumnaTipoControl = DataGridViewPercentageColumnBRIVIVIA.ColumnaTipoControl
        DataGridViewColumn.ColumnaPermiteNulos = DataGridViewPercentageColumnBRIVIVIA.ColumnaPermiteNulos
        DataGridViewColumn.ColumnaSoloLectura = DataGridViewPercentageColumnBRIVIVIA.ColumnaSoloLectura
        DataGridViewColumn.ColumnaVisible = DataGridViewPercentageColumnBRIVIVIA.ColumnaVisible
        DataGridViewColumn.ColumnaValorDeSecuencia = DataGridViewPercentageColumnBRIVIVIA.ColumnaValorDeSecuencia

        DataGridViewColumn.ValueType = DataGridViewPercentageColumnBRIVIVIA.ValueType
        DataGridViewColumn.CellTemplate = DataGridViewPercentageColumnBRIVIVIA.CellTemplate
        DataGridViewColumn.HeaderText = DataGridViewPercentageColumnBRIVIVIA.HeaderText
        DataGridViewColumn.ReadOnly = DataGridViewPercentageColumnBRIVIVIA.ReadOnly
        DataGridViewColumn.Visible = DataGridViewPercentageColumnBRIVIVIA.Visible

        DataGridViewColumn.ColumnaTipoDeLettra = DataGridViewPercentageColumnBRIVIVIA.ColumnaTipoDeLettra
        DataGridViewColumn.ColumnaTipoOrden = DataGridViewPercentageColumnBRIVIVIA.ColumnaTipoOrden
        DataGridViewColumn.ColumnaPermiteModificarEnEdicion = DataGridViewPercentageColumnBRIVIVIA.ColumnaPermiteModificarEnEdicion
        DataGridViewColumn.ColumnaEditarConDobleClic = DataGridViewPercentageColumnBRIVIVIA.ColumnaEditarConDobleClic
        DataGridViewColumn.ColummnaFechaDelSistema = DataGridViewPercentageColumnBRIVIVIA.ColummnaFechaDelSistema

        Return DataGridViewColumn

    End Operator


    Public Property ColumnaPermiteNulos As Boolean
        Get
            Return _ColumnaPermiteNulos
        End Get
        Set(value As Boolean)
            _ColumnaPermiteNulos = value
        End Set
    End Property

    Public Property ColumnaTipoControl As Controls.TipoCampoDataGridView
        Get
            Return _ColumnaTipoControl
        End Get
        Set(value As Controls.TipoCampoDataGridView)
            _ColumnaTipoControl = value
        End Set
    End Property
    Public Property ColumnaSoloLectura As Boolean
        Get
            Return _ColumnaSoloLectura
        End Get
        Set(value As Boolean)
            _ColumnaSoloLectura = value
        End Set
    End Property
    Public Property ColumnaVisible As Boolean
        Get
            Return _ColumnaVisible
        End Get
        Set(value As Boolean)
            _ColumnaVisible = value
        End Set
    End Property

    ''' <summary>
    ''' The public name differs from its backing field _TipoDeLetra; both refer to the same stored
    ''' font style.
    ''' </summary>
    Public Property ColumnaTipoDeLettra As Controls.TipoDeLetra
        Get
            Return _TipoDeLetra
        End Get
        Set(value As Controls.TipoDeLetra)
            _TipoDeLetra = value
        End Set
    End Property

    Public Property ColumnaValorDeSecuencia As Boolean
        Get
            Return _ColumnaValorDeSecuencia
        End Get
        Set(value As Boolean)
            _ColumnaValorDeSecuencia = value
        End Set
    End Property

    ''' <summary>
    ''' Only meaningful together with the two homologated strings below, which the check box
    ''' conversion copies as a set.
    ''' </summary>
    Public Property ColumnaManejaValoresHomologados As Boolean
        Get
            Return _ColumnaManejaValoresHomologados
        End Get
        Set(value As Boolean)
            _ColumnaManejaValoresHomologados = value
        End Set
    End Property

    Public Property ColumnaValorHomologadoVerdadero As String
        Get
            Return _ColumnaValorHomologadoVerdadero
        End Get
        Set(value As String)
            _ColumnaValorHomologadoVerdadero = value
        End Set
    End Property

    Public Property ColumnaValorHomologadoFalso As String
        Get
            Return _ColumnaValorHomologadoFalso
        End Get
        Set(value As String)
            _ColumnaValorHomologadoFalso = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to PorDefecto; every BRIVIVIA conversion copies it from the source.
    ''' </summary>
    Public Property ColumnaTipoOrden As Controls.TipoOrden
        Get
            Return _ColumnaTipoOrden
        End Get
        Set(value As Controls.TipoOrden)
            _ColumnaTipoOrden = value
        End Set
    End Property


    Public Property ColumnaPermiteModificarEnEdicion As Boolean
        Get
            Return _ColumnaPermiteModificarEnEdicion
        End Get
        Set(value As Boolean)
            _ColumnaPermiteModificarEnEdicion = value
        End Set
    End Property

    Public Property ColumnaEditarConDobleClic As Boolean
        Get
            Return _ColumnaEditarConDobleClic
        End Get
        Set(value As Boolean)
            _ColumnaEditarConDobleClic = value
        End Set
    End Property

    ''' <summary>
    ''' Copied by every BRIVIVIA conversion; the plain combo box conversion leaves it False.
    ''' </summary>
    Public Property ColummnaFechaDelSistema As Boolean
        Get
            Return _ColummnaFechaDelSistema
        End Get
        Set(value As Boolean)
            _ColummnaFechaDelSistema = value
        End Set
    End Property

End Class

''' <summary>
''' Read-only view over one grid's columns that hands them out as BRIVIVIADataGridViewColumn; it
''' caches nothing, so adding or hiding columns in the grid shows up at once.
''' </summary>
Public Class BRIVIVIADataGridViewColumnas


    ''' <summary>
    ''' Every member dereferences this grid, so the constructor's argument must not be Nothing.
    ''' </summary>
    Private _GrillaBRIVIVIA As BRIVIVIADataGridView = Nothing
    Sub New(GrillaBRIVIVIA As BRIVIVIADataGridView)
        _GrillaBRIVIVIA = GrillaBRIVIVIA
    End Sub

    ''' <summary>
    ''' The untyped parameter takes a column object directly; calls with an Integer or String
    ''' argument bind to the more specific overloads below instead.
    ''' </summary>
    Default Public ReadOnly Property ColumnasBRIVIVIA(DataGridViewColumnBRIVIVIA) As BRIVIVIADataGridViewColumn
        Get
            Return GetColumna(DataGridViewColumnBRIVIVIA)
        End Get
    End Property

    ''' <summary>
    ''' Index is a position in the grid's Columns collection, which throws for a value outside 0 to
    ''' Count - 1 before GetColumna runs.
    ''' </summary>
    Default Public ReadOnly Property ColumnasBRIVIVIA(Index As Integer) As BRIVIVIADataGridViewColumn
        Get
            Return GetColumna(_GrillaBRIVIVIA.Columns(Index))
        End Get
    End Property

    ''' <summary>
    ''' The name must exist among the grid's columns; the collection's string indexer gives Nothing
    ''' for an unknown name, and GetColumna needs an object whose type it can read.
    ''' </summary>
    Default Public ReadOnly Property ColumnasBRIVIVIA(NombreColumna As String) As BRIVIVIADataGridViewColumn
        Get
            Return GetColumna(_GrillaBRIVIVIA.Columns(NombreColumna))
        End Get
    End Property

    '//////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////

    Function GetColumna(dtgColumn) As Object

        ' Returns a new BRIVIVIADataGridViewColumn built from the given column, or Nothing
        ' when its runtime type matches none of the cases below.
        Try

            ' Stays Nothing when no case matches, which is then returned to the caller.
            Dim TipoColumna As BRIVIVIADataGridViewColumn = Nothing

            ' Late-bound on the untyped parameter; the exact runtime type is compared, so a class
            ' derived from one of the listed types falls through every case.
            Dim NewType As Type = dtgColumn.GetType
            ' Each case resolves a type from its name string and compares it for equality; on a
            ' match, DirectCast narrows the object and the assignment invokes the widening
            ' operator for that type. For example, a BRIVIVIADataGridViewCheckBoxColumn hits the
            ' third case and comes back as a new column carrying its homologated values.
            Select Case NewType
                Case Is = Type.GetType("TorreVo.BRIVIVIADataGridViewComboBoxColumn") : TipoColumna = DirectCast(dtgColumn, BRIVIVIADataGridViewComboBoxColumn)
                Case Is = Type.GetType("TorreVo.BRIVIVIADataGridViewTextBoxColumn") : TipoColumna = DirectCast(dtgColumn, BRIVIVIADataGridViewTextBoxColumn)
                Case Is = Type.GetType("TorreVo.BRIVIVIADataGridViewCheckBoxColumn") : TipoColumna = DirectCast(dtgColumn, BRIVIVIADataGridViewCheckBoxColumn)
                Case Is = Type.GetType("TorreVo.BRIVIVIADataGridViewImageColumn") : TipoColumna = DirectCast(dtgColumn, BRIVIVIADataGridViewImageColumn)
                Case Is = Type.GetType("TorreVo.BRIVIVIADataGridViewLinkColumn") : TipoColumna = DirectCast(dtgColumn, BRIVIVIADataGridViewLinkColumn)
                Case Is = Type.GetType("TorreVo.BRIVIVIADataGridViewButtonColumn") : TipoColumna = DirectCast(dtgColumn, BRIVIVIADataGridViewButtonColumn)
                Case Is = Type.GetType("TorreVo.BRIVIVIADataGridViewPercentageColumn") : TipoColumna = DirectCast(dtgColumn, BRIVIVIADataGridViewPercentageColumn)
            End Select

            ' The result is declared Object, and the indexers rely on an implicit conversion back
            ' to BRIVIVIADataGridViewColumn.
            Return TipoColumna

        Catch ex As Exception
            ' Any failure, such as a failed cast or a null argument, propagates to the caller;
            ' nothing is swallowed or replaced by a default.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Counts all columns, visible or not, as the grid reports them.
    ''' </summary>
    ReadOnly Property Count() As Integer
        Get
            Return _GrillaBRIVIVIA.ColumnCount
        End Get
    End Property

    ''' <summary>
    ''' Walks the whole collection on every read; for a grid of 5 columns with 2 hidden it returns
    ''' 3.
    ''' </summary>
    ReadOnly Property CountVisibles() As Integer
        Get

            Dim NumeroColumnasVisibles As Integer = 0

            ' Uses the inherited Visible, not ColumnaVisible, so only what the grid actually shows
            ' is counted.
            For Each Columna As DataGridViewColumn In _GrillaBRIVIVIA.Columns
                If Columna.Visible Then
                    NumeroColumnasVisibles = NumeroColumnasVisibles + 1
                End If
            Next

            Return NumeroColumnasVisibles

        End Get
    End Property

    ''' <summary>
    ''' Complement of CountVisibles; for the same 5 columns with 2 hidden it returns 2, and the two
    ''' counts always add up to Count.
    ''' </summary>
    ReadOnly Property CountInvisibles() As Integer
        Get

            Dim NumeroColumnasInvisibles As Integer = 0

            For Each Columna As DataGridViewColumn In _GrillaBRIVIVIA.Columns
                If Not Columna.Visible Then
                    NumeroColumnasInvisibles = NumeroColumnasInvisibles + 1
                End If
            Next

            Return NumeroColumnasInvisibles

        End Get
    End Property

    ''' <summary>
    ''' Gives the collection position, not DisplayIndex, of the first column whose Visible is True.
    ''' </summary>
    ReadOnly Property FirstIndexVisible() As Integer
        Get

            ' -1 signals that no column is visible, which also covers a grid with no columns since
            ' the loop then does not run.
            Dim PrimerIndex As Integer = -1

            ' Scans forward and stops at the first hit; with column 0 hidden and column 1 visible
            ' the result is 1.
            For Index As Integer = 0 To _GrillaBRIVIVIA.Columns.Count - 1
                If _GrillaBRIVIVIA.Columns.Item(Index).Visible Then
                    PrimerIndex = Index
                    Exit For
                End If
            Next

            Return PrimerIndex

        End Get
    End Property

    ''' <summary>
    ''' Mirror of FirstIndexVisible, again by collection position and with -1 when nothing is
    ''' visible.
    ''' </summary>
    ReadOnly Property LastIndexVisible() As Integer
        Get

            Dim UltimoIndex As Integer = -1

            ' Scans backward from the last position; with 4 columns where 3 is hidden and 2 is
            ' visible, the result is 2.
            For Index As Integer = _GrillaBRIVIVIA.Columns.Count - 1 To 0 Step -1
                If _GrillaBRIVIVIA.Columns.Item(Index).Visible Then
                    UltimoIndex = Index
                    Exit For
                End If
            Next

            Return UltimoIndex

        End Get
    End Property

End Class
