''' <summary>
''' Chooses the grid's visible columns among those of the column menu (Columnas rows marked visible),
''' checked while shown. Aceptar writes the checked ones to columnas_visibles_seleccionadas and the
''' rest to columnas_visibles_disponibles; the grid then shows and hides them.
''' </summary>
Public Class BRIVIVIADatagridControlSeleccionarColumnasDialog
    Inherits Form

    Private ReadOnly _Datos As DatagridControlDataSet
    ''' <summary>
    ''' Rows in the same order as the checklist items, so item i maps to _Columnas(i) when Aceptar
    ''' runs.
    ''' </summary>
    Private ReadOnly _Columnas As New List(Of DatagridControlDataSet.ColumnasRow)
    Friend WithEvents lstColumnas As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Friend WithEvents btnAceptar As New Button With {.Text = "Aceptar", .Dock = DockStyle.Bottom}
    Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.Cancel}

    Public Sub New(ByVal Datos As DatagridControlDataSet, ByVal Grilla As BRIVIVIADataGridView)
        _Datos = Datos
        Text = "Seleccionar columnas"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(260, 300)
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
        Controls.Add(lstColumnas)
        Controls.Add(btnCancelar)
        Controls.Add(btnAceptar)
        For Each fila As DatagridControlDataSet.ColumnasRow In Datos.Columnas
            ' Only Columnas rows marked visible are offered. Each item's check comes from the grid
            ' column's current Visible, looked up by nombre.
            If fila.visible Then
                _Columnas.Add(fila)
                lstColumnas.Items.Add(fila.titulo, Grilla.Columns(fila.nombre).Visible)
            End If
        Next
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        ' Both tables are rebuilt from scratch, so each offered column ends up in exactly one of
        ' them.
        _Datos.columnas_visibles_disponibles.Clear()
        _Datos.columnas_visibles_seleccionadas.Clear()
        For i As Integer = 0 To _Columnas.Count - 1
            If lstColumnas.GetItemChecked(i) Then
                ' The last argument is the position in the whole list, not among the checked ones;
                ' checking items 0 and 2 stores 0 and 2.
                _Datos.columnas_visibles_seleccionadas.Addcolumnas_visibles_seleccionadasRow(_Columnas(i).nombre, _Columnas(i).titulo, i)
            Else
                _Datos.columnas_visibles_disponibles.Addcolumnas_visibles_disponiblesRow(_Columnas(i).nombre, _Columnas(i).titulo)
            End If
        Next
        ' Nothing is written before this point, so Cancelar leaves both tables as they were.
        DialogResult = DialogResult.OK
    End Sub

End Class
