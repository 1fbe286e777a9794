' STAND-IN until the next issue writes this dialog: only the members the grid calls.
Public Class BRIVIVIADatagridControlOrdenamientoDialog
    Inherits Form

    Public Sub New(ByVal Datos As DatagridControlDataSet, ByVal Control As BRIVIVIADatagridControl)
    End Sub

    Public ReadOnly Property Ordenamiento As String = String.Empty
    Public ReadOnly Property OrdenamientoMostrar As String = String.Empty

End Class
