Namespace Controls

    ''' <summary>
    ''' Kind of grid column built for a configured column (LoadDataGridControl builds 1, 2, 3 and 7).
    ''' </summary>
    Public Enum TipoCampoDataGridView As Integer
        TextBox = 1
        ComboBox = 2
        CheckBox = 3
        Image = 4
        Link = 5
        Button = 6
        Porcentaje = 7
    End Enum

    ''' <summary>
    ''' Part a column takes in the default sort: only Ascendente and Descendente add " Asc"/" Desc".
    ''' </summary>
    Public Enum TipoOrden As Integer
        PorDefecto = 0
        Ascendente = 1
        Descendente = 2
    End Enum

    Public Enum TipoDeLetra As Integer
        Normal = 0
    End Enum

    ''' <summary>
    ''' Column-menu state of a column: 1 shows it, 0 hides it, 2 (Null) follows its visible flag.
    ''' </summary>
    Public Enum BRIVIVIABoolean As Integer
        Falso = 0
        Verdadero = 1
        Null = 2
    End Enum

    Public Enum BRIVIVIALayoutType As Integer
        Grid = 0
        ListView = 1
    End Enum

    ''' <summary>
    ''' Mark kept in a grid column's Tag: Filtro once a filter is applied on that column.
    ''' </summary>
    Public Enum BRIVIVIATipoEventoEnColumna As Integer
        Null = 0
        Filtro = 1
    End Enum

End Namespace
