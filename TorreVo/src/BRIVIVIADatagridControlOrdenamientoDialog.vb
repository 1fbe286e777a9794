''' <summary>
''' Multi-column ordering. The columns move between the available ones (columnasdisponibles) and
''' the ordering (columnasordenamiento, in order, each with "Asc" or "Desc"). Aceptar gives the sort
''' expression, e.g. "Ciudad Asc,Nombre Desc", in Ordenamiento and the same with the column titles in
''' OrdenamientoMostrar; Cancelar undoes the moves.
''' </summary>
Public Class BRIVIVIADatagridControlOrdenamientoDialog
    Inherits Form

    ''' <summary>
    ''' The dataset shared with the grid; the dialog edits its columnasdisponibles and
    ''' columnasordenamiento tables in place, so the grid reads the result from those tables as well
    ''' as from Ordenamiento.
    ''' </summary>
    Private ReadOnly _Datos As DatagridControlDataSet
    ''' <summary>
    ''' Rows in the same order as the items of lstDisponibles, so its SelectedIndex indexes this
    ''' array directly; Mostrar rebuilds it after every move.
    ''' </summary>
    Private _Disponibles() As DataRow
    ''' <summary>
    ''' Rows in the same order as the items of lstOrdenamiento, so its SelectedIndex indexes this
    ''' array directly; Mostrar rebuilds it after every move.
    ''' </summary>
    Private _Ordenadas() As DataRow
    Friend WithEvents lstDisponibles As New ListBox With {.Location = New Point(10, 10), .Size = New Size(170, 200)}
    Friend WithEvents lstOrdenamiento As New ListBox With {.Location = New Point(260, 10), .Size = New Size(170, 200)}
    Friend WithEvents btnAgregar As New Button With {.Text = ">", .Location = New Point(190, 40), .Size = New Size(60, 25)}
    Friend WithEvents btnQuitar As New Button With {.Text = "<", .Location = New Point(190, 75), .Size = New Size(60, 25)}
    Friend WithEvents btnCambiarOrden As New Button With {.Text = "Asc/Desc", .Location = New Point(190, 110), .Size = New Size(60, 25)}
    Friend WithEvents btnAceptar As New Button With {.Text = "Aceptar", .Location = New Point(270, 220)}
    Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar", .Location = New Point(355, 220), .DialogResult = DialogResult.Cancel}

    ''' <summary>
    ''' Stays empty unless Aceptar was pressed, and is also empty when the ordering list is empty.
    ''' </summary>
    Public ReadOnly Property Ordenamiento As String = String.Empty
    Public ReadOnly Property OrdenamientoMostrar As String = String.Empty

    Public Sub New(ByVal Datos As DatagridControlDataSet, ByVal Control As BRIVIVIADatagridControl)
        _Datos = Datos
        Text = "Ordenamiento"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(440, 255)
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
        Controls.AddRange(New System.Windows.Forms.Control() {lstDisponibles, lstOrdenamiento, btnAgregar, btnQuitar, btnCambiarOrden, btnAceptar, btnCancelar})
        ' The moves are made in the two tables and rejected on Cancelar, so both start accepted.
        _Datos.columnasdisponibles.AcceptChanges()
        _Datos.columnasordenamiento.AcceptChanges()
        Mostrar()
    End Sub

    Private Sub Mostrar()
        ' Select with no filter returns only current rows, so rows marked deleted by the buttons
        ' drop out of both lists.
        _Ordenadas = _Datos.columnasordenamiento.Select()
        ' A column already in the ordering is hidden from the available list even when its row is
        ' still in columnasdisponibles.
        _Disponibles = _Datos.columnasdisponibles.Select().Where(Function(d) Not _Ordenadas.Any(Function(o) o("nombre") = d("nombre"))).ToArray()
        lstDisponibles.Items.Clear()
        lstDisponibles.Items.AddRange(_Disponibles.Select(Function(d) d("titulo")).ToArray())
        lstOrdenamiento.Items.Clear()
        lstOrdenamiento.Items.AddRange(_Ordenadas.Select(Function(o) o("titulo") & " " & o("orden")).ToArray())
    End Sub

    Private Sub btnAgregar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAgregar.Click
        If lstDisponibles.SelectedIndex < 0 Then Return
        Dim fila As DataRow = _Disponibles(lstDisponibles.SelectedIndex)
        ' The last argument is the position at the end of the ordering; with two columns already
        ' ordered, the new one gets 2. Each added column starts as "Asc".
        _Datos.columnasordenamiento.AddcolumnasordenamientoRow(fila("nombre"), fila("titulo"), "Asc", fila("nombre") & " Asc", _Ordenadas.Length)
        ' Delete only marks an accepted row, so RejectChanges on close can bring it back.
        fila.Delete()
        Mostrar()
    End Sub

    Private Sub btnQuitar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnQuitar.Click
        If lstOrdenamiento.SelectedIndex < 0 Then Return
        Dim fila As DataRow = _Ordenadas(lstOrdenamiento.SelectedIndex)
        ' The column goes back to the available table only if it is not already there, so it never
        ' appears twice.
        If _Datos.columnasdisponibles.Select("nombre = '" & fila("nombre") & "'").Length = 0 Then
            _Datos.columnasdisponibles.AddcolumnasdisponiblesRow(fila("nombre"), fila("titulo"))
        End If
        fila.Delete()
        Mostrar()
    End Sub

    Private Sub btnCambiarOrden_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCambiarOrden.Click
        Dim indice As Integer = lstOrdenamiento.SelectedIndex
        If indice < 0 Then Return
        Dim fila As DataRow = _Ordenadas(indice)
        ' Any value other than "Asc" becomes "Asc". The descripcion on the next line is kept in
        ' step with the new direction.
        fila("orden") = If(fila("orden") = "Asc", "Desc", "Asc")
        fila("descripcion") = fila("nombre") & " " & fila("orden")
        Mostrar()
        ' Mostrar clears the list and loses the selection, so the same index is selected again and
        ' repeated clicks keep flipping the same column.
        lstOrdenamiento.SelectedIndex = indice
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        _Ordenamiento = String.Join(",", _Ordenadas.Select(Function(o) o("nombre") & " " & o("orden")))
        _OrdenamientoMostrar = String.Join(",", _Ordenadas.Select(Function(o) o("titulo") & " " & o("orden")))
        ' Accepting here makes the moves permanent, so the next dialog built on this dataset
        ' starts from this state.
        _Datos.columnasdisponibles.AcceptChanges()
        _Datos.columnasordenamiento.AcceptChanges()
        DialogResult = DialogResult.OK
    End Sub

    Private Sub BRIVIVIADatagridControlOrdenamientoDialog_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Cancelar, Esc and the window's close box all leave DialogResult other than OK, so every
        ' move since the dialog opened is rolled back.
        If DialogResult <> DialogResult.OK Then
            _Datos.columnasdisponibles.RejectChanges()
            _Datos.columnasordenamiento.RejectChanges()
        End If
    End Sub

End Class
