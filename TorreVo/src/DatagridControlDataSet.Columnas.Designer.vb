Option Strict Off
Option Explicit On

' Piece of the generated typed dataset that no other DatagridControlDataSet file holds: the end of
' the DataSet class, the row-change delegates and the head of ColumnasDataTable (fields, constructors,
' column properties, events, AddColumnasRow, Clone, InitVars), written after ColumnasDataTable.InitClass.
Partial Public Class DatagridControlDataSet
    Inherits Global.System.Data.DataSet

    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then Me.InitVars()
    End Sub

    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As New DatagridControlDataSet()
        Dim type As New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable()
        If Not xs.Contains(dsSchema.TargetNamespace) Then xs.Add(dsSchema)
        Return type
    End Function

    Public Delegate Sub ColumnasRowChangeEventHandler(ByVal sender As Object, ByVal e As ColumnasRowChangeEvent)
    Public Delegate Sub DatosRowChangeEventHandler(ByVal sender As Object, ByVal e As DatosRowChangeEvent)
    Public Delegate Sub columnasdisponiblesRowChangeEventHandler(ByVal sender As Object, ByVal e As columnasdisponiblesRowChangeEvent)
    Public Delegate Sub columnasordenamientoRowChangeEventHandler(ByVal sender As Object, ByVal e As columnasordenamientoRowChangeEvent)
    Public Delegate Sub DetalleColumnasRowChangeEventHandler(ByVal sender As Object, ByVal e As DetalleColumnasRowChangeEvent)
    Public Delegate Sub columnas_visibles_disponiblesRowChangeEventHandler(ByVal sender As Object, ByVal e As columnas_visibles_disponiblesRowChangeEvent)
    Public Delegate Sub columnas_visibles_seleccionadasRowChangeEventHandler(ByVal sender As Object, ByVal e As columnas_visibles_seleccionadasRowChangeEvent)
    Public Delegate Sub DatosFiltroRowChangeEventHandler(ByVal sender As Object, ByVal e As DatosFiltroRowChangeEvent)
    Public Delegate Sub filtroRowChangeEventHandler(ByVal sender As Object, ByVal e As filtroRowChangeEvent)
    Public Delegate Sub paginacionRowChangeEventHandler(ByVal sender As Object, ByVal e As paginacionRowChangeEvent)
    Public Delegate Sub columnasagrupamientoRowChangeEventHandler(ByVal sender As Object, ByVal e As columnasagrupamientoRowChangeEvent)
    Public Delegate Sub columnasdisponiblesagrupamientoRowChangeEventHandler(ByVal sender As Object, ByVal e As columnasdisponiblesagrupamientoRowChangeEvent)
    Public Delegate Sub DetalleColumnas_DetalleRowChangeEventHandler(ByVal sender As Object, ByVal e As DetalleColumnas_DetalleRowChangeEvent)

    Partial Public Class ColumnasDataTable
        Inherits Global.System.Data.TypedTableBase(Of ColumnasRow)

        Private columnnombre As Global.System.Data.DataColumn
        Private columntitulo As Global.System.Data.DataColumn
        Private columntipodato As Global.System.Data.DataColumn
        Private columntipocontrol As Global.System.Data.DataColumn
        Private columnsololectura As Global.System.Data.DataColumn
        Private columnvisible As Global.System.Data.DataColumn
        Private columnpermitenulos As Global.System.Data.DataColumn
        Private columntipoletra As Global.System.Data.DataColumn
        Private columnmaxlength As Global.System.Data.DataColumn
        Private columnvalordesecuencia As Global.System.Data.DataColumn
        Private columncheckboxvalorhomologado As Global.System.Data.DataColumn
        Private columnCheckBoxValorHomologadoVerdadero As Global.System.Data.DataColumn
        Private columnCheckBoxValorHomologadoFalso As Global.System.Data.DataColumn
        Private columntipoorden As Global.System.Data.DataColumn
        Private columnPermiteModificarEnEdicion As Global.System.Data.DataColumn
        Private columnAnchoColumnaAutomatico As Global.System.Data.DataColumn
        Private columnAnchoColumnaManual As Global.System.Data.DataColumn
        Private columnEditarConDobleClic As Global.System.Data.DataColumn
        Private columnFormato As Global.System.Data.DataColumn
        Private columnFechaDelSistema As Global.System.Data.DataColumn
        Private columnVisibleVerColumnasLoad As Global.System.Data.DataColumn
        Private columnVisibleVerColumnasChecked As Global.System.Data.DataColumn
        Private columnAgrupacion As Global.System.Data.DataColumn
        Private columnReemplazarValores As Global.System.Data.DataColumn
        Private columnAutoIncrementValue As Global.System.Data.DataColumn

        Public Sub New()
            MyBase.New()
            Me.TableName = "Columnas"
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New()
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then Me.CaseSensitive = table.CaseSensitive
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then Me.Locale = table.Locale
            If (table.Namespace <> table.DataSet.Namespace) Then Me.Namespace = table.Namespace
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars()
        End Sub

        Public ReadOnly Property nombreColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnombre
            End Get
        End Property
        Public ReadOnly Property tituloColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntitulo
            End Get
        End Property
        Public ReadOnly Property tipodatoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntipodato
            End Get
        End Property
        Public ReadOnly Property tipocontrolColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntipocontrol
            End Get
        End Property
        Public ReadOnly Property sololecturaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsololectura
            End Get
        End Property
        Public ReadOnly Property visibleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvisible
            End Get
        End Property
        Public ReadOnly Property permitenulosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpermitenulos
            End Get
        End Property
        Public ReadOnly Property tipoletraColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntipoletra
            End Get
        End Property
        Public ReadOnly Property maxlengthColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmaxlength
            End Get
        End Property
        Public ReadOnly Property valordesecuenciaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnvalordesecuencia
            End Get
        End Property
        Public ReadOnly Property checkboxvalorhomologadoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncheckboxvalorhomologado
            End Get
        End Property
        Public ReadOnly Property CheckBoxValorHomologadoVerdaderoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCheckBoxValorHomologadoVerdadero
            End Get
        End Property
        Public ReadOnly Property CheckBoxValorHomologadoFalsoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCheckBoxValorHomologadoFalso
            End Get
        End Property
        Public ReadOnly Property tipoordenColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntipoorden
            End Get
        End Property
        Public ReadOnly Property PermiteModificarEnEdicionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPermiteModificarEnEdicion
            End Get
        End Property
        Public ReadOnly Property AnchoColumnaAutomaticoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnchoColumnaAutomatico
            End Get
        End Property
        Public ReadOnly Property AnchoColumnaManualColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAnchoColumnaManual
            End Get
        End Property
        Public ReadOnly Property EditarConDobleClicColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEditarConDobleClic
            End Get
        End Property
        Public ReadOnly Property FormatoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFormato
            End Get
        End Property
        Public ReadOnly Property FechaDelSistemaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFechaDelSistema
            End Get
        End Property
        Public ReadOnly Property VisibleVerColumnasLoadColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVisibleVerColumnasLoad
            End Get
        End Property
        Public ReadOnly Property VisibleVerColumnasCheckedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnVisibleVerColumnasChecked
            End Get
        End Property
        Public ReadOnly Property AgrupacionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAgrupacion
            End Get
        End Property
        Public ReadOnly Property ReemplazarValoresColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnReemplazarValores
            End Get
        End Property
        Public ReadOnly Property AutoIncrementValueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnAutoIncrementValue
            End Get
        End Property

        <Global.System.ComponentModel.Browsable(false)>
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As ColumnasRow
            Get
                Return CType(Me.Rows(index), ColumnasRow)
            End Get
        End Property

        Public Event ColumnasRowChanging As ColumnasRowChangeEventHandler
        Public Event ColumnasRowChanged As ColumnasRowChangeEventHandler
        Public Event ColumnasRowDeleting As ColumnasRowChangeEventHandler
        Public Event ColumnasRowDeleted As ColumnasRowChangeEventHandler

        Public Overloads Sub AddColumnasRow(ByVal row As ColumnasRow)
            Me.Rows.Add(row)
        End Sub

        Public Overloads Function AddColumnasRow(ByVal nombre As String, ByVal titulo As String, ByVal tipodato As String, ByVal tipocontrol As Integer, ByVal sololectura As Boolean, ByVal visible As Boolean, ByVal permitenulos As Boolean, ByVal tipoletra As Integer, ByVal maxlength As String, ByVal valordesecuencia As String, ByVal checkboxvalorhomologado As Boolean, ByVal CheckBoxValorHomologadoVerdadero As String, ByVal CheckBoxValorHomologadoFalso As String, ByVal tipoorden As Integer, ByVal PermiteModificarEnEdicion As Boolean, ByVal AnchoColumnaAutomatico As Boolean, ByVal AnchoColumnaManual As Integer, ByVal EditarConDobleClic As Boolean, ByVal Formato As String, ByVal FechaDelSistema As Boolean, ByVal VisibleVerColumnasLoad As Short, ByVal VisibleVerColumnasChecked As Short, ByVal Agrupacion As Boolean, ByVal ReemplazarValores As String, ByVal AutoIncrementValue As Boolean) As ColumnasRow
            Dim rowColumnasRow As ColumnasRow = CType(Me.NewRow, ColumnasRow)
            rowColumnasRow.ItemArray = New Object() {nombre, titulo, tipodato, tipocontrol, sololectura, visible, permitenulos, tipoletra, maxlength, valordesecuencia, checkboxvalorhomologado, CheckBoxValorHomologadoVerdadero, CheckBoxValorHomologadoFalso, tipoorden, PermiteModificarEnEdicion, AnchoColumnaAutomatico, AnchoColumnaManual, EditarConDobleClic, Formato, FechaDelSistema, VisibleVerColumnasLoad, VisibleVerColumnasChecked, Agrupacion, ReemplazarValores, AutoIncrementValue}
            Me.Rows.Add(rowColumnasRow)
            Return rowColumnasRow
        End Function

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As ColumnasDataTable = CType(MyBase.Clone, ColumnasDataTable)
            cln.InitVars()
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New ColumnasDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnnombre = MyBase.Columns("nombre")
            Me.columntitulo = MyBase.Columns("titulo")
            Me.columntipodato = MyBase.Columns("tipodato")
            Me.columntipocontrol = MyBase.Columns("tipocontrol")
            Me.columnsololectura = MyBase.Columns("sololectura")
            Me.columnvisible = MyBase.Columns("visible")
            Me.columnpermitenulos = MyBase.Columns("permitenulos")
            Me.columntipoletra = MyBase.Columns("tipoletra")
            Me.columnmaxlength = MyBase.Columns("maxlength")
            Me.columnvalordesecuencia = MyBase.Columns("valordesecuencia")
            Me.columncheckboxvalorhomologado = MyBase.Columns("checkboxvalorhomologado")
            Me.columnCheckBoxValorHomologadoVerdadero = MyBase.Columns("CheckBoxValorHomologadoVerdadero")
            Me.columnCheckBoxValorHomologadoFalso = MyBase.Columns("CheckBoxValorHomologadoFalso")
            Me.columntipoorden = MyBase.Columns("tipoorden")
            Me.columnPermiteModificarEnEdicion = MyBase.Columns("PermiteModificarEnEdicion")
            Me.columnAnchoColumnaAutomatico = MyBase.Columns("AnchoColumnaAutomatico")
            Me.columnAnchoColumnaManual = MyBase.Columns("AnchoColumnaManual")
            Me.columnEditarConDobleClic = MyBase.Columns("EditarConDobleClic")
            Me.columnFormato = MyBase.Columns("Formato")
            Me.columnFechaDelSistema = MyBase.Columns("FechaDelSistema")
            Me.columnVisibleVerColumnasLoad = MyBase.Columns("VisibleVerColumnasLoad")
            Me.columnVisibleVerColumnasChecked = MyBase.Columns("VisibleVerColumnasChecked")
            Me.columnAgrupacion = MyBase.Columns("Agrupacion")
            Me.columnReemplazarValores = MyBase.Columns("ReemplazarValores")
            Me.columnAutoIncrementValue = MyBase.Columns("AutoIncrementValue")
        End Sub
    End Class

End Class
