''' <summary>
''' An entry of the grouping panel; Seleccionar shows it highlighted or plain.
''' </summary>
Public Class BRIVIVIADatagridAgrupamientoViewControl
    Inherits UserControl

    Public Sub Seleccionar(ByVal Seleccionado As Boolean)
        BackColor = If(Seleccionado, SystemColors.Highlight, SystemColors.Control)
        ForeColor = If(Seleccionado, SystemColors.HighlightText, SystemColors.ControlText)
    End Sub

End Class
