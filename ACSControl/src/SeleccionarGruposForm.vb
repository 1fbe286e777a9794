''' <summary>
''' Picks groups to add the user to. GrpAdmin "Y" also lists the admin groups. Groups the user is
''' already in are skipped by the caller.
''' </summary>
Public Class SeleccionarGruposForm
    Inherits SeleccionarForm(Of TSEC_GROUPS)

    Private GrpAdmin As String

    Public Sub New(User As TSEC_USERS, ctx As SecurityContext, GrpAdmin As String)
        MyBase.New("TsecGroupNameTls", "TsecGroupsNameLbl", "TsecGroupsDescriptionLbl")
        Me.GrpAdmin = GrpAdmin
    End Sub

    Protected Overrides Function GetList(Name As String) As List(Of TSEC_GROUPS)
        Return New TsecGroupDao(Context).GetListByName(Name, GrpAdmin = "Y")
    End Function

    Protected Overrides Function GetTexts(o As TSEC_GROUPS) As String()
        Return {o.GRP_NAME, o.GRP_DESCRIPTION}
    End Function

End Class
