''' <summary>
''' Bar chart of the shown rows: one bar per value of the chosen column, as high as the number of rows
''' holding it. Drawn on a panel, as Mono's System.Windows.Forms.DataVisualization Chart can neither
''' hold series nor paint.
''' </summary>
Public Class BRIVIVIADatagridControlGraficarDialog
    Inherits Form

    ''' <summary>
    ''' Fills a combo box with the columns that are checked as visible and exist in the table, and
    ''' keeps those column rows in a parallel list. Picking a column regroups the table rows into
    ''' value and count pairs and repaints the panel. The paint handler scales each bar against the
    ''' largest count.
    ''' </summary>
    Private ReadOnly _Tabla As DataTable
    ''' <summary>
    ''' Kept in the same order as the combo items, so SelectedIndex picks the matching column row.
    ''' </summary>
    Private ReadOnly _Columnas As New List(Of DatagridControlDataSet.ColumnasRow)
    Private _Valores As New List(Of KeyValuePair(Of String, Integer))
    Friend WithEvents cmbColumna As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents pnlGrafico As New Panel With {.Dock = DockStyle.Fill, .BackColor = Color.White}

    Public Sub New(ByVal Titulo As String, ByVal Datos As DatagridControlDataSet, ByVal Tabla As DataTable)
        _Tabla = Tabla
        Text = Titulo
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(600, 400)
        Controls.Add(pnlGrafico)
        Controls.Add(cmbColumna)
        For Each fila As DatagridControlDataSet.ColumnasRow In Datos.Columnas
            If fila.VisibleVerColumnasChecked = TorreVo.Controls.BRIVIVIABoolean.Verdadero AndAlso Tabla.Columns.Contains(fila.nombre) Then
                _Columnas.Add(fila)
                cmbColumna.Items.Add(fila.titulo)
            End If
        Next
        ' Setting the index raises SelectedIndexChanged, so the first column is already grouped
        ' before the dialog shows. With no columns, _Valores stays empty and nothing is drawn.
        If cmbColumna.Items.Count > 0 Then cmbColumna.SelectedIndex = 0
    End Sub

    Private Sub cmbColumna_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbColumna.SelectedIndexChanged
        Dim nombre As String = _Columnas(cmbColumna.SelectedIndex).nombre
        ' Groups keep the order in which values first appear. A DBNull value becomes the
        ' empty-text group.
        _Valores = _Tabla.Rows.Cast(Of DataRow).GroupBy(Function(f) f(nombre).ToString).Select(Function(g) New KeyValuePair(Of String, Integer)(g.Key, g.Count)).ToList()
        pnlGrafico.Invalidate()
    End Sub

    Private Sub pnlGrafico_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles pnlGrafico.Paint
        If _Valores.Count = 0 Then Return
        Dim maximo As Integer = _Valores.Max(Function(v) v.Value)
        ' Each bar gets an equal share of the width. For example, 600 pixels and 4 values give 150
        ' each.
        Dim ancho As Single = pnlGrafico.ClientSize.Width / _Valores.Count
        Dim alto As Integer = pnlGrafico.ClientSize.Height - 40
        For i As Integer = 0 To _Valores.Count - 1
            ' Every group holds at least one row, so maximo is never zero. With alto 360, maximo
            ' 10 and a count of 5, the bar is 180 pixels high.
            Dim barra As Integer = CInt(alto * _Valores(i).Value / maximo)
            ' Bars start 20 pixels down and are inset 2 pixels on each side.
            e.Graphics.FillRectangle(Brushes.SteelBlue, i * ancho + 2, 20 + alto - barra, ancho - 4, barra)
            e.Graphics.DrawString(_Valores(i).Value.ToString, Font, Brushes.Black, i * ancho + 2, 5 + alto - barra)
            e.Graphics.DrawString(_Valores(i).Key, Font, Brushes.Black, New RectangleF(i * ancho, 22 + alto, ancho, 18))
        Next
    End Sub

End Class
