''' <summary>
''' Picks groups to grant the resource to. Groups that already hold it are skipped by the caller.
''' </summary>
Public Class SeleccionarGrupos2Form
    Inherits SeleccionarGruposForm

    Public Sub New(Resource As TSEC_RESOURCES, ctx As SecurityContext)
        MyBase.New(Nothing, ctx, "Y")
    End Sub

End Class
