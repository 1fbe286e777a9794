''' <summary>
''' Holds one layout setting for the datagrid control: the default layout type, the column to group
''' by and the columns to total per group. The constructor sets all three, and the read-write
''' properties can replace them.
''' </summary>
Public Class DatagridControlBRIVIVIALayoutType

    ''' <summary>
    ''' The only constructor always overwrites the Grid and empty-string defaults.
    ''' </summary>
    Dim _BRIVIVIALayoutTypeDefault As Controls.BRIVIVIALayoutType = Controls.BRIVIVIALayoutType.Grid
    Dim _BRIVIVIALayoutColumnNameGroup As String = String.Empty
    ''' <summary>
    ''' The property returns this array itself, so callers share it and see each other's changes to
    ''' its elements.
    ''' </summary>
    Dim _BRIVIVIALayoutColumnNameTotalGroup As String()

    Public Sub New(ByVal LayoutTypeDefault As Controls.BRIVIVIALayoutType, ByVal LayoutColumnNameGroup As String, ByVal LayoutColumnNameTotalGroup As String())
        _BRIVIVIALayoutTypeDefault = LayoutTypeDefault
        _BRIVIVIALayoutColumnNameGroup = LayoutColumnNameGroup
        _BRIVIVIALayoutColumnNameTotalGroup = LayoutColumnNameTotalGroup

    End Sub


    Public Property BRIVIVIALayoutTypeDefault() As Controls.BRIVIVIALayoutType
        Get
            Return _BRIVIVIALayoutTypeDefault
        End Get
        Set(ByVal value As Controls.BRIVIVIALayoutType)
            _BRIVIVIALayoutTypeDefault = value
        End Set
    End Property

    Public Property BRIVIVIALayoutColumnNameGroup() As String
        Get
            Return _BRIVIVIALayoutColumnNameGroup
        End Get

        Set(ByVal value As String)
            _BRIVIVIALayoutColumnNameGroup = value
        End Set
    End Property

    Public Property BRIVIVIALayoutColumnNameTotalGroup() As String()
        Get
            Return _BRIVIVIALayoutColumnNameTotalGroup
        End Get

        Set(ByVal value As String())
            _BRIVIVIALayoutColumnNameTotalGroup = value
        End Set
    End Property


End Class
