' STAND-IN until the next issue writes this control: only the members the grid calls.
Public Class BRIVIVIADatagridAgrupamientoViewControl
    Inherits UserControl

    Public Sub Seleccionar(ByVal Seleccionado As Boolean)
    End Sub

End Class
