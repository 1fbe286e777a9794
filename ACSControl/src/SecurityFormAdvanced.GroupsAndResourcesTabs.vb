' Edits security groups and resources, plus which users belong to each group and which groups are
' linked to each resource. Each tab follows the same loop: a name filter fills a list view,
' selecting a row fills the name and description boxes and a second list, and leaving an edited
' box writes the change back. Changes go through the DAO objects and are committed with
' Context.SaveChanges. Each text box's Tag is a dirty flag, set by TextChanged and cleared after a
' row is loaded. The ActionsTab methods run after every operation to enable or clear the controls
' to match the current selections.
Partial Public Class SecurityFormAdvanced
    Inherits System.Windows.Forms.Form

#Region "Daos"

#End Region


    ''' <summary>
    ''' Only the first selected group is checked, by comparing its name with
    ''' SecurityContext.AdminRole; with no selection the result is False.
    ''' </summary>
    Private Function SelectedGroupIsAdmin() As Boolean

        Dim Group As TSEC_GROUPS = Me.GetGSelectedGroup

        If Group IsNot Nothing Then

            If Group.GRP_NAME = SecurityContext.AdminRole Then

                Return True

            End If

        End If

        Return False

    End Function

    Private Sub ActionsTabGroups()

        ' The admin group can be edited but never deleted from this tab, because
        ' SelectedGroupIsAdmin keeps the delete button off for it.
        Me.TlsGroupsDelete.Enabled = Me.LswGroups.SelectedItems.Count > 0 AndAlso Not Me.SelectedGroupIsAdmin

        Me.TxtGroupsName.Enabled = Me.LswGroups.SelectedItems.Count > 0
        Me.TxtGroupsDescription.Enabled = Me.LswGroups.SelectedItems.Count > 0

        ' Clearing the boxes fires TextChanged and sets the dirty Tag, but the Leave handlers do
        ' nothing while no group is selected.
        If Not Me.TxtGroupsName.Enabled Then
            Me.TxtGroupsName.Text = ""
        End If


        If Not Me.TxtGroupsDescription.Enabled Then
            Me.TxtGroupsDescription.Text = ""
        End If

        Me.TlsGroupMembersNew.Enabled = Me.LswGroups.SelectedItems.Count > 0
        Me.TlsGroupMembersDelete.Enabled = Me.LswGroups.SelectedItems.Count > 0 AndAlso Me.LswGroupsUsers.SelectedItems.Count > 0

        ' Without this, the members of a group that was just deleted or deselected would stay on
        ' screen.
        If Me.LswGroups.SelectedItems.Count = 0 Then

            Me.LswGroupsUsers.Items.Clear()

        End If
    End Sub

    ''' <summary>
    ''' Returns the first selected item in list order, or Nothing when the selection is empty; with
    ''' several rows selected, the rest are ignored.
    ''' </summary>
    Private Function GetGSelectedItemGroup() As MyListViewItem

        Dim i As MyListViewItem

        For Each i In Me.LswGroups.SelectedItems


            Return i

        Next


        Return Nothing

    End Function

    Private Function GetGSelectedGroup() As TSEC_GROUPS

        Dim i As MyListViewItem

        i = Me.GetGSelectedItemGroup

        If i IsNot Nothing Then

            ' ValueItem holds the TSEC_GROUPS entity attached when the row was built, so edits to
            ' it change the object the list shows.
            Return i.ValueItem

        Else

            Return Nothing

        End If

    End Function

    Private Sub SearchGroups()


        Try
            Me.Cursor = Cursors.WaitCursor

            Me.LswGroups.Items.Clear()


            Dim i As MyListViewItem
            Dim Group As TSEC_GROUPS

            ' The filter is the raw text of TxtGroupNameFilter, so every keystroke runs a new
            ' query.
            For Each Group In Me.TsecGroupDao.GetListByName(Me.TxtGroupNameFilter.Text, True)

                i = New MyListViewItem

                i.ValueItem = Group

                i.Text = Group.GRP_NAME

                i.SubItems.Add(Group.GRP_DESCRIPTION)

                Me.LswGroups.Items.Add(i)

            Next

        Catch ex As Exception
            ' A failed query is only written to debug output, which leaves the list partly filled
            ' or empty with no message to the user.
            Debug.WriteLine(ex.Message)
        Finally
            ' Runs even after a failure, so the buttons always match whatever ended up in the
            ' list.
            Me.ActionsTabGroups()
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Finds the lowest unused "GrupoN" among the rows now in the list. For example, if Grupo1 and
    ''' Grupo2 are present, the loop passes c = 1 and 2 and returns "Grupo3". Only names visible
    ''' under the current filter are checked. If all numbers up to 9999 are taken, the result is an
    ''' empty string.
    ''' </summary>
    Private Function GetAvailableGroupName() As String

        Dim flag As Boolean = False

        Dim NameAvalaible As String = ""

        Dim c As Integer = 1

        While NameAvalaible = "" AndAlso c <= 9999

            flag = False

            For Each i As MyListViewItem In LswGroups.Items

                Dim Group As TSEC_GROUPS = i.ValueItem

                ' A match on one row is enough to reject this number, so the inner loop stops
                ' early and the while loop tries c + 1.
                If Group.GRP_NAME = "Grupo" + c.ToString Then

                    flag = True

                    Exit For

                End If

            Next

            If Not flag Then

                NameAvalaible = "Grupo" + c.ToString

            End If

            c += 1

        End While

        Return NameAvalaible

    End Function

    Private Sub TxtGroupNameFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtGroupNameFilter.TextChanged
        Try
            Me.Cursor = Cursors.WaitCursor

            ' SearchGroups resets the cursor in its own Finally; the reset in the Catch below only
            ' covers an exception raised before it is reached.
            Me.SearchGroups()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub TlsGroupsNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TlsGroupsNew.Click
        Try

            Dim Group As New TSEC_GROUPS

            Group.GRP_NAME = Me.GetAvailableGroupName

            ' New groups are always created as non-admin.
            Group.GRP_ADMIN = "N"

            Me.TsecGroupDao.Create(Group, References.ctx.UserName)

            Dim i As New MyListViewItem

            i.ValueItem = Group

            i.Text = Group.GRP_NAME

            i.SubItems.Add(Group.GRP_DESCRIPTION)

            Me.LswGroups.Items.Add(i)

            ' Selecting the new row raises LswGroups_SelectedIndexChanged, which loads it into the
            ' name and description boxes so the user can rename it at once.
            i.Selected = True


            ' Create only stages the new row; nothing is committed until SaveChanges. If this
            ' fails, the row is already in the list and the error is shown.
            Context.SaveChanges()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Me.ActionsTabGroups()
        End Try

    End Sub

    Private Sub TlsGroupsDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TlsGroupsDelete.Click
        Try
            Dim TsecGroup As TSEC_GROUPS
            TsecGroup = Me.GetGSelectedGroup

            ' Uses the member rows on screen, which LswGroups_SelectedIndexChanged loaded for this
            ' same group. Each view row is turned into a TSEC_GROUP_MEMBERS carrying its keys so
            ' the membership can be deleted before the group.
            For Each i As MyListViewItem In Me.LswGroupsUsers.Items

                Dim ug As VSEC_GROUP_MEMBERS_V01 = i.ValueItem

                Dim GroupMember As New TSEC_GROUP_MEMBERS

                GroupMember.GRM_ID = ug.GRM_ID
                GroupMember.GRM_GROUP_ID = ug.GRM_GROUP_ID
                GroupMember.GRM_MEMBER_ID = ug.GRM_MEMBER_ID

                Me.TsecGroupMembersDao.Delete(GroupMember, References.ctx.UserName)

            Next


            Me.TsecGroupDao.Delete(TsecGroup, References.ctx.UserName)

            Me.LswGroups.Items.Remove(Me.GetGSelectedItemGroup)

            ' Member deletions and the group deletion are committed together in one SaveChanges.
            Context.SaveChanges()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Me.ActionsTabGroups()
        End Try

    End Sub


    Private Sub LswGroups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LswGroups.SelectedIndexChanged
        Try

            Dim TsecGroup As TSEC_GROUPS
            Dim j As MyListViewItem
            Dim Member As VSEC_GROUP_MEMBERS_V01
            Dim i As MyListViewItem

            Me.Cursor = Cursors.WaitCursor

            If Me.LswGroups.SelectedItems.Count > 0 Then

                j = Me.GetGSelectedItemGroup
                TsecGroup = j.ValueItem

                ' hGroupsMembers is a per-group lookup keyed by member id. It is rebuilt on each
                ' selection, so TlsGroupMembersNew can skip users who already belong to the shown
                ' group.
                If Me.hGroupsMembers.Count > 0 Then
                    Me.hGroupsMembers.Clear()
                End If

                ' Setting these texts fires the TextChanged handlers and marks both boxes dirty;
                ' the Tags are reset to False after loading so that merely selecting a group never
                ' triggers a save.
                Me.TxtGroupsName.Text = TsecGroup.GRP_NAME
                Me.TxtGroupsDescription.Text = TsecGroup.GRP_DESCRIPTION

                Me.LswGroupsUsers.Items.Clear()

                For Each Member In Me.TsecGroupMembersDao.GetListByGroup(TsecGroup.GRP_ID)

                    i = New MyListViewItem

                    i.ValueItem = Member
                    i.Text = Member.USR_NAME
                    i.SubItems.Add(Member.USR_DESCRIPTION)

                    Me.LswGroupsUsers.Items.Add(i)

                    ' If the query returns the same member id twice, the row appears twice in the
                    ' list but is stored only once in the lookup.
                    If Not Me.hGroupsMembers.Contains(Member.GRM_MEMBER_ID) Then

                        Me.hGroupsMembers.Add(Member.GRM_MEMBER_ID, Member)

                    End If

                Next

                Me.TxtGroupsName.Tag = False
                Me.TxtGroupsDescription.Tag = False
            End If


        Catch ex As Exception

            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Me.ActionsTabGroups()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub TxtGroupsName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtGroupsName.TextChanged

        ' Marks the name as edited. The value is checked and cleared in the Leave handler.
        Me.TxtGroupsName.Tag = True

    End Sub

    Private Sub TxtGroupsName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtGroupsName.Leave

        Try
            Me.Cursor = Cursors.WaitCursor
            Dim Group As TSEC_GROUPS
            Dim i As MyListViewItem
            i = Me.GetGSelectedItemGroup

            If i IsNot Nothing Then

                Group = Me.GetGSelectedGroup

                ' A blank or whitespace-only name is not accepted: the stored name is put back
                ' into the box. For example, "   " becomes the group's current GRP_NAME.
                If Me.TxtGroupsName.Text.Trim = "" Then
                    Me.TxtGroupsName.Text = Group.GRP_NAME.Trim
                End If

                ' The entity and the list row are updated from the trimmed text even when Tag is
                ' False, so typing and deleting the same characters leaves them unchanged but
                ' costs no database call.
                Group.GRP_NAME = Me.TxtGroupsName.Text.Trim

                i.Text = Group.GRP_NAME
                ' For a ListViewItem, SubItems(0) is the item's own text, so this repeats the
                ' assignment above.
                i.SubItems(0).Text = Group.GRP_NAME

                Me.LswGroups.Invalidate()

                ' Only persists when the text actually changed since the group was loaded or last
                ' saved.
                If Me.TxtGroupsName.Tag = True Then
                    ' Errors from the update are shown inside UpdateCurrentGroup and not
                    ' re-thrown, so SaveChanges still runs afterwards and the flag is still
                    ' cleared.
                    Me.UpdateCurrentGroup(Group)
                    Context.SaveChanges()
                    Me.TxtGroupsName.Tag = False
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub TxtGroupsDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtGroupsDescription.TextChanged
        Me.TxtGroupsDescription.Tag = True
    End Sub

    Private Sub TxtGroupsDescription_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtGroupsDescription.Leave

        Dim i As MyListViewItem
        i = Me.GetGSelectedItemGroup

        If i IsNot Nothing Then

            Dim Group As TSEC_GROUPS

            Group = Me.GetGSelectedGroup

            ' The description is stored as typed, untrimmed, and may be empty; unlike the name, it
            ' is never reverted.
            Group.GRP_DESCRIPTION = Me.TxtGroupsDescription.Text

            ' SubItems(1) is the description column added when the row was built.
            i.SubItems(1).Text = Group.GRP_DESCRIPTION

            Me.LswGroups.Invalidate()


            If Me.TxtGroupsDescription.Tag = True Then
                Me.UpdateCurrentGroup(Group)
                Context.SaveChanges()
                Me.TxtGroupsDescription.Tag = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stages the modified entity through the group DAO under the current user name; the caller
    ''' must still call Context.SaveChanges to commit it.
    ''' </summary>
    Private Sub UpdateCurrentGroup(ByRef Group As TSEC_GROUPS)

        Try
            Me.Cursor = Cursors.WaitCursor
            Me.TsecGroupDao.Update(Group, References.ctx.UserName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Same first-selected rule as GetGSelectedItemGroup, applied to the members list.
    ''' </summary>
    Private Function GetGSelectedItemUser() As MyListViewItem

        Dim i As MyListViewItem

        For Each i In Me.LswGroupsUsers.SelectedItems

            Return i

        Next

        Return Nothing

    End Function

    Private Function GetGSelectedUser() As VSEC_GROUP_MEMBERS_V01

        Dim i As MyListViewItem

        i = Me.GetGSelectedItemUser

        If i IsNot Nothing Then

            Return i.ValueItem

        Else

            Return Nothing

        End If

    End Function

    Private Sub TlsGroupMembersNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TlsGroupMembersNew.Click


        Try

            Dim Form As SeleccionarUsuariosForm
            Dim TsecGroup As TSEC_GROUPS
            Dim TsecUser As TSEC_USERS
            Dim Item As MyListViewItem
            Dim GroupMember As TSEC_GROUP_MEMBERS
            Dim Member As VSEC_GROUP_MEMBERS_V01

            TsecGroup = Me.GetGSelectedGroup
            ' The selection form receives the group and the current context. Its ShowDialog
            ' returns the chosen users, and the loop walks them.
            Form = New SeleccionarUsuariosForm(TsecGroup, References.ctx)

            For Each TsecUser In Form.ShowDialog()

                ' Users already in the group according to hGroupsMembers are skipped, so choosing
                ' an existing member adds no duplicate link.
                If Not Me.hGroupsMembers.Contains(TsecUser.USR_ID) Then

                    GroupMember = New TSEC_GROUP_MEMBERS

                    GroupMember.GRM_GROUP_ID = TsecGroup.GRP_ID
                    GroupMember.GRM_MEMBER_ID = TsecUser.USR_ID

                    ' Create returns the membership entity, whose GRM_ID is copied into the view
                    ' row below.
                    GroupMember = Me.TsecGroupMembersDao.Create(GroupMember, References.ctx.UserName)

                    ' The view row is built locally from the group and user already in memory
                    ' instead of reloading the members list, so the row and later deletes have the
                    ' ids they need.
                    Member = New VSEC_GROUP_MEMBERS_V01

                    Member.GRM_ID = GroupMember.GRM_ID
                    Member.GRM_GROUP_ID = TsecGroup.GRP_ID
                    Member.GRP_NAME = TsecGroup.GRP_NAME
                    Member.GRP_DESCRIPTION = TsecGroup.GRP_DESCRIPTION
                    Member.GRM_MEMBER_ID = TsecUser.USR_ID
                    Member.USR_NAME = TsecUser.USR_NAME
                    Member.USR_DESCRIPTION = TsecUser.USR_DESCRIPTION

                    Item = New MyListViewItem

                    Item.ValueItem = Member
                    Item.Text = Member.USR_NAME
                    Item.SubItems.Add(Member.USR_DESCRIPTION)

                    Me.LswGroupsUsers.Items.Add(Item)


                    ' Recorded so that a user picked twice in one dialog result is only linked
                    ' once.
                    Me.hGroupsMembers.Add(TsecUser.USR_ID, TsecUser)
                End If

            Next
            ' All memberships created in this dialog are committed together.
            Context.SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ActionsTabGroups()
        End Try
    End Sub

    Private Sub TlsGroupMembersDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TlsGroupMembersDelete.Click

        Try
            Me.Cursor = Cursors.WaitCursor
            Dim Member As VSEC_GROUP_MEMBERS_V01

            Member = Me.GetGSelectedUser

            ' Removes the link by its membership id through Unlink, not by building an entity as
            ' the group delete does.
            Me.TsecGroupMembersDao.Unlink(Member.GRM_ID, References.ctx.UserName)

            Me.LswGroupsUsers.Items.Remove(Me.GetGSelectedItemUser)

            ' The lookup is keyed by member id, so this user can be added back to the group later.
            Me.hGroupsMembers.Remove(Member.GRM_MEMBER_ID)


            Context.SaveChanges()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Me.ActionsTabGroups()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub LswGroupsUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LswGroupsUsers.SelectedIndexChanged

        ' Only refreshes the buttons, so removing a member needs a row selected in this list.
        Me.ActionsTabGroups()

    End Sub

#Region "Tab Resources"

    ''' <summary>
    ''' Mirrors ActionsTabGroups for the resources tab, with no admin exception: any selected
    ''' resource can be deleted.
    ''' </summary>
    Private Sub ActionsTabResources()

        Me.TlsResourceDelete.Enabled = Me.LswResources.SelectedItems.Count > 0
        Me.TxtResourcesName.Enabled = Me.LswResources.SelectedItems.Count > 0
        Me.TxtResourcesDescription.Enabled = Me.LswResources.SelectedItems.Count > 0

        Me.TlsGroupResourcesDelete.Enabled = Me.LswResources.SelectedItems.Count > 0
        Me.TlsGroupResourcesNew.Enabled = Me.LswResources.SelectedItems.Count > 0
        ' The later assignment decides the final state: removing a group link needs both a
        ' resource and a group row selected.
        Me.TlsGroupResourcesDelete.Enabled = Me.LswResources.SelectedItems.Count > 0 AndAlso Me.LswGroupResources.SelectedItems.Count > 0

        If Not Me.TxtResourcesName.Enabled Then
            Me.TxtResourcesName.Text = ""
        End If

        If Not Me.TxtResourcesDescription.Enabled Then
            Me.TxtResourcesDescription.Text = ""
        End If

        If Me.LswResources.SelectedItems.Count = 0 Then
            Me.LswGroupResources.Items.Clear()
        End If


    End Sub

    Private Function GetRSelectedItemResource() As MyListViewItem

        Dim i As MyListViewItem

        For Each i In Me.LswResources.SelectedItems


            Return i

        Next


        Return Nothing

    End Function

    Private Function GetRSelectedResource() As TSEC_RESOURCES

        Dim i As MyListViewItem

        i = Me.GetRSelectedItemResource

        If i IsNot Nothing Then

            ' ValueItem holds the TSEC_RESOURCES entity placed there by SearchResources or
            ' TlsResourcesNew.
            Return i.ValueItem

        Else

            Return Nothing

        End If

    End Function

    Private Sub SearchResources()

        Try

            ' Unlike SearchGroups, this does not show a wait cursor.
            Me.LswResources.Items.Clear()

            Dim i As MyListViewItem
            Dim Resource As TSEC_RESOURCES

            For Each Resource In Me.TsecResourcesDao.GetListByName(Me.TxtResourcesNameFilter.Text)

                i = New MyListViewItem

                i.ValueItem = Resource

                i.Text = Resource.RSC_NAME

                i.SubItems.Add(Resource.RSC_DESCRIPTION)

                Me.LswResources.Items.Add(i)

            Next

        Catch ex As Exception
            ' Query failures only reach debug output; ActionsTabResources still runs below.
            Debug.WriteLine(ex.Message)
        Finally
            Me.ActionsTabResources()
        End Try

    End Sub

    ''' <summary>
    ''' Same search as GetAvailableGroupName, with the "RecursoN" pattern over the rows now in
    ''' LswResources; it returns an empty string when 1 to 9999 are all taken.
    ''' </summary>
    Private Function GetAvailableResourceName() As String

        Dim flag As Boolean = False

        Dim NameAvalaible As String = ""

        Dim c As Integer = 1

        While NameAvalaible = "" AndAlso c <= 9999

            flag = False

            For Each i As MyListViewItem In LswResources.Items

                Dim Resource As TSEC_RESOURCES = i.ValueItem

                If Resource.RSC_NAME = "Recurso" + c.ToString Then

                    flag = True

                    Exit For

                End If

            Next

            If Not flag Then

                NameAvalaible = "Recurso" + c.ToString

            End If

            c += 1

        End While

        Return NameAvalaible

    End Function

    Private Sub TxtResourcesNameFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtResourcesNameFilter.TextChanged

        Me.SearchResources()

    End Sub

    Private Sub TlsResourcesNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TlsResourcesNew.Click
        Try

            Dim TsecResource As New TSEC_RESOURCES

            TsecResource.RSC_NAME = GetAvailableResourceName()

            Try
                Debug.WriteLine("Recurso: " + TsecResource.RSC_NAME)
                ' The inner Catch re-throws unchanged, so any Create failure reaches the outer
                ' handler and the row is never added to the list.
                Me.TsecResourcesDao.Create(TsecResource, References.ctx.UserName)
            Catch ex As Exception
                Throw
            End Try

            Dim i As New MyListViewItem

            i.ValueItem = TsecResource

            i.Text = TsecResource.RSC_NAME

            i.SubItems.Add(TsecResource.RSC_DESCRIPTION)

            Me.LswResources.Items.Add(i)

            ' Selecting the row raises LswResources_SelectedIndexChanged, which fills the edit
            ' boxes and group list before the commit.
            i.Selected = True
            Context.SaveChanges()

        Catch ex As Exception

            MessageBox.Show("Error; " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        Finally
            Me.ActionsTabResources()
        End Try
    End Sub

    Private Sub TlsResourceDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TlsResourceDelete.Click


        Try

            Dim TsecResource As TSEC_RESOURCES

            TsecResource = Me.GetRSelectedResource

            ' Group links are taken from LswGroupResources, which
            ' LswResources_SelectedIndexChanged filled for this resource, and are staged for
            ' deletion before the resource itself.
            For Each i As MyListViewItem In Me.LswGroupResources.Items

                Dim rg As VSEC_GROUP_RESOURCES_V01 = i.ValueItem

                Dim GroupResource As New TSEC_GROUP_RESOURCES

                GroupResource.GRR_ID = rg.GRR_ID
                GroupResource.GRR_GROUP_ID = rg.GRR_GROUP_ID
                GroupResource.GRR_RESOURCE_ID = rg.GRR_RESOURCE_ID

                Me.TsecGroupResourcesDao.Delete(GroupResource, References.ctx.UserName)

            Next


            Me.TsecResourcesDao.Delete(TsecResource, References.ctx.UserName)

            Me.LswResources.Items.Remove(Me.GetRSelectedItemResource)

            ' The link deletions and the resource deletion are committed in one SaveChanges.
            Context.SaveChanges()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Me.ActionsTabResources()
        End Try

    End Sub

    Private Sub LswResources_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LswResources.SelectedIndexChanged
        Try


            Dim TsecResource As TSEC_RESOURCES
            Dim j As MyListViewItem
            Dim Group As VSEC_GROUP_RESOURCES_V01
            Dim i As MyListViewItem

            If Me.LswResources.SelectedItems.Count > 0 Then

                j = Me.GetRSelectedItemResource
                TsecResource = j.ValueItem

                ' hGroupResources holds the linked groups keyed by group id and is rebuilt for
                ' each selected resource.
                If Me.hGroupResources.Count > 0 Then
                    Me.hGroupResources.Clear()
                End If

                ' Setting these texts fires TextChanged and marks the boxes dirty; resetting the
                ' Tags after loading prevents a save on plain selection.
                Me.TxtResourcesName.Text = TsecResource.RSC_NAME
                Me.TxtResourcesDescription.Text = TsecResource.RSC_DESCRIPTION

                Me.LswGroupResources.Items.Clear()

                ' Each VSEC_GROUP_RESOURCES_V01 row names one group linked to the resource, so the
                ' list shows group names, not resource names.
                For Each Group In Me.TsecGroupResourcesDao.GetListByResource(TsecResource.RSC_ID)

                    i = New MyListViewItem

                    i.ValueItem = Group
                    i.Text = Group.GRP_NAME
                    i.SubItems.Add(Group.GRP_DESCRIPTION)

                    Me.LswGroupResources.Items.Add(i)

                    If Not Me.hGroupResources.Contains(Group.GRR_GROUP_ID) Then

                        Me.hGroupResources.Add(Group.GRR_GROUP_ID, Group)

                    End If

                Next

                Me.TxtResourcesName.Tag = False
                Me.TxtResourcesDescription.Tag = False
            End If


        Catch ex As Exception

            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Me.ActionsTabResources()
        End Try
    End Sub

    Private Sub TxtResourcesName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtResourcesName.TextChanged
        ' Dirty flag for the resource name; the Leave handler reads it and clears it.
        Me.TxtResourcesName.Tag = True
    End Sub

    Private Sub TxtResourcesName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtResourcesName.Leave


        Try

            Me.Cursor = Cursors.WaitCursor


            Dim i As MyListViewItem
            i = Me.GetRSelectedItemResource

            If i IsNot Nothing Then

                Dim Resource As TSEC_RESOURCES

                Resource = Me.GetRSelectedResource

                ' A blank trimmed name reverts to the stored RSC_NAME, so a resource never ends up
                ' with an empty name through this box.
                If Me.TxtResourcesName.Text.Trim = "" Then

                    Me.TxtResourcesName.Text = Resource.RSC_NAME.Trim

                End If

                Resource.RSC_NAME = Me.TxtResourcesName.Text.Trim

                i.Text = Resource.RSC_NAME
                i.SubItems(0).Text = Resource.RSC_NAME

                Me.LswResources.Invalidate()

                ' Only persists when the text changed since the resource was loaded or last saved.
                If Me.TxtResourcesName.Tag = True Then

                    Me.UpdateCurrentResource(Resource)
                    Context.SaveChanges()
                    Me.TxtResourcesName.Tag = False
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub TxtResourcesDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtResourcesDescription.TextChanged
        Me.TxtResourcesDescription.Tag = True
    End Sub

    Private Sub TxtResourcesDescription_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtResourcesDescription.Leave

        Dim i As MyListViewItem
        i = Me.GetRSelectedItemResource

        If i IsNot Nothing Then

            Dim Resource As TSEC_RESOURCES

            Resource = Me.GetRSelectedResource

            ' Stored untrimmed and may be empty, like the group description.
            Resource.RSC_DESCRIPTION = Me.TxtResourcesDescription.Text

            i.SubItems(1).Text = Resource.RSC_DESCRIPTION

            Me.LswResources.Invalidate()


            ' The flag is cleared before SaveChanges here. If the commit throws, there is no
            ' handler in this method and the edit will not be retried on the next Leave unless the
            ' text changes again.
            If Me.TxtResourcesDescription.Tag = True Then

                Me.UpdateCurrentResource(Resource)
                Me.TxtResourcesDescription.Tag = False
                Context.SaveChanges()
            End If
        End If
    End Sub

#End Region

End Class
