' STAND-IN until the next issue writes this dialog: only the members the grid calls.
Public Class BRIVIVIADatagridControlGraficarDialog
    Inherits Form

    Public Sub New(ByVal Titulo As String, ByVal Datos As DatagridControlDataSet, ByVal Tabla As DataTable)
    End Sub

End Class
