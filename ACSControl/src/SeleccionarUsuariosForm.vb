''' <summary>
''' Picks users to add to the group: only users not yet in it are listed (TsecUsersDao.GetListWo).
''' </summary>
Public Class SeleccionarUsuariosForm
    Inherits SeleccionarForm(Of TSEC_USERS)

    Private Group As TSEC_GROUPS

    Public Sub New(Group As TSEC_GROUPS, ctx As SecurityContext)
        MyBase.New("TsecUserNameTls", "TsecUsersNameLbl", "TsecUsersDescriptionLbl")
        Me.Group = Group
    End Sub

    Protected Overrides Function GetList(Name As String) As List(Of TSEC_USERS)
        Return New TsecUsersDao(Context).GetListWo(Group.GRP_ID, Name)
    End Function

    Protected Overrides Function GetTexts(o As TSEC_USERS) As String()
        Return {o.USR_NAME, o.USR_DESCRIPTION}
    End Function

End Class
