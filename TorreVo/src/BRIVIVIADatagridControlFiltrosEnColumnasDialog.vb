''' <summary>
''' Dialog opened from a column header of the grid or of the grouped list. Its two sort buttons raise
''' DalvodexOrdenarColumnaClick for this column; the grid sorts and closes the dialog. Its list holds
''' the column's values (the filtro table), checked when the column's filter lets them through.
''' Aceptar keeps the checked values: the column's expression goes into DatosFiltro, the expressions of
''' every column joined with AND filter the grid's BindingSource, and the header is marked filtered.
''' </summary>
Public Class BRIVIVIADatagridControlFiltrosEnColumnasDialog
    Inherits Form

    Public Event DalvodexOrdenarColumnaClick(ByVal sender As Object, ByVal e As EventArgs, ByVal NombreColumna As String, ByVal TipoOrdenamiento As BRIVIVIAUtilidades.TipoOrdenamiento, ByVal FormFiltro As BRIVIVIADatagridControlFiltrosEnColumnasDialog)

    Private ReadOnly _NombreColumna As String
    Private ReadOnly _Datos As DatagridControlDataSet
    Private ReadOnly _Origen As BindingSource
    Private ReadOnly _Grilla As BRIVIVIADataGridView
    Private ReadOnly _Control As BRIVIVIADatagridControl
    Friend WithEvents btnOrdenAscendente As New Button With {.Text = "Ascendente", .Dock = DockStyle.Top}
    Friend WithEvents btnOrdenDescendente As New Button With {.Text = "Descendente", .Dock = DockStyle.Top}
    Friend WithEvents lstValores As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Friend WithEvents btnAceptar As New Button With {.Text = "Aceptar", .Dock = DockStyle.Bottom}
    Friend WithEvents btnCancelar As New Button With {.Text = "Cancelar", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.Cancel}

    Public Sub New(ByVal Columna As BRIVIVIADataGridViewColumn, ByVal NombreColumna As String, ByVal Datos As DatagridControlDataSet, ByVal Origen As BindingSource,
                   ByVal Grilla As BRIVIVIADataGridView, ByVal Control As BRIVIVIADatagridControl, ByVal Lista As ListView)
        _NombreColumna = NombreColumna
        _Datos = Datos
        _Origen = Origen
        _Grilla = Grilla
        _Control = Control
        Text = Grilla.Columns(NombreColumna).HeaderText
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(260, 340)
        AcceptButton = btnAceptar
        CancelButton = btnCancelar
        Controls.Add(lstValores)
        Controls.Add(btnCancelar)
        Controls.Add(btnAceptar)
        Controls.Add(btnOrdenDescendente)
        Controls.Add(btnOrdenAscendente)

        ' A value is checked when a row holding it passes the column's current filter.
        Dim permitidos As New List(Of String)
        For Each fila As DataRow In _Datos.Datos.Select(FiltroColumna())
            permitidos.Add(Literal(fila(_NombreColumna)))
        Next
        _Datos.filtro.Clear()
        For Each fila As DataRow In _Datos.Datos.Select("", "[" & _NombreColumna & "]")
            Dim valor As String = Literal(fila(_NombreColumna))
            If Not fila.IsNull(_NombreColumna) AndAlso _Datos.filtro.FindByvalor(valor) Is Nothing Then
                Dim descripcion As String = If(TypeOf fila(_NombreColumna) Is IFormattable, CType(fila(_NombreColumna), IFormattable).ToString(Grilla.Columns(NombreColumna).DefaultCellStyle.Format, Nothing), fila(_NombreColumna).ToString)
                _Datos.filtro.AddfiltroRow(valor, descripcion)
                lstValores.Items.Add(descripcion, permitidos.Contains(valor))
            End If
        Next
    End Sub

    Private Sub btnOrdenAscendente_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOrdenAscendente.Click
        RaiseEvent DalvodexOrdenarColumnaClick(sender, e, _NombreColumna, BRIVIVIAUtilidades.TipoOrdenamiento.Ascendente, Me)
    End Sub

    Private Sub btnOrdenDescendente_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOrdenDescendente.Click
        RaiseEvent DalvodexOrdenarColumnaClick(sender, e, _NombreColumna, BRIVIVIAUtilidades.TipoOrdenamiento.Descendente, Me)
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAceptar.Click
        Try
            If lstValores.CheckedItems.Count = 0 Then
                BRIVIVIAUtilidades.ShowAlert("Seleccione al menos un valor")
                Return
            End If

            ' With every value checked the column has no filter of its own.
            Dim filtro As String = String.Empty
            Dim filtroVer As String = String.Empty
            If lstValores.CheckedItems.Count < lstValores.Items.Count Then
                Dim valores As New List(Of String)
                For Each i As Integer In lstValores.CheckedIndices
                    valores.Add(_Datos.filtro.Rows(i)("valor"))
                Next
                filtro = "[" & _NombreColumna & "] IN (" & String.Join(", ", valores) & ")"
                filtroVer = _Grilla.Columns(_NombreColumna).HeaderText & ": " & String.Join(", ", lstValores.CheckedItems.Cast(Of String))
            End If

            Dim filas() As DataRow = _Datos.DatosFiltro.Select("columna = '" & _NombreColumna & "'")
            If filas.Length = 0 Then
                _Datos.DatosFiltro.AddDatosFiltroRow(_NombreColumna, filtro, filtroVer)
            Else
                filas(0)("filtro") = filtro
                filas(0)("filtrover") = filtroVer
            End If

            _Grilla.Cargando = True
            _Control.Filtro = String.Join(" AND ", _Datos.DatosFiltro.Where(Function(f) f.filtro <> "").Select(Function(f) f.filtro))
            _Control.lblFiltro.Text = String.Join("; ", _Datos.DatosFiltro.Where(Function(f) f.filtro <> "").Select(Function(f) f("filtrover")))
            _Origen.Filter = _Control.Filtro
            _Grilla.Columns(_NombreColumna).Tag = If(filtro = "", TorreVo.Controls.BRIVIVIATipoEventoEnColumna.Null, TorreVo.Controls.BRIVIVIATipoEventoEnColumna.Filtro)
            ' The filtered rows are new grid rows, so they are locked again as after BorrarFiltros.
            _Control.DataGridSoloLectura(True, False)
            _Control.ActualizarTotales()
            DialogResult = DialogResult.OK
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        Finally
            _Grilla.Cargando = False
        End Try
    End Sub

    ''' <summary>
    ''' The column's current filter expression, or empty when it has none.
    ''' </summary>
    Private Function FiltroColumna() As String
        Dim filas() As DataRow = _Datos.DatosFiltro.Select("columna = '" & _NombreColumna & "'")
        Return If(filas.Length = 0, String.Empty, filas(0)("filtro").ToString)
    End Function

    ''' <summary>
    ''' A value written as a literal of a filter expression: 'text', #MM/dd/yyyy HH:mm:ss# or a number.
    ''' </summary>
    Private Function Literal(ByVal Valor As Object) As String
        Select Case BRIVIVIAUtilidades.TipoDeDato(Valor.GetType)
            Case BRIVIVIAUtilidades.TipoDato.Texto, BRIVIVIAUtilidades.TipoDato.AlfaNumerico
                Return "'" & Valor.ToString.Replace("'", "''") & "'"
            Case BRIVIVIAUtilidades.TipoDato.Fecha
                Return "#" & CDate(Valor).ToString("MM/dd/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"
        End Select
        Return Convert.ToString(Valor, Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
