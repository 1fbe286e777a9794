' A Windows Forms dialog that creates or edits one menu-item record. The constructor stores the
' mode and the optional grid row, builds its own AcsContext and a TmtnMenuItemsDao on that
' context, and then fills the captions and the type combo through SetResources, all before Load
' runs. In edit mode, Load copies the row's columns into the entity o and into the controls;
' create mode starts from a blank entity. Save validates the controls, copies their values back
' into o, asks the user to confirm, and passes o with the current user name to the DAO's Create or
' Update.
Imports System.Data.Entity
Imports AcsJobDao

Public Class CreateEditMenuItemsForm

    ''' <summary>
    ''' Chooses between the create and edit paths in SetResources, Load and BtnSave_Click.
    ''' </summary>
    Dim action As Util.Action

    ''' <summary>
    ''' Load replaces this entity in both modes, so the instance built here is never saved.
    ''' </summary>
    Private o As New TMTN_MENU_ITEMS
    Private TmtnMenuItemsDao As TmtnMenuItemsDao
    Private MenuItems As New List(Of DropDownListItem)
    ''' <summary>
    ''' The form creates this context, and the DAO is built on the same instance. That is why
    ''' Context.SaveChanges after a create acts on the context the DAO was given.
    ''' </summary>
    Private Context As AcsContext

    ''' <summary>
    ''' Only edit mode reads this row, and Load indexes it without a null check. Edit mode therefore
    ''' needs a row passed in.
    ''' </summary>
    Dim _Row As DataRow = Nothing
    ''' <summary>
    ''' The ctx argument is not kept; saving takes the user name from References.ctx instead.
    ''' </summary>
    Public Sub New(ByRef ctx As SecurityContext, action As Util.Action, Optional Row As DataRow = Nothing)

        MyBase.New()

        ' This call is required by the designer.
        InitializeComponent()

        Me.WindowState = FormWindowState.Maximized
        ' Add any initialization after the InitializeComponent() call.
        Me.action = action
        Me._Row = Row
        Me.Context = New AcsContext
        Me.TmtnMenuItemsDao = New TmtnMenuItemsDao(Context)
        ' This runs inside the constructor, so the type combo is already bound when Load later
        ' sets its SelectedValue.
        SetResources()
    End Sub

    Private Sub CreateObject()
        Me.o = New TMTN_MENU_ITEMS()
    End Sub

    Private Sub CreateEditMenuItemsForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try

            If Me.action = Util.Action.Create Then
                CreateObject()
            Else
                Me.o = New TMTN_MENU_ITEMS
                ' These are late-bound conversions from the row's cells. If a cell holds a value
                ' that cannot be converted, the Catch below shows the message and disables Save.
                Me.o.MIT_ID = Me._Row("MIT_ID")
                Me.o.MIT_NAME = Me._Row("MIT_NAME")
                ' ToString turns a DBNull object name into an empty string instead of throwing.
                Me.o.MIT_OBJECT_NAME = Me._Row("MIT_OBJECT_NAME").ToString()
                Me.o.MIT_ROOT_ID = Me._Row("MIT_ROOT_ID")
                Me.o.MIT_TYPE_ID = CLng(Me._Row("MIT_TYPE_ID"))
                Me.o.MIT_SEQUENCE = CLng(Me._Row("MIT_SEQUENCE"))
                Me.o.MIT_INSTANCES = Me._Row("MIT_INSTANCES")
                Me.o.MIT_SHOWDIALOG = CStr(Me._Row("MIT_SHOWDIALOG"))

                Me.TxtName.Text = Me.o.MIT_NAME
                Me.TxtResource.Text = Me.o.MIT_OBJECT_NAME
                Me.TxtRoot.Text = CStr(Me.o.MIT_ROOT_ID)
                Me.TxtSequence.Text = CStr(Me.o.MIT_SEQUENCE)
                ' The grid hands its check box column as "True" or "False" (stored "Y" or "N").
                Me.ChkDialog.Checked = CBool(Me.o.MIT_SHOWDIALOG)
                ' A value outside the NumericUpDown's Minimum/Maximum throws, and that also lands
                ' in the Catch below.
                Me.NumInstance.Value = CDec(Me.o.MIT_INSTANCES)
                Me.CmbType1.SelectedValue = Me.o.MIT_TYPE_ID
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Disabling Save keeps a partly loaded entity from being written back.
            Me.BtnSave.Enabled = False
        End Try

    End Sub

    Private Sub SetResources()

        If Me.action = Util.Action.Create Then
            Me.Text = Util.GetResxMessage("TmtMenuItemsNameCreateFrm")
            Me.LblTitle.Text = Util.GetResxMessage("TmtMenuItemsNameCreateFrm")
        Else
            Me.Text = Util.GetResxMessage("TmtMenuItemsNameUpdateFrm")
            Me.LblTitle.Text = Util.GetResxMessage("TmtMenuItemsNameUpdateFrm")
        End If

        Me.LblName.Text = Util.GetResxMessage("AppNameLbl")
        Me.LblResource.Text = Util.GetResxMessage("AppResourceLbl")
        Me.LblType.Text = Util.GetResxMessage("AppTypeLbl")
        Me.LblRoot.Text = Util.GetResxMessage("AppRootLbl")
        Me.LblSequence.Text = Util.GetResxMessage("AppSequenceLbl")
        Me.LblInstance.Text = Util.GetResxMessage("AppInstanceLbl")
        Me.LblDialog.Text = Util.GetResxMessage("AppDialogLbl")
        Me.BtnSave.Text = Util.GetResxMessage("AppSaveBtn")
        Me.BtnClose.Text = Util.GetResxMessage("AppCloseBtn")
        Me.GrpInformacion.Text = Util.GetResxMessage("AppInformationGrp")
        ' The DAO supplies the type list; each item's Value becomes the stored type id and its
        ' Display text is what the user sees.
        Me.MenuItems = Me.TmtnMenuItemsDao.TypeGetCmbList()

        Me.CmbType1.DataSource = Me.MenuItems
        Me.CmbType1.ValueMember = "Value"
        Me.CmbType1.DisplayMember = "Display"
        ' Index -1 leaves no type chosen, so in create mode ValidateFields rejects the form until
        ' the user picks one.
        Me.CmbType1.SelectedIndex = -1

        ' The tinted controls are name, sequence and type, the fields validation requires for both
        ' type 1 and type 2.
        Me.TxtName.BackColor = Color.PaleGoldenrod
        Me.TxtSequence.BackColor = Color.PaleGoldenrod
        Me.CmbType1.BackColor = Color.PaleGoldenrod
    End Sub

    ''' <summary>
    ''' Type is always required. Type 1 also needs name and sequence, and type 2 additionally needs
    ''' root. Any other type value passes with no further checks. Each failure shows one message and
    ''' returns False at the first missing field.
    ''' </summary>
    Private Function ValidateFields()
        Try
            If Me.CmbType1.SelectedValue Is Nothing Then
                MessageBox.Show(Util.GetResxMessage("TmtMenuItemsValidateType"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' SelectedValue is compared late-bound against the numeric id; for example, a value of
            ' 2 skips this branch and is tested by the ElseIf below.
            If Me.CmbType1.SelectedValue = 1 Then
                If Me.TxtName.Text = String.Empty Then
                    MessageBox.Show(Util.GetResxMessage("TmtMenuItemsValidateName"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                ElseIf Me.CmbType1.SelectedValue = Nothing Then
                    MessageBox.Show(Util.GetResxMessage("TmtMenuItemsValidateType"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                ElseIf Me.TxtSequence.Text = String.Empty Then
                    MessageBox.Show(Util.GetResxMessage("TmtMenuItemsValidateSequence"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            ElseIf Me.CmbType1.SelectedValue = 2 Then
                If Me.TxtName.Text = String.Empty Then
                    MessageBox.Show(Util.GetResxMessage("TmtMenuItemsValidateName"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                ElseIf Me.CmbType1.SelectedValue = Nothing Then
                    MessageBox.Show(Util.GetResxMessage("TmtMenuItemsValidateType"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                ElseIf Me.TxtRoot.Text = String.Empty Then
                    MessageBox.Show(Util.GetResxMessage("TmtMenuItemsValidateRoot"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                ElseIf Me.TxtSequence.Text = String.Empty Then
                    MessageBox.Show(Util.GetResxMessage("TmtMenuItemsValidateSequence"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Try
            If ValidateFields() Then

                ' The check box is stored as "Y" or "N", and Load reads the column back through
                ' CBool.
                Me.o.MIT_SHOWDIALOG = IIf(Me.ChkDialog.Checked, "Y", "N")
                Me.o.MIT_NAME = Me.TxtName.Text
                Me.o.MIT_OBJECT_NAME = Me.TxtResource.Text
                Me.o.MIT_TYPE_ID = CLng(Me.CmbType1.SelectedValue)
                ' In VB an empty string equals Nothing, so a blank box stores no root. For
                ' example, "" clears the root, "  " or "abc" shows the message below, and "12"
                ' stores 12.
                If Me.TxtRoot.Text = Nothing Then
                    Me.o.MIT_ROOT_ID = Nothing
                Else
                    If Me.TxtRoot.Text.Trim = "" Or Not IsNumeric(Me.TxtRoot.Text) Then
                        MsgBox("La raiz debe ser numerica")
                        ' Leaving here skips every DAO call and keeps the form open with the
                        ' user's entries.
                        Return
                    Else
                        Me.o.MIT_ROOT_ID = CLng(Me.TxtRoot.Text)
                    End If
                End If

                ' A non-numeric sequence makes CLng throw; the outer Catch shows the message and
                ' nothing is saved.
                Me.o.MIT_SEQUENCE = CLng(Me.TxtSequence.Text)
                Me.o.MIT_INSTANCES = Convert.ToInt64(Me.NumInstance.Value)
                ' Every save from this form sets the object type to "WF".
                Me.o.MIT_OBJECT_TYPE = "WF"
                Me.o.MIT_TYPE_ID = CLng(Me.CmbType1.SelectedValue)

                If Me.action = Util.Action.Create Then
                    Dim result = MessageBox.Show(Util.GetResxMessage("TmtMenuItemsCreateConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    If result = Windows.Forms.DialogResult.Yes Then
                        Me.TmtnMenuItemsDao.Create(Me.o, References.ctx.UserName)
                        ' SaveChanges runs only after Create returns, so an exception in Create
                        ' skips the commit and the success message.
                        Me.Context.SaveChanges()
                        MessageBox.Show(Util.GetResxMessage("TmtMenuItemsCreateMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    Dim result = MessageBox.Show(Util.GetResxMessage("TmtMenuItemsUpdateConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
                    If result = Windows.Forms.DialogResult.Yes Then
                        ' After a confirmed update the form closes; after a create it stays open.
                        Me.TmtnMenuItemsDao.Update(Me.o, References.ctx.UserName)
                        MessageBox.Show(Util.GetResxMessage("TmtMenuItemsUpdateMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        Me.Close()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Conversion errors and DAO or context failures all end here; the form stays open and
            ' keeps the user's values.
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub
    Private Sub Clean()

    End Sub

    Private Sub CmbType1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbType1.SelectedIndexChanged
    End Sub

End Class
