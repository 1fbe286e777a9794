' Manages the security form's branch-membership and resource-group lists, and loads a tab's list
' when the user switches tabs. Each list row is a MyListViewItem whose ValueItem holds the entity
' or view object behind it, and small helper functions return the first selected row or its
' object. Add and remove handlers write through the DAO classes, change the ListView and a
' hashtable keyed by group or user ID to match, call Context.SaveChanges, and then refresh which
' toolbar buttons are enabled. Selecting a branch rebuilds hBranchesMembers from the database, so
' its keys match the member rows on screen.
Imports ACS.Classes
Imports System.Text.RegularExpressions
Imports FluentValidation.Results
Imports ACS.Classes.TaskServices
Imports ACS.Validacion.Reglas
Imports ACS.Classes.Utiles
Imports TorreVo
Imports ACS
Imports MetroFramework
Imports MetroFramework.Controls

Partial Public Class SecurityFormAdvanced
    Inherits System.Windows.Forms.Form

#Region "Edition Common"

#Region "Resources"

    ''' <summary>
    ''' Saves the resource through the DAO with the current context user name. Any error appears in
    ''' a message box, and the Finally block restores the cursor on both paths.
    ''' </summary>
    Private Sub UpdateCurrentResource(ByRef Resource As TSEC_RESOURCES)
        Try
            Cursor = Cursors.WaitCursor
            TsecResourcesDao.Update(Resource, References.ctx.UserName)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first selected row of LswGroupResources, or Nothing when no row is selected, so
    ''' callers must check for Nothing.
    ''' </summary>
    Private Function GetRSelectedItemGroup() As MyListViewItem
        For Each Item As MyListViewItem In LswGroupResources.SelectedItems
            Return Item
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Unwraps the selected row's ValueItem as a group-resource view, returning Nothing when no row
    ''' is selected.
    ''' </summary>
    Private Function GetRSelectedGroup() As VSEC_GROUP_RESOURCES_V01
        Dim Item As MyListViewItem = GetRSelectedItemGroup()
        If Item IsNot Nothing Then
            Return CType(Item.ValueItem, VSEC_GROUP_RESOURCES_V01)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Links the groups picked in the selection dialog to the selected resource. ShowDialog returns
    ''' the chosen groups, and a group already found in hGroupResources by GRP_ID is skipped, so
    ''' picking it twice adds no second link. For each new group, the created record supplies
    ''' GRR_ID, and the view row is built from the group and resource already in memory rather than
    ''' read back. SaveChanges runs once after the loop, and the Finally block refreshes the toolbar
    ''' state even if an error occurs.
    ''' </summary>
    Private Sub TlsGroupResourcesNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TlsGroupResourcesNew.Click


        Try

            ' The resource is read once, before the dialog opens, and used for every link created
            ' in this call.
            Dim SelectedResource = GetRSelectedResource()
            Dim SeleccionarGruposForm As New SeleccionarGrupos2Form(SelectedResource, References.ctx)
            For Each Grp As TSEC_GROUPS In SeleccionarGruposForm.ShowDialog()
                If hGroupResources.Contains(Grp.GRP_ID) = False Then
                    Dim GroupResource = New TSEC_GROUP_RESOURCES()
                    GroupResource.GRR_GROUP_ID = Grp.GRP_ID
                    GroupResource.GRR_RESOURCE_ID = SelectedResource.RSC_ID
                    GroupResource = TsecGroupResourcesDao.Create(GroupResource, References.ctx.UserName)
                    Dim ResourceGroupView = New VSEC_GROUP_RESOURCES_V01()
                    ResourceGroupView.GRR_ID = GroupResource.GRR_ID
                    ResourceGroupView.GRR_GROUP_ID = Grp.GRP_ID
                    ResourceGroupView.GRP_NAME = Grp.GRP_NAME
                    ResourceGroupView.GRP_DESCRIPTION = Grp.GRP_DESCRIPTION
                    ResourceGroupView.GRR_RESOURCE_ID = SelectedResource.RSC_ID
                    ResourceGroupView.RSC_NAME = SelectedResource.RSC_NAME
                    ResourceGroupView.RSC_DESCRIPTION = SelectedResource.RSC_DESCRIPTION

                    Dim Item As New MyListViewItem()
                    Item.ValueItem = ResourceGroupView

                    Item.Text = ResourceGroupView.GRP_NAME
                    Item.SubItems.Add(ResourceGroupView.GRP_DESCRIPTION)

                    LswGroupResources.Items.Add(Item)
                    ' Keyed by group ID so that later picks of the same group are filtered out by
                    ' the Contains check above.
                    hGroupResources.Add(ResourceGroupView.GRR_GROUP_ID, Grp)

                End If
            Next
            Context.SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ActionsTabResources()
        End Try
    End Sub

    ''' <summary>
    ''' Unlinks the selected group from the resource before touching the UI. If Unlink throws, the
    ''' row and hashtable entry stay in place and the error is shown. With no row selected, Group is
    ''' Nothing, and the resulting exception is reported the same way.
    ''' </summary>
    Private Sub TlsGroupResourcesDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TlsGroupResourcesDelete.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim Group As VSEC_GROUP_RESOURCES_V01 = GetRSelectedGroup()

            TsecGroupResourcesDao.Unlink(Group.GRR_ID, References.ctx.UserName)
            LswGroupResources.Items.Remove(GetRSelectedItemGroup())
            ' The hashtable entry is removed by group ID, the same key used when it was added, so
            ' the group can be linked again.
            hGroupResources.Remove(Group.GRR_GROUP_ID)
            Context.SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ActionsTabResources()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub LswGroupResources_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LswGroupResources.SelectedIndexChanged
        ActionsTabResources()
    End Sub

#End Region

#Region "Branches"

#Region "Common"

    Private Function SelectedBranchesIsAdmin() As Boolean
    End Function

#End Region

#Region "Events"

    ''' <summary>
    ''' Enables the add-member button only while a branch is selected, and the delete-member button
    ''' only while both a branch and a member are selected. This keeps the delete handler from
    ''' running without a member. When no branch is selected, the member list is emptied so it never
    ''' shows members of a branch that is no longer selected.
    ''' </summary>
    Private Sub ActionsTabBranches()
        TlsBranchesMembersNew.Enabled = LswBranches.SelectedItems.Count > 0
        TlsBranchesMembersDelete.Enabled = (LswBranches.SelectedItems.Count > 0 AndAlso LswBranchesUsers.SelectedItems.Count > 0)
        If LswBranches.SelectedItems.Count = 0 Then
            LswBranchesUsers.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Returns the first selected branch row, or Nothing when the selection is empty.
    ''' </summary>
    Private Function GetSelectedItemBranches() As MyListViewItem
        For Each Item As MyListViewItem In LswBranches.SelectedItems
            Return Item
        Next
        Return Nothing
    End Function

    Private Function GetGSelectedBranches() As TMTN_BRANCHES
        Dim Item As MyListViewItem = GetSelectedItemBranches()
        If Item IsNot Nothing Then
            Return CType(Item.ValueItem, TMTN_BRANCHES)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Rebuilds LswBranches from the branches whose name matches the filter text. Errors go only to
    ''' debug output, so a failed search leaves an empty or partial list with no message. The
    ''' Finally block refreshes button state, which also clears the member list because no branch is
    ''' selected after the reload.
    ''' </summary>
    Private Sub SearchBranches()
        Dim Branch As TMTN_BRANCHES
        Try
            Cursor = Cursors.WaitCursor
            LswBranches.Items.Clear()
            For Each Branch In TmtnBranchesDao.GetListByName(TxtBranchesNameFilter.Text)
                Dim Item = New MyListViewItem()
                Item.ValueItem = Branch
                Item.Text = Branch.BRC_NAME
                Item.SubItems.Add(Branch.BRC_DESCRIPTION)
                LswBranches.Items.Add(Item)
            Next

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        Finally
            ActionsTabBranches()
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Finds the lowest name of the form "Grupo" plus a number, from 1 to 9999, that no branch
    ''' currently in LswBranches uses. For example, with Grupo1 and Grupo2 present, I=1 and I=2 are
    ''' found, I=3 is free, so Name becomes "Grupo3" and the next iteration exits. If every number
    ''' up to 9999 is taken, the empty string is returned.
    ''' </summary>
    Private Function GetAvailableBranchesName() As String
        Dim Name As String = ""

        For I As Integer = 1 To 9999
            If Name = "" Then
                Dim Encontro As Boolean = False
                For Each Item As MyListViewItem In LswBranches.Items
                    Dim Branch As TMTN_BRANCHES = CType(Item.ValueItem, TMTN_BRANCHES)
                    If Branch.BRC_NAME = "Grupo" & I.ToString Then
                        Encontro = True
                        Exit For
                    End If
                Next

                If Encontro = False Then
                    Name = "Grupo" & I.ToString
                End If
            Else
                Exit For
            End If
        Next

        Return Name
    End Function

    ''' <summary>
    ''' Each keystroke in the filter reruns the full search. SearchBranches resets the cursor
    ''' itself; the Catch here resets it only when the search throws.
    ''' </summary>
    Private Sub TxtBranchesNameFilter_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TxtBranchesNameFilter.TextChanged
        Try
            Cursor = Cursors.WaitCursor
            SearchBranches()

        Catch ex As Exception
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the members of the newly selected branch into LswBranchesUsers and rebuilds
    ''' hBranchesMembers from scratch. Clearing both first keeps rows from the previous branch out
    ''' of the list and out of the duplicate check. When the selection becomes empty, nothing is
    ''' loaded here, and ActionsTabBranches in the Finally block clears the list.
    ''' </summary>
    Private Sub LswBranches_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LswBranches.SelectedIndexChanged
        Try
            Cursor = Cursors.WaitCursor
            If LswBranches.SelectedItems.Count > 0 Then
                Dim Item As MyListViewItem = GetSelectedItemBranches()
                Dim Branch As TMTN_BRANCHES = CType(Item.ValueItem, TMTN_BRANCHES)
                If hBranchesMembers.Count > 0 Then
                    hBranchesMembers.Clear()
                End If
                LswBranchesUsers.Items.Clear()
                For Each BranchUser As VMTN_BRANCH_MEMBERS_VO1 In TmtnBranchMembersDao.GetListByBranches(Branch.BRC_ID)
                    Dim MemberItem As New MyListViewItem()
                    MemberItem.ValueItem = BranchUser
                    MemberItem.Text = BranchUser.USR_NAME
                    MemberItem.SubItems.Add(BranchUser.USR_DESCRIPTION)
                    LswBranchesUsers.Items.Add(MemberItem)
                    ' Keyed by member user ID. If the DAO returns the same user twice, the second
                    ' row is still listed, but only the first is stored.
                    If hBranchesMembers.Contains(BranchUser.BRM_MEMBER_ID) = False Then
                        hBranchesMembers.Add(BranchUser.BRM_MEMBER_ID, BranchUser)
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ActionsTabBranches()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Function GetBSelectedItemUser() As MyListViewItem
        For Each Item As MyListViewItem In LswBranchesUsers.SelectedItems
            Return Item
        Next
        Return Nothing
    End Function

    Private Function GetBSelectedUser() As VMTN_BRANCH_MEMBERS_VO1
        Dim Item As MyListViewItem = GetBSelectedItemUser()
        If Item IsNot Nothing Then
            Return CType(Item.ValueItem, VMTN_BRANCH_MEMBERS_VO1)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Adds the users picked in the dialog as members of the selected branch, skipping users whose
    ''' ID is already in hBranchesMembers. The created record supplies BRM_ID, and the view row is
    ''' built from the branch and user objects in memory. Only the hashtable keys are checked by
    ''' Contains, so the user object stored here and the view object stored on reload can both be
    ''' present.
    ''' </summary>
    Private Sub TlsBranchesMembersNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TlsBranchesMembersNew.Click
        Try

            Dim CurrentBranch As TMTN_BRANCHES = GetGSelectedBranches()
            Dim SeleccionarUsuariosForm As New SeleccionarUsuariosBranchesForm(CurrentBranch, References.ctx)
            For Each Usu As TSEC_USERS In SeleccionarUsuariosForm.ShowDialog()
                If hBranchesMembers.Contains(Usu.USR_ID) = False Then
                    Dim Member = New TMTN_BRANCH_MEMBERS()
                    Member.BRM_BRANCH_ID = CurrentBranch.BRC_ID
                    Member.BRM_MEMBER_ID = Usu.USR_ID
                    Member = TmtnBranchMembersDao.Create(Member, References.ctx.UserName)
                    Dim MemberView = New VMTN_BRANCH_MEMBERS_VO1()
                    MemberView.BRM_ID = Member.BRM_ID
                    MemberView.BRM_BRANCH_ID = CurrentBranch.BRC_ID
                    MemberView.BRC_NAME = CurrentBranch.BRC_NAME
                    MemberView.BRC_DESCRIPTION = CurrentBranch.BRC_DESCRIPTION
                    MemberView.BRM_MEMBER_ID = Usu.USR_ID
                    MemberView.USR_NAME = Usu.USR_NAME
                    MemberView.USR_DESCRIPTION = Usu.USR_DESCRIPTION

                    Dim Item As New MyListViewItem()
                    Item.ValueItem = MemberView

                    Item.Text = MemberView.USR_NAME
                    Item.SubItems.Add(MemberView.USR_DESCRIPTION)

                    LswBranchesUsers.Items.Add(Item)
                    hBranchesMembers.Add(Usu.USR_ID, Usu)

                End If
            Next
            Context.SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ActionsTabBranches()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the membership by BRM_ID first, then removes the row and the hashtable entry keyed
    ''' by user ID. If Delete throws, the UI stays unchanged and the error is shown.
    ''' </summary>
    Private Sub TlsBranchesMembersDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TlsBranchesMembersDelete.Click
        Try
            Cursor = Cursors.WaitCursor
            Dim User As VMTN_BRANCH_MEMBERS_VO1 = GetBSelectedUser()
            TmtnBranchMembersDao.Delete(User.BRM_ID, References.ctx.UserName)
            LswBranchesUsers.Items.Remove(GetBSelectedItemUser())
            hBranchesMembers.Remove(User.BRM_MEMBER_ID)

            Context.SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ActionsTabBranches()
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub LswBranchesUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles LswBranchesUsers.SelectedIndexChanged
        ActionsTabBranches()
    End Sub

#End Region

#End Region

#End Region

#Region "Method to manage the change of index of tabs"

    ''' <summary>
    ''' Clears and refills the list that belongs to the chosen tab, turns on item tooltips, and then
    ''' updates that tab's button state. TbDepots and TbOwners have no case, so choosing those tabs
    ''' loads nothing here.
    ''' </summary>
    Private Sub ConfigTabSelected(ByVal IndexTab As Tab)
        Select Case IndexTab
            Case Tab.TbUsers
                LswUsers.Items.Clear()
                LswUsers.ShowItemToolTips = True
                For Each Usu As TSEC_USERS In TsecUsersDao.GetList("Y")
                    Dim User As New MyListViewItem()
                    User.ValueItem = Usu
                    User.Text = Usu.USR_NAME
                    User.SubItems.Add(Usu.USR_DESCRIPTION)
                    LswUsers.Items.Add(User)
                Next
                ActionsTabUsers()
            Case Tab.TbGroups
                LswGroups.Items.Clear()
                LswGroups.ShowItemToolTips = True
                For Each Grp As TSEC_GROUPS In TsecGroupDao.GetList(True)
                    Dim GroupItem As New MyListViewItem()
                    GroupItem.ValueItem = Grp
                    GroupItem.Text = Grp.GRP_NAME
                    GroupItem.SubItems.Add(Grp.GRP_DESCRIPTION)
                    LswGroups.Items.Add(GroupItem)
                Next
                ActionsTabGroups()
            Case Tab.TbResources
                LswResources.Items.Clear()
                LswResources.ShowItemToolTips = True
                For Each Rsc As TSEC_RESOURCES In TsecResourcesDao.GetList()
                    Dim ResourceItem As New MyListViewItem()
                    ResourceItem.ValueItem = Rsc
                    ResourceItem.Text = Rsc.RSC_NAME
                    ResourceItem.SubItems.Add(Rsc.RSC_DESCRIPTION)
                    LswResources.Items.Add(ResourceItem)
                Next
                ActionsTabResources()
            Case Tab.TbBranches
                LswBranches.Items.Clear()
                LswBranches.ShowItemToolTips = True
                For Each Branch As TMTN_BRANCHES In TmtnBranchesDao.GetList(0)
                    Dim BranchItem As New MyListViewItem()
                    BranchItem.ValueItem = Branch
                    BranchItem.Text = Branch.BRC_NAME
                    BranchItem.SubItems.Add(Branch.BRC_DESCRIPTION)
                    LswBranches.Items.Add(BranchItem)
                Next
                ActionsTabBranches()
        End Select

    End Sub

    ''' <summary>
    ''' The tab index is cast straight to the Tab enum. Errors while loading are swallowed without
    ''' any message, and only the cursor is restored.
    ''' </summary>
    Private Sub TabsMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabMain.SelectedIndexChanged
        Try
            Cursor = Cursors.WaitCursor
            ConfigTabSelected(CType(TabMain.SelectedIndex, Tab))
        Catch ex As Exception

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Private methods"

#Region "Branches Sub Tab"

    ''' <summary>
    ''' boolCargando is True while the pointer is over the close button. Both MouseEnter and
    ''' MouseHover set it, and MouseLeave clears it.
    ''' </summary>
    Private Sub BtnClose_MouseHover(sender As Object, e As EventArgs) Handles BtnClose.MouseHover
        boolCargando = True
    End Sub

    Private Sub BtnClose_MouseLeave(sender As Object, e As EventArgs) Handles BtnClose.MouseLeave
        boolCargando = False
    End Sub

    Private Sub BtnClose_MouseEnter(sender As Object, e As EventArgs) Handles BtnClose.MouseEnter
        boolCargando = True
    End Sub

#End Region

#Region "Resources Sub Tab"

    Private Sub PnlResourcesLeft_Paint(sender As Object, e As PaintEventArgs)

    End Sub

    Private Sub GrpDataResources_Enter(sender As Object, e As EventArgs)

    End Sub

    Private Sub ToolStrip6_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip6.ItemClicked

    End Sub

    Private Sub LblResourcesName_Click(sender As Object, e As EventArgs) Handles LblResourcesName.Click

    End Sub

    Private Sub ToolStrip3_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip3.ItemClicked

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Values are cast directly from TabMain.SelectedIndex, so their order must match the order of
    ''' the tab pages, starting at 0.
    ''' </summary>
    Public Enum Tab
        TbUsers = 0
        TbGroups = 1
        TbResources = 2
        TbBranches = 3
        TbDepots = 4
        TbOwners = 5
    End Enum

End Class
