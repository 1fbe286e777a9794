''' <summary>
''' Bar that groups the grid's rows by one column: Initialize sets Agrupacion in Columnas on that
''' column only (the flag the grid reads to show its rows grouped in the list view), or on none, and
''' names the grouping column.
''' </summary>
Public Class BRIVIVIAPanelAgrupamientoControl
    Inherits UserControl

    Friend WithEvents lblAgrupamiento As New Label With {.Dock = DockStyle.Fill}

    Public Sub New()
        Height = 20
        Controls.Add(lblAgrupamiento)
    End Sub

    Public Sub Initialize(ByVal NombreColumna As String, ByVal AgruparColumna As Boolean, ByVal Datos As DatagridControlDataSet)
        lblAgrupamiento.Text = String.Empty
        For Each fila As DatagridControlDataSet.ColumnasRow In Datos.Columnas
            fila.Agrupacion = AgruparColumna AndAlso fila.nombre = NombreColumna
            If fila.Agrupacion Then lblAgrupamiento.Text = "Agrupado por: " & fila.titulo
        Next
    End Sub

End Class
