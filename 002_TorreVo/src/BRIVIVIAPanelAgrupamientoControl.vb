' STAND-IN until the next issue writes this control: only the members the grid calls.
Public Class BRIVIVIAPanelAgrupamientoControl
    Inherits UserControl

    Public Sub Initialize(ByVal NombreColumna As String, ByVal AgruparColumna As Boolean, ByVal Datos As DatagridControlDataSet)
    End Sub

End Class
