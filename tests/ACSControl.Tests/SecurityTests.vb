Imports ACSControl
Imports Xunit

''' <summary>Login, the menu MainFrm builds and the resources that show it.</summary>
Public Class SecurityTests

    ''' <summary>A new user with a password and one branch, as SecurityFormAdvanced creates it.</summary>
    Private Function NewUser(Password As String) As TSEC_USERS
        Using Context As New AcsContext
            Dim User As New TSEC_USERS With {.USR_NAME = "cajero" & DateTime.Now.Ticks, .USR_PASSWORD = Password, .USR_DESCRIPTION = "Cajero"}
            Call New TsecUsersDao(Context).Create(User, "admin")
            Call New TmtnBranchMembersDao(Context).Create(New TMTN_BRANCH_MEMBERS With {.BRM_BRANCH_ID = 1, .BRM_MEMBER_ID = User.USR_ID}, "admin")
            Context.SaveChanges()
            Return User
        End Using
    End Function

    <Fact>
    Public Sub AUserLogsInOnlyWithHisPasswordAtHisBranches()
        Dim User = NewUser("clave")
        Dim Branches As List(Of TMTN_BRANCHES)
        Using Context As New AcsContext
            Branches = New TmtnBranchesDao(Context).GetList(1)
        End Using
        Dim Principal = Branches.Single(Function(b) b.BRC_NAME = "Sede Principal")
        Dim Norte = Branches.Single(Function(b) b.BRC_NAME = "Sede Norte")

        Dim ctx As New SecurityContext
        Assert.True(ctx.Login(User.USR_NAME, "clave", Principal))
        Assert.Equal(User.USR_NAME, ctx.UserName)
        Assert.Equal("Sede Principal", ctx.Branch.BRC_NAME)

        Dim Other As New SecurityContext
        Assert.Equal("Usuario no autorizado!", Assert.Throws(Of Exception)(Function() Other.Login(User.USR_NAME, "clave", Norte)).Message)
        Assert.Throws(Of Exception)(Function() Other.Login(User.USR_NAME, "otra", Principal))
        Assert.False(Other.IsAuthenticated)

        Assert.True(New SecurityContext().Login("admin", "admin", Norte))
    End Sub

    <Fact>
    Public Sub EditingAUserKeepsHisPasswordUntilANewOneIsTyped()
        Dim User = NewUser("clave")
        Dim Principal As TMTN_BRANCHES
        Using Context As New AcsContext
            Principal = New TmtnBranchesDao(Context).GetListByName("Sede Principal").Single()
            Dim Dao As New TsecUsersDao(Context)
            ' SecurityFormAdvanced hands back the user as loaded, with the stored hash.
            Dim Stored = Dao.GetById(User.USR_ID)
            Stored.USR_DESCRIPTION = "Cajero principal"
            Dao.Update(Stored, "admin")
            Context.SaveChanges()
            Assert.True(New SecurityContext().Login(User.USR_NAME, "clave", Principal))

            Stored.USR_PASSWORD = "nueva"
            Dao.Update(Stored, "admin")
            Context.SaveChanges()
        End Using
        Assert.True(New SecurityContext().Login(User.USR_NAME, "nueva", Principal))
    End Sub

    <Fact>
    Public Sub TheMenuComesWithItsTypesInSequenceOrderAndTheAdministratorMayOpenEveryScreen()
        Dim Items = New SecureService().TmtnMenuItemsGetList()

        Assert.Equal("Seguridad", Items(0).MIT_NAME)
        Assert.Equal(Items.OrderBy(Function(i) i.MIT_SEQUENCE).Select(Function(i) i.MIT_ID), Items.Select(Function(i) i.MIT_ID))
        ' Read after the context is gone, as MainFrm does.
        Assert.All(Items, Sub(i) Assert.Equal("ToolStripMenuItem", i.TMTN_MENUITEM_TYPES.MIT_NAME))

        Dim Resources = New SecureService().TsecResourcesByUserList("admin")
        Assert.All(Items.Where(Function(i) i.MIT_OBJECT_NAME IsNot Nothing), Sub(i) Assert.Contains(i.MIT_OBJECT_NAME, Resources))
        Assert.Contains("ResourcesRecordsViewSearch", Resources)
    End Sub

    <Fact>
    Public Sub AUserHasTheResourcesOfHisGroupsWhileHeIsAMember()
        Dim User = NewUser("clave")
        Assert.Empty(New SecureService().TsecResourcesByUserList(User.USR_NAME))

        Using Context As New AcsContext
            Dim Admin = New TsecGroupDao(Context).GetListByName("Administrator", True).Single()
            Dim Member = New TsecGroupMembersDao(Context).Create(New TSEC_GROUP_MEMBERS With {.GRM_GROUP_ID = Admin.GRP_ID, .GRM_MEMBER_ID = User.USR_ID}, "admin")
            Context.SaveChanges()
            Assert.Contains("QueryVisitsForm", New SecureService().TsecResourcesByUserList(User.USR_NAME))

            Call New TsecGroupMembersDao(Context).Unlink(Member.GRM_ID, "admin")
            Context.SaveChanges()
            Assert.Empty(New SecureService().TsecResourcesByUserList(User.USR_NAME))
        End Using
    End Sub

End Class
