''' <summary>
''' Shows the active filter: one line per filtered column (DatosFiltro) and the filter expression.
''' </summary>
Public Class BRIVIVIADatagridControlVisualizarFiltroDialog
    Inherits Form

    Friend WithEvents txtFiltro As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
    Friend WithEvents btnCerrar As New Button With {.Text = "Cerrar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}

    Public Sub New(ByVal Filtro As String, ByVal Control As BRIVIVIADatagridControl)
        Text = "Filtro"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(400, 200)
        AcceptButton = btnCerrar
        Controls.Add(txtFiltro)
        Controls.Add(btnCerrar)
        ' A null or empty filter expression shows "Sin filtros" and never reads the grid's filter
        ' rows.
        If String.IsNullOrEmpty(Filtro) Then
            txtFiltro.Text = "Sin filtros"
        Else
            ' Takes the filtrover text of each DatosFiltro row whose filtro is not empty, one per
            ' line, then a blank line and the expression that was passed in.
            txtFiltro.Text = String.Join(Environment.NewLine, Control.BRIVIVIADatos.DatosFiltro.Where(Function(f) f.filtro <> "").Select(Function(f) f("filtrover"))) &
                Environment.NewLine & Environment.NewLine & Filtro
        End If
    End Sub

End Class
