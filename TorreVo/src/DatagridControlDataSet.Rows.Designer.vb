Option Strict Off
Option Explicit On

' Last piece of the generated typed dataset: the row classes of the tables other than Columnas and
' the row-change event classes. Each typed property reads its column by the name given in the
' table's InitClass; only the properties the compiled code reads are written (combo columns bind
' to valor and nombre).
Partial Public Class DatagridControlDataSet
    Inherits Global.System.Data.DataSet

    Public Class DatosRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class columnasdisponiblesRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class columnasordenamientoRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property nombre() As String
            Get
                Return CType(Me("nombre"), String)
            End Get
            Set
                Me("nombre") = value
            End Set
        End Property
        Public Property titulo() As String
            Get
                Return CType(Me("titulo"), String)
            End Get
            Set
                Me("titulo") = value
            End Set
        End Property
    End Class

    Public Class DetalleColumnasRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property valor() As Object
            Get
                Return CType(Me("valor"), Object)
            End Get
            Set
                Me("valor") = value
            End Set
        End Property
        Public Property nombre() As String
            Get
                Return CType(Me("nombre"), String)
            End Get
            Set
                Me("nombre") = value
            End Set
        End Property
    End Class

    Public Class columnas_visibles_disponiblesRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property nombre() As String
            Get
                Return CType(Me("nombre"), String)
            End Get
            Set
                Me("nombre") = value
            End Set
        End Property
    End Class

    Public Class columnas_visibles_seleccionadasRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property nombre() As String
            Get
                Return CType(Me("nombre"), String)
            End Get
            Set
                Me("nombre") = value
            End Set
        End Property
    End Class

    Public Class DatosFiltroRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property filtro() As String
            Get
                Return CType(Me("filtro"), String)
            End Get
            Set
                Me("filtro") = value
            End Set
        End Property
    End Class

    Public Class filtroRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class paginacionRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class columnasagrupamientoRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property nombre() As String
            Get
                Return CType(Me("nombre"), String)
            End Get
            Set
                Me("nombre") = value
            End Set
        End Property
    End Class

    Public Class columnasdisponiblesagrupamientoRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class DetalleColumnas_DetalleRow
        Inherits Global.System.Data.DataRow
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
        Public Property valor() As Object
            Get
                Return CType(Me("valor"), Object)
            End Get
            Set
                Me("valor") = value
            End Set
        End Property
        Public Property nombre() As String
            Get
                Return CType(Me("nombre"), String)
            End Get
            Set
                Me("nombre") = value
            End Set
        End Property
    End Class

    Public Class ColumnasRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As ColumnasRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As ColumnasRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class DatosRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As DatosRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As DatosRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class columnasdisponiblesRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As columnasdisponiblesRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As columnasdisponiblesRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class columnasordenamientoRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As columnasordenamientoRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As columnasordenamientoRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class DetalleColumnasRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As DetalleColumnasRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As DetalleColumnasRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class columnas_visibles_disponiblesRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As columnas_visibles_disponiblesRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As columnas_visibles_disponiblesRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class columnas_visibles_seleccionadasRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As columnas_visibles_seleccionadasRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As columnas_visibles_seleccionadasRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class DatosFiltroRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As DatosFiltroRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As DatosFiltroRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class filtroRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As filtroRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As filtroRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class paginacionRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As paginacionRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As paginacionRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class columnasagrupamientoRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As columnasagrupamientoRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As columnasagrupamientoRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class columnasdisponiblesagrupamientoRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As columnasdisponiblesagrupamientoRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As columnasdisponiblesagrupamientoRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class

    Public Class DetalleColumnas_DetalleRowChangeEvent
        Inherits Global.System.EventArgs
        Public ReadOnly Property Row As DetalleColumnas_DetalleRow
        Public ReadOnly Property Action As Global.System.Data.DataRowAction
        Public Sub New(ByVal row As DetalleColumnas_DetalleRow, ByVal action As Global.System.Data.DataRowAction)
            Me.Row = row
            Me.Action = action
        End Sub
    End Class
End Class
