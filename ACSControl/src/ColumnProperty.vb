''' <summary>
''' A column of the import sheet as the wizard steps describe it.
''' </summary>
Public Class ColumnProperty
    Public Property ColumnLabel As String

    ''' <summary>
    ''' Takes the values of the given column description.
    ''' </summary>
    Public Sub Update(cp As ColumnProperty)
        Me.ColumnLabel = cp.ColumnLabel
    End Sub
End Class
