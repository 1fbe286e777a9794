' STAND-IN until the next issue writes this dialog: only the members the grid calls.
Public Class BRIVIVIADatagridControlVisualizarFiltroDialog
    Inherits Form

    Public Sub New(ByVal Filtro As String, ByVal Control As BRIVIVIADatagridControl)
    End Sub

End Class
