' STAND-IN until the next issue writes this dialog: only the members the grid calls.
Public Class BRIVIVIADatagridControlSeleccionarColumnasDialog
    Inherits Form

    Public Sub New(ByVal Datos As DatagridControlDataSet, ByVal Grilla As BRIVIVIADataGridView)
    End Sub

End Class
