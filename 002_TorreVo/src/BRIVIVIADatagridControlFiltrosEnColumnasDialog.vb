''' <summary>
''' Dialog opened from a column header of the grid or of the grouped list.
''' STAND-IN until the next issue writes its filters: only its two sort buttons work, each raising
''' DalvodexOrdenarColumnaClick for this column.
''' </summary>
Public Class BRIVIVIADatagridControlFiltrosEnColumnasDialog
    Inherits Form

    Public Event DalvodexOrdenarColumnaClick(ByVal sender As Object, ByVal e As EventArgs, ByVal NombreColumna As String, ByVal TipoOrdenamiento As BRIVIVIAUtilidades.TipoOrdenamiento, ByVal FormFiltro As BRIVIVIADatagridControlFiltrosEnColumnasDialog)

    Private ReadOnly _NombreColumna As String
    Friend WithEvents btnOrdenAscendente As New Button With {.Text = "Ascendente", .Dock = DockStyle.Top}
    Friend WithEvents btnOrdenDescendente As New Button With {.Text = "Descendente", .Dock = DockStyle.Top}

    Public Sub New(ByVal Columna As BRIVIVIADataGridViewColumn, ByVal NombreColumna As String, ByVal Datos As DatagridControlDataSet, ByVal Origen As BindingSource,
                   ByVal Grilla As BRIVIVIADataGridView, ByVal Control As BRIVIVIADatagridControl, ByVal Lista As ListView)
        _NombreColumna = NombreColumna
        Text = NombreColumna
        ClientSize = New Size(240, 60)
        Controls.Add(btnOrdenDescendente)
        Controls.Add(btnOrdenAscendente)
    End Sub

    Private Sub btnOrdenAscendente_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOrdenAscendente.Click
        RaiseEvent DalvodexOrdenarColumnaClick(sender, e, _NombreColumna, BRIVIVIAUtilidades.TipoOrdenamiento.Ascendente, Me)
    End Sub

    Private Sub btnOrdenDescendente_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOrdenDescendente.Click
        RaiseEvent DalvodexOrdenarColumnaClick(sender, e, _NombreColumna, BRIVIVIAUtilidades.TipoOrdenamiento.Descendente, Me)
    End Sub

End Class
