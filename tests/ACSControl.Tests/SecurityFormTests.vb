Imports System.Windows.Forms
Imports ACSControl
Imports Xunit

''' <summary>
''' SecurityFormAdvanced as the administrator drives it: the form is shown, its buttons are clicked and
''' its boxes are typed in and left (the Leave handlers save). A selection dialog gets the row named
''' ticked and accepted; the form shows no message box (error) meanwhile.
''' </summary>
Public Class SecurityFormTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each Fact, so every test gets its own freshly
    ''' shown form and its own Stamp.
    ''' </summary>
    Private ReadOnly Form As SecurityFormAdvanced
    ''' <summary>
    ''' Ticks at construction make the names of this test's users, groups and resources distinct
    ''' from rows of earlier runs, which stay in the tables marked deleted rather than removed.
    ''' </summary>
    Private ReadOnly Stamp As String = DateTime.Now.Ticks.ToString()
    ''' <summary>
    ''' Set only by NewUserAndGroup; in tests that never call it both stay Nothing.
    ''' </summary>
    Private User As TSEC_USERS, Group As TSEC_GROUPS

    Public Sub New()
        LogIn()
        Form = New SecurityFormAdvanced
        ' Show raises the form's Load, so its lists are filled before any test looks for rows in
        ' them.
        Form.Show()
    End Sub

    ''' <summary>
    ''' The form is disposed before the check, so it is released even when an unexpected message box
    ''' makes the assertion fail.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
        Assert.Empty(Messages)
    End Sub

    Private Shared Function Branch(Name As String) As TMTN_BRANCHES
        Using Context As New AcsContext
            ' Single throws when no branch, or more than one, has that name, so a misspelt branch
            ' fails here rather than inside Login.
            Return New TmtnBranchesDao(Context).GetListByName(Name).Single()
        End Using
    End Function

    ''' <summary>A user with password "clave" and a group (he in it when InGroup), made as the screen makes them.</summary>
    Private Sub NewUserAndGroup(InGroup As Boolean)
        Using Context As New AcsContext
            ' The password is given as plain text to the DAO, the same value the branch and
            ' resource tests later log in with.
            User = New TSEC_USERS With {.USR_NAME = "usr" & Stamp, .USR_PASSWORD = "clave"}
            Call New TsecUsersDao(Context).Create(User, "admin")
            ' GRP_ADMIN "N" keeps the new group an ordinary one, unlike the administrators' group
            ' whose delete button stays disabled.
            Group = New TsecGroupDao(Context).Create(New TSEC_GROUPS With {.GRP_NAME = "grp" & Stamp, .GRP_ADMIN = "N"}, "admin")
            ' The member row is built from the ids on User and Group before SaveChanges, and the
            ' single SaveChanges at the end writes user, group and link together.
            If InGroup Then Call New TsecGroupMembersDao(Context).Create(New TSEC_GROUP_MEMBERS With {.GRM_GROUP_ID = Group.GRP_ID, .GRM_MEMBER_ID = User.USR_ID}, "admin")
            Context.SaveChanges()
        End Using
    End Sub

    ''' <summary>Types Text into Box and leaves it, as the user tabbing out does.</summary>
    Private Sub Type(Box As TextBox, Text As String, LeaveHandler As String)
        Box.Text = Text
        ' Setting Text alone raises no Leave, since the form never has the focus here, so the
        ' named handler is looked up among the form's non-public instance methods and called with
        ' the box as sender; a misspelt name leaves GetMethod returning Nothing and Invoke then
        ' throws.
        GetType(SecurityFormAdvanced).GetMethod(LeaveHandler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Form, {Box, EventArgs.Empty})
    End Sub

    Private Shared Function Row(List As ListView, Text As String) As ListViewItem
        ' SingleOrDefault gives Nothing when no row has that text, which the delete checks rely
        ' on, and throws when two rows share it.
        Return List.Items.Cast(Of ListViewItem).SingleOrDefault(Function(i) i.Text = Text)
    End Function

    Private Shared Sub [Select](List As ListView, Text As String)
        ' A missing row makes Row return Nothing and this line throw, which also proves the row
        ' was listed.
        Row(List, Text).Selected = True
    End Sub

    Private Sub ClickAndPick(Button As ToolStripButton, Name As String)
        Dim Picked = False
        ' The handler is registered before the click, because the dialog opens while the click is
        ' running.
        WhenShown(Of Form)(Function(d) d.GetType().Name.StartsWith("Seleccionar"),
                           Sub(d)
                               For Each Item As ListViewItem In d.Controls.OfType(Of ListView).Single().Items
                                   ' The second = compares, so each row ends up ticked exactly
                                   ' when its text equals Name and every other row is unticked.
                                   Item.Checked = Item.Text = Name
                               Next
                               Picked = True
                               d.AcceptButton.PerformClick()
                           End Sub)
        Button.PerformClick()
        ' Picked stays False if no Seleccionar dialog appeared, which would otherwise pass
        ' unnoticed.
        Assert.True(Picked)
    End Sub

    <Fact>
    Public Sub AUserIsCreatedGivenAPasswordEditedAndDeleted()
        Form.TlsUserNew.PerformClick()
        Dim Name = "usr" & Stamp
        Type(Form.TxtUserName, Name, "TxtUserName_LostFocus")
        Type(Form.TxtUserPassword, "clave", "TxtUserPassword_LostFocus")
        Type(Form.TxtUserDescription, "Portero", "TxtUSerDescripcion_LostFocus")
        ' The database holds the SHA1 of what was typed, not the text itself.
        Assert.Equal(SecurityContext.SHA1Encode("clave"), Db.Scalar("SELECT USR_PASSWORD FROM TSEC_USERS WHERE USR_NAME = :P0", Name))
        Assert.Equal("Portero", Db.Scalar("SELECT USR_DESCRIPTION FROM TSEC_USERS WHERE USR_NAME = :P0", Name))

        ' Back in the password box and out again without typing: the next save (the delete) keeps the hash.
        Type(Form.TxtUserPassword, "clave", "TxtUserPassword_LostFocus")
        [Select](Form.LswUsers, Name)
        Form.TlsUserDelete.PerformClick()
        Assert.Null(Row(Form.LswUsers, Name))
        Assert.Equal("Y", Db.Scalar("SELECT USR_DELETED FROM TSEC_USERS WHERE USR_NAME = :P0", Name))
        ' Had the delete saved the password box again and hashed the hash it shows, this value
        ' would differ from the single hash of "clave".
        Assert.Equal(SecurityContext.SHA1Encode("clave"), Db.Scalar("SELECT USR_PASSWORD FROM TSEC_USERS WHERE USR_NAME = :P0", Name))
    End Sub

    <Fact>
    Public Sub SelectingAUserAndLeavingHisBoxesUntouchedChangesNothing()
        NewUserAndGroup(False)
        ' The groups tab and back; the user made outside the form must then be listed in LswUsers,
        ' or Select throws.
        Form.TabMain.SelectTab(1)
        Form.TabMain.SelectTab(0)
        [Select](Form.LswUsers, User.USR_NAME)
        Type(Form.TxtUserPassword, Form.TxtUserPassword.Text, "TxtUserPassword_LostFocus")
        Type(Form.TxtUserDescription, Form.TxtUserDescription.Text, "TxtUSerDescripcion_LostFocus")
        ' Still 1, the version right after creation: leaving the boxes with the text they already
        ' show writes no update.
        Assert.Equal(1L, Db.Scalar("SELECT USR_VERSION FROM TSEC_USERS WHERE USR_ID = :P0", User.USR_ID))
    End Sub

    <Fact>
    Public Sub AGroupIsCreatedEditedAndDeletedButNotTheAdministrators()
        Form.TabMain.SelectTab(1)
        Form.TlsGroupsNew.PerformClick()
        Dim Name = "grp" & Stamp
        Type(Form.TxtGroupsName, Name, "TxtGroupsName_LostFocus")
        Type(Form.TxtGroupsDescription, "Porteros", "TxtGroupsDescription_LostFocus")
        Assert.Equal("Porteros", Db.Scalar("SELECT GRP_DESCRIPTION FROM TSEC_GROUPS WHERE GRP_NAME = :P0", Name))

        ' No row is selected; the group just created by New is the one deleted.
        Form.TlsGroupsDelete.PerformClick()
        Assert.Null(Row(Form.LswGroups, Name))
        Assert.Equal("Y", Db.Scalar("SELECT GRP_DELETED FROM TSEC_GROUPS WHERE GRP_NAME = :P0", Name))

        [Select](Form.LswGroups, SecurityContext.AdminRole)
        ' Only the button's state is checked, so the administrators' group is never actually
        ' deleted.
        Assert.False(Form.TlsGroupsDelete.Enabled)
    End Sub

    <Fact>
    Public Sub AResourceIsCreatedEditedAndDeleted()
        Form.TabMain.SelectTab(2)
        Form.TlsResourcesNew.PerformClick()
        Dim Name = "QueryForm" & Stamp
        Type(Form.TxtResourcesName, Name, "TxtResourcesName_LostFocus")
        Type(Form.TxtResourcesDescription, "Consulta", "TxtResourcesDescription_LostFocus")
        Assert.Equal("Consulta", Db.Scalar("SELECT RSC_DESCRIPTION FROM TSEC_RESOURCES WHERE RSC_NAME = :P0", Name))

        Form.TlsResourceDelete.PerformClick()
        Assert.Null(Row(Form.LswResources, Name))
        Assert.Equal("Y", Db.Scalar("SELECT RSC_DELETED FROM TSEC_RESOURCES WHERE RSC_NAME = :P0", Name))
    End Sub

    <Fact>
    Public Sub AUserJoinsAndLeavesAGroupFromTheGroupsTabAndFromTheUsersTab()
        NewUserAndGroup(False)
        ' Counts only links not marked deleted, so it reads 1 while the user is a member and 0
        ' once the link is removed.
        Dim Members = Function() Db.Scalar("SELECT COUNT(*) FROM TSEC_GROUP_MEMBERS WHERE GRM_GROUP_ID = :P0 AND GRM_MEMBER_ID = :P1 AND GRM_DELETED = :P2", Group.GRP_ID, User.USR_ID, "N")
        Form.TabMain.SelectTab(1)
        [Select](Form.LswGroups, Group.GRP_NAME)
        ClickAndPick(Form.TlsGroupMembersNew, User.USR_NAME)
        Assert.Equal(1L, Members())
        [Select](Form.LswGroupsUsers, User.USR_NAME)
        Form.TlsGroupMembersDelete.PerformClick()
        Assert.Equal(0L, Members())

        ' A group just added on the user's side can be taken away at once.
        Form.TabMain.SelectTab(0)
        [Select](Form.LswUsers, User.USR_NAME)
        ClickAndPick(Form.TlsUserGroupsNew, Group.GRP_NAME)
        Assert.Equal(1L, Members())
        [Select](Form.LswUserGroups, Group.GRP_NAME)
        Form.TlsUserGroupDelete.PerformClick()
        Assert.Equal(0L, Members())
    End Sub

    <Fact>
    Public Sub AGroupGivenAResourceShowsItToItsUsersOnceUntilTakenAway()
        NewUserAndGroup(True)
        Dim Resource As New TSEC_RESOURCES With {.RSC_NAME = "QueryForm" & Stamp}
        Using Context As New AcsContext
            Call New TsecResourcesDao(Context).Create(Resource, "admin")
            Context.SaveChanges()
        End Using
        Form.TabMain.SelectTab(2)
        [Select](Form.LswResources, Resource.RSC_NAME)
        ClickAndPick(Form.TlsGroupResourcesNew, Group.GRP_NAME)
        ' Exactly this one resource is expected: the new user has none of his own and gets it only
        ' through the group he was put in.
        Assert.Equal({Resource.RSC_NAME}, New SecureService().TsecResourcesByUserList(User.USR_NAME))
        ' Picking the same group again adds no second link.
        ClickAndPick(Form.TlsGroupResourcesNew, Group.GRP_NAME)
        ' One row after the second pick means the existing link was reused.
        Assert.Equal(1, Form.LswGroupResources.Items.Count)

        [Select](Form.LswGroupResources, Group.GRP_NAME)
        Form.TlsGroupResourcesDelete.PerformClick()
        Assert.Empty(New SecureService().TsecResourcesByUserList(User.USR_NAME))
        ClickAndPick(Form.TlsGroupResourcesNew, Group.GRP_NAME)
        ' A group taken away can be given the resource again, and the user sees it once more.
        Assert.Equal({Resource.RSC_NAME}, New SecureService().TsecResourcesByUserList(User.USR_NAME))
    End Sub

    <Fact>
    Public Sub AUserAddedToABranchLogsInThereUntilRemoved()
        NewUserAndGroup(False)
        ' Tab index 3 holds the branches.
        Form.TabMain.SelectTab(3)
        [Select](Form.LswBranches, "Sede Norte")
        ClickAndPick(Form.TlsBranchesMembersNew, User.USR_NAME)
        Assert.True(New SecurityContext().Login(User.USR_NAME, "clave", Branch("Sede Norte")))

        [Select](Form.LswBranchesUsers, User.USR_NAME)
        Form.TlsBranchesMembersDelete.PerformClick()
        ' xUnit's Throws demands exactly Exception, so Login failing with a subclass would not
        ' satisfy it.
        Assert.Throws(Of Exception)(Function() New SecurityContext().Login(User.USR_NAME, "clave", Branch("Sede Norte")))
    End Sub

End Class
