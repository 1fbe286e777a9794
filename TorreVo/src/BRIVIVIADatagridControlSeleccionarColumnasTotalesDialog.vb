''' <summary>
''' Chooses the columns totalled in each group of the grouped list, among the shown columns
''' (columnasdisponibles), checked when already totalled. Aceptar writes the checked ones to
''' columnasagrupamiento and the rest to columnasdisponiblesagrupamiento; the grid then rebuilds the
''' totals rows.
''' </summary>
Public Class BRIVIVIADatagridControlSeleccionarColumnasTotalesDialog
    Inherits Form

    Private ReadOnly _Datos As DatagridControlDataSet
    Private ReadOnly _Columnas() As DataRow
    Friend WithEvents lstColumnas As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Friend WithEvents btnAceptar As New Button With {.Text = "Aceptar", .Dock = DockStyle.Bottom}
    Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.Cancel}

    Public Sub New(ByVal Datos As DatagridControlDataSet, ByVal Grilla As BRIVIVIADataGridView)
        _Datos = Datos
        Text = "Totalizar columnas"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(260, 300)
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
        Controls.Add(lstColumnas)
        Controls.Add(btnCancelar)
        Controls.Add(btnAceptar)
        _Columnas = Datos.columnasdisponibles.Select()
        For Each fila As DataRow In _Columnas
            lstColumnas.Items.Add(fila("titulo"), Datos.columnasagrupamiento.Select("nombre = '" & fila("nombre") & "'").Length > 0)
        Next
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        _Datos.columnasagrupamiento.Clear()
        _Datos.columnasdisponiblesagrupamiento.Clear()
        For i As Integer = 0 To _Columnas.Length - 1
            If lstColumnas.GetItemChecked(i) Then
                _Datos.columnasagrupamiento.AddcolumnasagrupamientoRow(_Columnas(i)("nombre"), _Columnas(i)("titulo"), i)
            Else
                _Datos.columnasdisponiblesagrupamiento.AddcolumnasdisponiblesagrupamientoRow(_Columnas(i)("nombre"), _Columnas(i)("titulo"))
            End If
        Next
        DialogResult = DialogResult.OK
    End Sub

End Class
