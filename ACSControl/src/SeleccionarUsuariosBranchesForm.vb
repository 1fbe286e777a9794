''' <summary>
''' Picks users to add to the branch: only users not yet in it are listed (TsecUsersDao.GetListBrc).
''' </summary>
Public Class SeleccionarUsuariosBranchesForm
    Inherits SeleccionarForm(Of TSEC_USERS)

    Private Branch As TMTN_BRANCHES

    Public Sub New(Branch As TMTN_BRANCHES, ctx As SecurityContext)
        MyBase.New("TsecUserNameTls", "TsecUsersNameLbl", "TsecUsersDescriptionLbl")
        Me.Branch = Branch
    End Sub

    Protected Overrides Function GetList(Name As String) As List(Of TSEC_USERS)
        Return New TsecUsersDao(Context).GetListBrc(Branch.BRC_ID, Name)
    End Function

    Protected Overrides Function GetTexts(o As TSEC_USERS) As String()
        Return {o.USR_NAME, o.USR_DESCRIPTION}
    End Function

End Class
