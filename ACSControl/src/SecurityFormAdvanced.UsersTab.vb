Imports ACSControl.Util
Imports ACSControl.References
Imports System.Resources
Imports System.Security.Cryptography
Imports MRG.Controls.UI

Partial Public Class SecurityFormAdvanced
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Service object created with the form; nothing in the code shown here calls it.
    ''' </summary>
    Dim ServiceSecure As New SecureService
    ''' <summary>
    ''' Re-entrancy guard. While True, the name TextChanged and Leave handlers skip their uniqueness
    ''' check and save. Code sets it around programmatic text changes and message boxes, and resets
    ''' it in Finally blocks.
    ''' </summary>
    Dim boolCargando As Boolean = False
    ''' <summary>
    ''' True only while TlsUserNew_Click builds and selects the new user, so the name TextChanged
    ''' check does not run for the generated name.
    ''' </summary>
    Dim boolNewUser As Boolean = False

    ''' <summary>
    ''' Group ids linked to the currently selected user. It is rebuilt on each user selection and
    ''' consulted before adding memberships, so the same group is not linked twice.
    ''' </summary>
    Dim hUsersMembers As New Hashtable
    Dim hGroupsMembers As New Hashtable
    Dim hGroupResources As New Hashtable
    Dim hBranchesMembers As New Hashtable

    ''' <summary>
    ''' Builds one data context and hands that same instance to every DAO, so the form's later
    ''' Context.SaveChanges calls operate on the context the DAOs were built with. It then localizes
    ''' the UI and opens the Users tab.
    ''' </summary>
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Context = New AcsContext
        System.Diagnostics.Debug.WriteLine(Context.Configuration.LazyLoadingEnabled)
        System.Diagnostics.Debug.WriteLine(Context.Configuration.AutoDetectChangesEnabled)
        ' Validation on save is turned off for this context; SaveChanges will not run entity
        ' validation first.
        Context.Configuration.ValidateOnSaveEnabled = False

        TsecUsersDao = New TsecUsersDao(Context)
        TsecGroupDao = New TsecGroupDao(Context)
        TsecGroupMembersDao = New TsecGroupMembersDao(Context)
        TsecResourcesDao = New TsecResourcesDao(Context)
        TsecGroupResourcesDao = New TsecGroupResourcesDao(Context)
        TmtnBranchesDao = New TmtnBranchesDao(Context)
        TmtnBranchMembersDao = New TmtnBranchMembersDao(Context)

        SetResources()

        ' Selecting the tab and configuring it can fail against the database; the error is shown
        ' instead of aborting construction, so the form still opens.
        Try

            TabMain.SelectTab(Tab.TbUsers)
            ConfigTabSelected(Tab.TbUsers)
        Catch ex As Exception
            MessageBox.Show("Error, " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Discards the current context and every DAO bound to it and rebuilds them the same way the
    ''' constructor does. Any changes staged but not saved are dropped, which is how the delete
    ''' handler rolls back after a failed save. It finishes by reselecting and reconfiguring the
    ''' Users tab.
    ''' </summary>
    Private Sub ReloadContext()
        ' The old context is disposed only when one exists, so the first call cannot fail on a
        ' null reference.
        If Context IsNot Nothing Then Context.Dispose()
        Context = New AcsContext
        System.Diagnostics.Debug.WriteLine(Context.Configuration.LazyLoadingEnabled)
        System.Diagnostics.Debug.WriteLine(Context.Configuration.AutoDetectChangesEnabled)
        Context.Configuration.ValidateOnSaveEnabled = False

        TsecUsersDao = New TsecUsersDao(Context)
        TsecGroupDao = New TsecGroupDao(Context)
        TsecGroupMembersDao = New TsecGroupMembersDao(Context)
        TsecResourcesDao = New TsecResourcesDao(Context)
        TsecGroupResourcesDao = New TsecGroupResourcesDao(Context)
        TmtnBranchesDao = New TmtnBranchesDao(Context)
        TmtnBranchMembersDao = New TmtnBranchMembersDao(Context)

        SetResources()

        Try

            TabMain.SelectTab(Tab.TbUsers)
            ConfigTabSelected(Tab.TbUsers)
        Catch ex As Exception
            MessageBox.Show("Error, " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Raising boolCargando before closing makes the name Leave handler return early if focus
    ''' leaves TxtUserName during the close, so no check or save runs then.
    ''' </summary>
    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        boolCargando = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reads every caption from the resource set in My.Resources.langFile; it runs in both the
    ''' constructor and ReloadContext. Several keys are shared between tabs, for example the group
    ''' name and description labels head three different list views.
    ''' </summary>
    Private Sub SetResources()
        ' Using disposes the resource set once all captions are copied into the controls.
        Using resourceVariables As New ResXResourceSet(My.Resources.langFile)
            ' Assign general values
            Me.Name = resourceVariables.GetString("TsecSecuityFormAdvancedNameFrm")
            Me.BtnClose.Text = resourceVariables.GetString("AppClose")
            Me.LblTitle.Text = resourceVariables.GetString("TsecSecuityFormAdvancedNameFrm")
            Me.TabPageUsers.Text = resourceVariables.GetString("TsecUserNameTls")
            Me.TabPageGroups.Text = resourceVariables.GetString("TsecGroupNameTls")
            Me.TabPageResources.Text = resourceVariables.GetString("TsecResourceNameTls")
            Me.TabPageBranches.Text = resourceVariables.GetString("TmtnBranchesNameTls")
            Me.LbUserSubtitle.Text = resourceVariables.GetString("TsecUserNameTls")
            Me.LbGroupSubtitle.Text = resourceVariables.GetString("TsecGroupNameTls")
            Me.LbResourceSubtitle.Text = resourceVariables.GetString("TsecResourceNameTls")
            Me.LbBranchesSubtitle.Text = resourceVariables.GetString("TmtnBranchesNameTls")

            'Tab Users
            Me.TlsUser.Text = resourceVariables.GetString("TsecUserNameTls")
            Me.TlsUserNew.Text = resourceVariables.GetString("TsecUserNewTls")
            Me.TlsUserDelete.Text = resourceVariables.GetString("TsecUsersDeleteTls")
            'ListCols
            Me.LswUsers.Columns(0).Text = resourceVariables.GetString("TsecUsersNameLbl")
            Me.LswUsers.Columns(1).Text = resourceVariables.GetString("TsecUsersDescriptionLbl")
            ' values
            Me.LblUserName.Text = resourceVariables.GetString("TsecUsersNameLbl")
            Me.LblUserPassword.Text = resourceVariables.GetString("TsecUsersPasswordLbl")
            Me.LblUserDescription.Text = resourceVariables.GetString("TsecUsersDescriptionLbl")

            ' Tab UserGroup
            Me.TlsUserGroups.Text = resourceVariables.GetString("TsecGroupMemberName2Tls")
            Me.TlsUserGroupsNew.Text = resourceVariables.GetString("TsecGroupMembers2NewTls")
            Me.TlsUserGroupDelete.Text = resourceVariables.GetString("TsecGroupMembers2DeleteTls")
            'ListCols
            Me.LswUserGroups.Columns(0).Text = resourceVariables.GetString("TsecGroupsNameLbl")
            Me.LswUserGroups.Columns(1).Text = resourceVariables.GetString("TsecGroupsDescriptionLbl")

            'Tab Groups
            Me.TlsGroups.Text = resourceVariables.GetString("TsecGroupNameTls")
            Me.TlsGroupsText.Text = resourceVariables.GetString("TsecGroupNameTls")
            Me.TlsGroupsNew.Text = resourceVariables.GetString("TsecGroupsNewTls")
            Me.TlsGroupsDelete.Text = resourceVariables.GetString("TsecGroupsDeleteTls")
            'ListCols
            Me.LswGroups.Columns(0).Text = resourceVariables.GetString("TsecGroupsNameLbl")
            Me.LswGroups.Columns(1).Text = resourceVariables.GetString("TsecGroupsDescriptionLbl")
            ' values
            Me.LblGroupsName.Text = resourceVariables.GetString("TsecGroupsNameLbl")
            Me.LblGroupsDescription.Text = resourceVariables.GetString("TsecGroupsDescriptionLbl")

            'Tab GroupMember
            Me.TlsGroupMemebers.Text = resourceVariables.GetString("TsecGroupMemberNameTls")
            Me.TlsGroupMembersNew.Text = resourceVariables.GetString("TsecGroupMembersNewTls")
            Me.TlsGroupMembersDelete.Text = resourceVariables.GetString("TsecGroupMembersDeleteTls")
            'ListCols
            Me.LswGroupsUsers.Columns(0).Text = resourceVariables.GetString("TsecUsersNameLbl")
            Me.LswGroupsUsers.Columns(1).Text = resourceVariables.GetString("TsecUsersDescriptionLbl")

            'Tab Resources
            Me.TlsResources.Text = resourceVariables.GetString("TsecResourceNameTls")
            Me.TlsResourcesNew.Text = resourceVariables.GetString("TsecResourcesNewTls")
            Me.TlsResourceDelete.Text = resourceVariables.GetString("TsecResourcesDeleteTls")
            'ListCols
            Me.LswResources.Columns(0).Text = resourceVariables.GetString("TsecResourcesNameLbl")
            Me.LswResources.Columns(1).Text = resourceVariables.GetString("TsecResourcesDescriptionLbl")
            ' values
            Me.LblResourcesName.Text = resourceVariables.GetString("TsecResourcesNameLbl")
            Me.LblResourcesDescription.Text = resourceVariables.GetString("TsecResourcesDescriptionLbl")

            ' Tab GroupResource
            Me.TlsGroupResources.Text = resourceVariables.GetString("TsecGroupResourceNameTls")
            Me.TlsGroupResourcesNew.Text = resourceVariables.GetString("TsecGroupResourcesNewTls")
            Me.TlsGroupResourcesDelete.Text = resourceVariables.GetString("TsecGroupResourcesDeleteTls")
            'ListCols
            Me.LswGroupResources.Columns(0).Text = resourceVariables.GetString("TsecGroupsNameLbl")
            Me.LswGroupResources.Columns(1).Text = resourceVariables.GetString("TsecGroupsDescriptionLbl")

            'Tab Branches
            Me.TlsBranches.Text = resourceVariables.GetString("TmtnBranchesNameTls")
            'ListCols
            Me.LswBranches.Columns(0).Text = resourceVariables.GetString("TsecResourcesNameLbl")

            ' Tab BranchMember
            Me.TlsGroupBranches.Text = resourceVariables.GetString("TsecUserNameLbl")
            Me.TlsBranchesMembersNew.Text = resourceVariables.GetString("TsecGroupResourcesNewTls")
            Me.TlsBranchesMembersDelete.Text = resourceVariables.GetString("TsecGroupResourcesDeleteTls")
            'ListCols
            Me.LswBranchesUsers.Columns(0).Text = resourceVariables.GetString("TsecGroupsNameLbl")
            Me.LswBranchesUsers.Columns(1).Text = resourceVariables.GetString("TsecGroupsDescriptionLbl")

        End Using

    End Sub

#Region "Actions Buttons"
    ''' <summary>
    ''' Recomputes the Users tab's enabled state from the two list selections. Edit boxes and the
    ''' delete button need a selected user. Removing a group link needs both a user and one of that
    ''' user's groups. With no user selected, the boxes are blanked and the group list emptied, so
    ''' stale data from the previous user never shows.
    ''' </summary>
    Private Sub ActionsTabUsers()

        Me.TlsUserDelete.Enabled = Me.LswUsers.SelectedItems.Count > 0
        Me.TxtUserName.Enabled = Me.LswUsers.SelectedItems.Count > 0
        Me.TxtUserPassword.Enabled = Me.LswUsers.SelectedItems.Count > 0
        Me.TxtUserDescription.Enabled = Me.LswUsers.SelectedItems.Count > 0
        ' Disabled boxes are blanked so their Leave handlers have no old text to write back.
        If Me.TxtUserName.Enabled = False Then
            Me.TxtUserName.Text = ""
        End If
        If Me.TxtUserPassword.Enabled = False Then
            Me.TxtUserPassword.Text = ""
        End If
        If Me.TxtUserDescription.Enabled = False Then
            Me.TxtUserDescription.Text = ""
        End If

        Me.TlsUserGroupsNew.Enabled = LswUsers.SelectedItems.Count > 0
        ' Both selections are required because the delete handler reads the selected membership
        ' row, which belongs to the selected user.
        Me.TlsUserGroupDelete.Enabled = (LswUsers.SelectedItems.Count > 0) AndAlso (LswUserGroups.SelectedItems.Count > 0)
        If LswUsers.SelectedItems.Count = 0 Then
            LswUserGroups.Items.Clear()
        End If

    End Sub


#End Region


#Region "USERS"

    ''' <summary>
    ''' Returns the first selected item in LswUsers, or Nothing when none is selected. The loop
    ''' exits on its first iteration.
    ''' </summary>
    Private Function GetUSelectedItemUser() As MyListViewItem
        For Each Item As MyListViewItem In LswUsers.SelectedItems
            Return Item
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Unwraps the TSEC_USERS entity stored in the selected item's ValueItem. Handlers that edit a
    ''' user change this same object and then pass it to the DAO.
    ''' </summary>
    Private Function GetUSelectedUser() As TSEC_USERS
        Dim MyItem = GetUSelectedItemUser()
        If MyItem IsNot Nothing Then
            Return DirectCast(MyItem.ValueItem, TSEC_USERS)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' The list is re-queried on every keystroke in the filter box.
    ''' </summary>
    Private Sub TxtUserNameFilter_TextChanged(sender As Object, e As EventArgs) Handles TxtUserNameFilter.TextChanged
        SearchUsers()
    End Sub

    ''' <summary>
    ''' Refills LswUsers from the DAO. The fixed "Y" argument and the current filter text are passed
    ''' through unchanged. Each entity is kept in the item's ValueItem, with the name as text and
    ''' the description as its subitem. Finally always re-evaluates button state and restores the
    ''' cursor, even after a query error.
    ''' </summary>
    Private Sub SearchUsers()

        Try
            Me.Cursor = Cursors.WaitCursor
            Me.LswUsers.Items.Clear()
            For Each User In TsecUsersDao.GetListByName("Y", Me.TxtUserNameFilter.Text)
                Dim MyItem As New MyListViewItem()
                MyItem.ValueItem = User
                MyItem.Text = User.USR_NAME
                MyItem.SubItems.Add(User.USR_DESCRIPTION)
                Me.LswUsers.Items.Add(MyItem)
            Next
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ActionsTabUsers()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Finds a default name for a new user by probing "Usuario1" through "Usuario9999" with
    ''' ExistsUser and returning the first free one. If Usuario1 and Usuario2 exist, the loop
    ''' returns "Usuario3". It returns Nothing only when all 9999 candidates are taken.
    ''' </summary>
    Private Function GetAvailableUserName() As String

        Dim SUserName As String = ""
        Dim boolExists As Boolean

        For I = 1 To 9999

            SUserName = "Usuario" & I.ToString
            boolExists = False
            If TsecUsersDao.ExistsUser(SUserName) = False Then
                Return SUserName
            End If

        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a 12-character initial password from 62 letters and digits using a cryptographic
    ''' random source. Each byte under 248 is reduced mod 62. Since 248 = 62 × 4, each of the 62
    ''' characters is reached by exactly 4 byte values, so all are equally likely. Bytes 248 to 255
    ''' are thrown away and another byte is drawn; without that, the first 8 characters would come
    ''' up more often.
    ''' </summary>
    Private Function GenerateInitialPassword() As String
        Const Alphabet As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
        Dim sb As New System.Text.StringBuilder()
        Dim buffer(0) As Byte
        Using rng As New RNGCryptoServiceProvider()
            While sb.Length < 12
                rng.GetBytes(buffer)
                If buffer(0) < 248 Then sb.Append(Alphabet(buffer(0) Mod 62))
            End While
        End Using
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Creates a user with a generated name and password, adds it to the list, and selects it.
    ''' Selecting raises LswUsers_SelectedIndexChanged, which fills the edit boxes. The user row is
    ''' committed by the single SaveChanges call afterward.
    ''' </summary>
    Private Sub TlsUserNew_Click(sender As Object, e As EventArgs) Handles TlsUserNew.Click

        Try
            boolNewUser = True
            ' Tag Nothing means no uniqueness result exists yet for the name box. The name Leave
            ' handler returns early while Tag is Nothing, so it does not save the generated name
            ' again until the user types.
            TxtUserName.Tag = Nothing

            Dim User As New TSEC_USERS
            User.USR_NAME = GetAvailableUserName()
            User.USR_PASSWORD = GenerateInitialPassword()
            ' The second DAO argument, ctx.UserName, is passed along with the entity here and in
            ' every other DAO call in this file.
            TsecUsersDao.Create(User, ctx.UserName)

            Dim item = New MyListViewItem()
            item.ValueItem = User
            item.Text = User.USR_NAME
            item.SubItems.Add(User.USR_DESCRIPTION)
            LswUsers.Items.Add(item)
            ' Selecting the item runs the selection handler now, while boolNewUser is still True.
            ' The generated name placed in TxtUserName therefore skips the TextChanged uniqueness
            ' check.
            item.Selected = True
            Context.SaveChanges()
            boolCargando = True
            TxtUserName.Focus()

        Catch ex As Exception
            MessageBox.Show("Error; " & ex.Message, "Error", MessageBoxButtons.OK,
                            MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' Both flags are reset on success and on failure, so later edits are checked normally.
            boolNewUser = False
            boolCargando = False
            ActionsTabUsers()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the selected user together with every group membership currently listed in
    ''' LswUserGroups. LswUserGroups holds that user's memberships because it is reloaded on each
    ''' user selection. Memberships are queued for deletion before the user, and one SaveChanges
    ''' commits them all. On any error, ReloadContext drops whatever was queued, so no partial
    ''' delete is left pending.
    ''' </summary>
    Private Sub TlsUserDelete_Click(sender As Object, e As EventArgs) Handles TlsUserDelete.Click
        Dim User = GetUSelectedUser()
        Try
            For Each Item As MyListViewItem In LswUserGroups.Items
                ' Each row is a view record, so a TSEC_GROUP_MEMBERS object carrying only its id,
                ' group id and member id is built and handed to the DAO for deletion.
                Dim MemberView As VSEC_GROUP_MEMBERS_V01 = CType(Item.ValueItem, VSEC_GROUP_MEMBERS_V01)
                Dim Member As New TSEC_GROUP_MEMBERS
                Member.GRM_ID = MemberView.GRM_ID
                Member.GRM_GROUP_ID = MemberView.GRM_GROUP_ID
                Member.GRM_MEMBER_ID = MemberView.GRM_MEMBER_ID
                TsecGroupMembersDao.Delete(Member, ctx.UserName)
            Next

            TsecUsersDao.Delete(User, ctx.UserName)
            Context.SaveChanges()
            ' The list item is removed only after SaveChanges succeeds; on failure the catch runs
            ' first and the user stays listed.
            LswUsers.Items.Remove(GetUSelectedItemUser())
        Catch ex As Exception
            ReloadContext()
            MessageBox.Show(Util.GetInnerExceptionMessage(ex), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ActionsTabUsers()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the selected user into the edit boxes and lists that user's groups, rebuilding
    ''' hUsersMembers keyed by group id. Finally re-evaluates button state, then disables the name
    ''' box whenever it shows a name. As a result, a user who already has a name cannot edit it in
    ''' place.
    ''' </summary>
    Private Sub LswUsers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LswUsers.SelectedIndexChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            If LswUsers.SelectedItems.Count > 0 Then
                Dim MyItem = GetUSelectedItemUser()
                Dim User As TSEC_USERS = DirectCast(MyItem.ValueItem, TSEC_USERS)

                If hUsersMembers.Count > 0 Then hUsersMembers.Clear()

                ' The inner Try makes sure boolCargando is lowered even if assigning the name
                ' throws, so the guard never stays stuck on.
                Try
                    boolCargando = True
                    TxtUserName.Text = User.USR_NAME

                Finally
                    boolCargando = False
                End Try

                ' Assigning these texts raises their TextChanged handlers, which set the dirty
                ' Tags to True. The Tags are reset to False below.
                TxtUserPassword.Text = User.USR_PASSWORD
                TxtUserDescription.Text = User.USR_DESCRIPTION

                ' -----------------
                LswUserGroups.Items.Clear()
                For Each uG In TsecGroupMembersDao.GetListByUser(User.USR_ID)

                    Dim MyItemUG As New MyListViewItem()
                    MyItemUG.ValueItem = uG
                    MyItemUG.Text = uG.GRP_NAME
                    MyItemUG.SubItems.Add(uG.GRP_DESCRIPTION)
                    LswUserGroups.Items.Add(MyItemUG)
                    ' Duplicate group ids from the query are listed but stored in the hashtable
                    ' only once, because Hashtable.Add would throw on a repeated key.
                    If Not hUsersMembers.Contains(uG.GRM_GROUP_ID) Then
                        hUsersMembers.Add(uG.GRM_GROUP_ID, uG)
                    End If

                Next

                ' Clearing the dirty flags after loading means focusing and leaving a box without
                ' typing does not write the unchanged values back.
                Me.TxtUserPassword.Tag = False
                Me.TxtUserDescription.Tag = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ActionsTabUsers()
            If Not String.IsNullOrEmpty(TxtUserName.Text) Then TxtUserName.Enabled = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Checks name uniqueness on each keystroke, unless text is being loaded or a new user is being
    ''' created. Tag becomes True when the name is free and False when ExistsUser finds it. For a
    ''' taken name, a message is shown and focus returns to the box. boolCargando is raised during
    ''' the message box so a Leave handler fired by the dialog does not act, and it is reset in
    ''' Finally.
    ''' </summary>
    Private Sub TxtUserName_TextChanged(sender As Object, e As EventArgs) Handles TxtUserName.TextChanged
        Try
            If boolCargando = False And boolNewUser = False And Not String.IsNullOrEmpty(TxtUserName.Text) Then
                If TsecUsersDao.ExistsUser(TxtUserName.Text) = False Then
                    TxtUserName.Tag = True
                Else
                    Using ResMgr As New ResXResourceSet(My.Resources.langFile)
                        TxtUserName.Tag = False
                        boolCargando = True
                        MessageBox.Show(ResMgr.GetString("TsecUserNameExists") _
                                        , "Error", MessageBoxButtons.OK _
                                        , MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                        TxtUserName.Focus()
                    End Using

                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Error", ex.Message, MessageBoxButtons.OK _
                            , MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Finally
            boolCargando = False
        End Try

    End Sub

    ''' <summary>
    ''' Saves an edited name when focus leaves the box. It does nothing while boolCargando is set,
    ''' or while Tag is Nothing because no check has run. A blank entry is replaced by the stored
    ''' name, trimmed. The entity and list item are updated first, but the database is written only
    ''' when Tag is True. After a save the box is locked; a taken name instead brings a message and
    ''' refocus.
    ''' </summary>
    Private Sub TxtUserName_LostFocus(sender As Object, e As EventArgs) Handles TxtUserName.Leave
        Try
            If boolCargando = False And Not TxtUserName.Tag Is Nothing Then
                Dim MyItem = GetUSelectedItemUser()
                If Not MyItem Is Nothing Then
                    Dim User As TSEC_USERS = GetUSelectedUser()
                    If TxtUserName.Text.Trim() = "" Then
                        TxtUserName.Text = User.USR_NAME.Trim()

                    End If
                    User.USR_NAME = TxtUserName.Text.Trim()
                    MyItem.Text = User.USR_NAME
                    ' In a ListView, SubItems(0) is the item's own text, so this repeats the
                    ' assignment above it.
                    MyItem.SubItems(0).Text = User.USR_NAME


                    ' Tag holds the last result from the TextChanged check: True for a free name,
                    ' False for a taken one.
                    If TxtUserName.Tag = True Then
                        UpdateCurrentUser(User)
                        Me.Context.SaveChanges()
                        Me.TxtUserName.Enabled = False
                    Else
                        Try
                            boolCargando = True
                            Using ResMgr As New ResXResourceSet(My.Resources.langFile)
                                MessageBox.Show(ResMgr.GetString("TsecUserNameExists") _
                                        , "Error", MessageBoxButtons.OK _
                                        , MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
                            End Using
                            TxtUserName.Focus()
                        Finally
                            boolCargando = False
                        End Try

                    End If


                End If
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            boolCargando = False
        End Try
    End Sub

    ''' <summary>
    ''' Any change, typed or programmatic, marks the password as dirty for the Leave handler.
    ''' </summary>
    Private Sub TxtUserPassword_TextChanged(sender As Object, e As EventArgs) Handles TxtUserPassword.TextChanged
        TxtUserPassword.Tag = True
    End Sub

    ''' <summary>
    ''' Writes the password through the DAO and commits only when the dirty flag is set, then clears
    ''' the flag so a second Leave does not save again.
    ''' </summary>
    Private Sub TxtUserPassword_LostFocus(sender As Object, e As EventArgs) Handles TxtUserPassword.Leave
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim MyItem = GetUSelectedItemUser()
            If Not MyItem Is Nothing Then
                Dim User As TSEC_USERS = GetUSelectedUser()

                If TxtUserPassword.Tag = True Then
                    ' The text is stored exactly as typed; it is not trimmed.
                    User.USR_PASSWORD = TxtUserPassword.Text
                    UpdateCurrentUser(User)
                    Me.Context.SaveChanges()
                    TxtUserPassword.Tag = False
                End If


            End If


        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub TxtUserDescription_TextChanged(sender As Object, e As EventArgs) Handles TxtUserDescription.TextChanged
        TxtUserDescription.Tag = True
    End Sub

    ''' <summary>
    ''' The entity and the list row's description column always take the box's text. The database is
    ''' updated and committed only when the dirty flag shows a change since the user was loaded or
    ''' last saved.
    ''' </summary>
    Private Sub TxtUSerDescripcion_LostFocus(sender As Object, e As EventArgs) Handles TxtUserDescription.Leave
        Dim MyItem = GetUSelectedItemUser()
        If Not MyItem Is Nothing Then
            Dim User As TSEC_USERS = GetUSelectedUser()
            User.USR_DESCRIPTION = TxtUserDescription.Text
            MyItem.SubItems(1).Text = User.USR_DESCRIPTION
            ' Forces LswUsers to repaint so the changed subitem text shows at once.
            LswUsers.Invalidate()

            If TxtUserDescription.Tag = True Then
                UpdateCurrentUser(User)
                Me.Context.SaveChanges()
                TxtUserDescription.Tag = False
            End If


        End If

    End Sub

    ''' <summary>
    ''' Stages the entity through the DAO with a wait cursor. Errors are shown and not rethrown, so
    ''' every caller goes on to call Context.SaveChanges anyway.
    ''' </summary>
    Private Sub UpdateCurrentUser(ByRef User As TSEC_USERS)
        Try
            Me.Cursor = Cursors.WaitCursor
            TsecUsersDao.Update(User, ctx.UserName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "User/Groups"
    ''' <summary>
    ''' Returns the first selected item in LswUserGroups, or Nothing when none is selected.
    ''' </summary>
    Private Function GetUSelectedItemGroup() As MyListViewItem

        For Each Item As MyListViewItem In LswUserGroups.SelectedItems
            Return Item
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Unwraps the membership view row stored in the selected group item.
    ''' </summary>
    Private Function GetUSelectedGroup() As VSEC_GROUP_MEMBERS_V01
        Dim MyItem = GetUSelectedItemGroup()

        If MyItem IsNot Nothing Then
            Return DirectCast(MyItem.ValueItem, VSEC_GROUP_MEMBERS_V01)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Opens the group picker for the selected user and links each returned group not already in
    ''' hUsersMembers. Each new link is created through the DAO. A view row is built locally from
    ''' the group, the user and the new membership id, so the list updates without a re-query. All
    ''' links are committed by one SaveChanges after the loop.
    ''' </summary>
    Private Sub TlsUserGroupsNew_Click(sender As Object, e As EventArgs) Handles TlsUserGroupsNew.Click
        Try
            Dim User = GetUSelectedUser()
            Dim grpFrm As New SeleccionarGruposForm(User, ctx, "Y")
            ' The picker's ShowDialog returns the chosen groups, which are iterated directly.
            For Each group In grpFrm.ShowDialog()
                If Not hUsersMembers.Contains(group.GRP_ID) Then
                    Dim objData As New TSEC_GROUP_MEMBERS
                    objData.GRM_GROUP_ID = group.GRP_ID
                    objData.GRM_MEMBER_ID = User.USR_ID
                    ' The object returned by Create replaces the local one, and its GRM_ID is what
                    ' the list row keeps. Removing the link later depends on that id.
                    objData = TsecGroupMembersDao.Create(objData, ctx.UserName)


                    Dim ItemGroup = New VSEC_GROUP_MEMBERS_V01()
                    ItemGroup.GRM_ID = objData.GRM_ID
                    ItemGroup.GRM_GROUP_ID = group.GRP_ID
                    ItemGroup.GRP_NAME = group.GRP_NAME
                    ItemGroup.GRP_DESCRIPTION = group.GRP_DESCRIPTION
                    ItemGroup.GRM_MEMBER_ID = User.USR_ID
                    ItemGroup.USR_NAME = User.USR_NAME
                    ItemGroup.USR_DESCRIPTION = User.USR_DESCRIPTION

                    Dim MyItem = New MyListViewItem()
                    MyItem.ValueItem = ItemGroup
                    MyItem.Text = ItemGroup.GRP_NAME
                    MyItem.SubItems.Add(ItemGroup.GRP_DESCRIPTION)
                    LswUserGroups.Items.Add(MyItem)
                    ' Recording the group id here blocks picking the same group twice before the
                    ' next reselection. The value stored is the user, while selection stores the
                    ' view row, but only the keys are ever read.
                    hUsersMembers.Add(ItemGroup.GRM_GROUP_ID, User)
                End If


            Next
            Context.SaveChanges()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ActionsTabUsers()
        End Try


    End Sub

    ''' <summary>
    ''' Removes the selected membership by its GRM_ID through the DAO's Unlink. It then drops the
    ''' row from the list and the group id from hUsersMembers, so the group can be added again, and
    ''' commits.
    ''' </summary>
    Private Sub TlsUserGroupDelete_Click(sender As Object, e As EventArgs) Handles TlsUserGroupDelete.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim Group = GetUSelectedGroup()
            TsecGroupMembersDao.Unlink(Group.GRM_ID, ctx.UserName)
            LswUserGroups.Items.Remove(GetUSelectedItemGroup)
            hUsersMembers.Remove(Group.GRM_GROUP_ID)
            Context.SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ActionsTabUsers()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Changing the group selection only affects whether the remove-group button is enabled.
    ''' </summary>
    Private Sub LswUserGroups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LswUserGroups.SelectedIndexChanged
        ActionsTabUsers()
    End Sub

#End Region


End Class
