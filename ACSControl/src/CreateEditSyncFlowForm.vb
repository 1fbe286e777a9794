''' <summary>
''' A form that creates or edits one sync flow record with a name, local UID, host name, port,
''' service name and enabled flag. The constructor stores the action and the optional grid row,
''' creates a context and a DAO that share it, and sets the captions. Load either starts a blank
''' entity or copies the row's columns into the entity and the text boxes. Save validates, copies
''' the inputs back into that same entity, and asks for confirmation. It then calls Create followed
''' by SaveChanges on the shared context, or calls Update and closes the form.
''' </summary>
Public Class CreateEditSyncFlowForm
    Private action As Util.Action
    ''' <summary>
    ''' Entity shared by Load and Save. In edit mode it keeps the SFW_ID read from the row, because
    ''' Save overwrites only the other six fields.
    ''' </summary>
    Private o As New TMTN_SYNC_FLOW
    Private TmtnSyncFlowDao As TmtnSyncFlowDao
    Private Context As AcsContext

    ''' <summary>
    ''' Read only when the action is not Create. Load indexes it by seven column names, so an edit
    ''' caller must pass a row that has all of them.
    ''' </summary>
    Private _Row As DataRow = Nothing

    Public Sub New(ByRef ctx As SecurityContext, action As Util.Action, Optional ByVal Row As DataRow = Nothing)

        ' This call is required by the designer.
        InitializeComponent()

        Me.WindowState = FormWindowState.Maximized

        ' Add any initialization after the InitializeComponent() call.
        Me.action = action
        ' Both values must be stored before SetResources runs, because it reads action to choose
        ' the title.
        Me._Row = Row

        ' One context per form, handed to the DAO. Save later calls SaveChanges on this same
        ' instance after Create, so the two must stay shared.
        Context = New AcsContext
        TmtnSyncFlowDao = New TmtnSyncFlowDao(Context)
        ' Comments:set initial resources to components
        Me.SetResources()
    End Sub
    Private Sub CreateObject()
        o = New TMTN_SYNC_FLOW
    End Sub

    ''' <summary>
    ''' Any failed conversion is reported and leaves the form open. For example, a DBNull column
    ''' makes CStr throw, and the fields from that one onward stay empty.
    ''' </summary>
    Private Sub CreateEditSyncFlowForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If Me.action = Util.Action.Create Then
                Me.CreateObject()
            Else

                o = New TMTN_SYNC_FLOW
                o.SFW_ID = CLng(_Row("SFW_ID"))
                o.SFW_NAME = CStr(_Row("SFW_NAME"))
                o.SFW_LOCALHOST_UID = CStr(_Row("SFW_LOCALHOST_UID"))
                o.SFW_HOSTNAME = CStr(_Row("SFW_HOSTNAME"))
                o.SFW_PORT = CStr(_Row("SFW_PORT"))
                o.SFW_SERVICE_NAME = CStr(_Row("SFW_SERVICE_NAME"))
                o.SFW_ENABLED = CStr(_Row("SFW_ENABLED"))

                Me.TxtName.Text = Me.o.SFW_NAME
                Me.TxtUID.Text = Me.o.SFW_LOCALHOST_UID
                Me.TxtHost.Text = Me.o.SFW_HOSTNAME
                Me.TxtServiceName.Text = Me.o.SFW_SERVICE_NAME
                Me.TxtPort.Text = Me.o.SFW_PORT
                ' The grid hands its check box column as "True" or "False" (stored "Y" or "N").
                Me.ChkEnabled.Checked = CBool(Me.o.SFW_ENABLED)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The window text and the title label use the same resource key, chosen by the action.
    ''' </summary>
    Private Sub SetResources()

        'Form title
        If action = Util.Action.Create Then
            Me.Text = Util.GetResxMessage("TmnSycnFlowNameCreateFrm")
            Me.LblTitle.Text = Util.GetResxMessage("TmnSycnFlowNameCreateFrm")
        Else
            Me.Text = Util.GetResxMessage("TmnSycnFlowNameUpdateFrm")
            Me.LblTitle.Text = Util.GetResxMessage("TmnSycnFlowNameUpdateFrm")
        End If

        'Labels
        Me.LblName.Text = Util.GetResxMessage("AppNameLbl")
        Me.LblUID.Text = Util.GetResxMessage("AppUidLbl")
        Me.LblHost.Text = Util.GetResxMessage("AppHostNameLbl")
        Me.LblPort.Text = Util.GetResxMessage("AppPortLbl")
        Me.LblServiceName.Text = Util.GetResxMessage("AppServiceNameLbl")
        Me.LblEnabled.Text = Util.GetResxMessage("AppEnabledLbl")

        'Buttons
        Me.BtnSave.Text = Util.GetResxMessage("AppSaveBtn")
        Me.BtnClose.Text = Util.GetResxMessage("AppCloseBtn")

        'Groups
        Me.GrpInformacion.Text = Util.GetResxMessage("AppInformationGrp")

        ' colores de los textbox
        Me.TxtName.BackColor = Color.PaleGoldenrod
        Me.TxtUID.BackColor = Color.PaleGoldenrod
        Me.TxtHost.BackColor = Color.PaleGoldenrod
        Me.TxtPort.BackColor = Color.PaleGoldenrod
        Me.TxtServiceName.BackColor = Color.PaleGoldenrod
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first empty one, showing only its
    ''' message and returning False. The comparison is exact, so a field holding a single space
    ''' passes. The port is accepted as any non-empty text.
    ''' </summary>
    Private Function ValidateFields()
        Try
            'Validaciones
            If Me.TxtName.Text = String.Empty Then
                MessageBox.Show(Util.GetResxMessage("TmtMenuItemsValidateName"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If Me.TxtUID.Text = String.Empty Then
                MessageBox.Show(Util.GetResxMessage("ValidateUID"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If Me.TxtHost.Text = String.Empty Then
                MessageBox.Show(Util.GetResxMessage("ValidateHost"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If Me.TxtPort.Text = String.Empty Then
                MessageBox.Show(Util.GetResxMessage("ValidatePort"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If Me.TxtServiceName.Text = String.Empty Then
                MessageBox.Show(Util.GetResxMessage("ValidateServiceName"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Try

            If Me.ValidateFields() Then
                ' IIf returns Object, so CStr converts it: checked becomes "Y", unchecked becomes
                ' "N".
                o.SFW_ENABLED = CStr(IIf(Me.ChkEnabled.Checked, "Y", "N"))
                o.SFW_NAME = Me.TxtName.Text
                o.SFW_LOCALHOST_UID = Me.TxtUID.Text
                o.SFW_HOSTNAME = Me.TxtHost.Text
                o.SFW_PORT = Me.TxtPort.Text
                o.SFW_SERVICE_NAME = Me.TxtServiceName.Text


                ' After a confirmed create, the form stays open. After a confirmed update, it
                ' closes.
                If action = Util.Action.Create Then
                    If MessageBox.Show(Util.GetResxMessage("TmtSyncFlowCreateConfirm"),
                        Util.GetResxMessage("AppMessageConfirm"),
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                        MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                        ' The current user name from References.ctx is passed along with the
                        ' entity.
                        TmtnSyncFlowDao.Create(o, References.ctx.UserName)
                        ' If Create or SaveChanges throws, the outer Catch shows the message and
                        ' the typed values remain in the form.
                        Context.SaveChanges()
                        MessageBox.Show(Util.GetResxMessage("TmtSyncFlowCreateMessage"),
                                        Util.GetResxMessage("AppMessage"),
                                        MessageBoxButtons.OK, MessageBoxIcon.Information,
                                        MessageBoxDefaultButton.Button1)
                    End If
                Else
                    If MessageBox.Show(Util.GetResxMessage("TmtSyncFlowUpdateConfirm"),
                      Util.GetResxMessage("AppMessageConfirm"),
                      MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                      MessageBoxDefaultButton.Button1) = DialogResult.Yes Then

                        ' Update receives the entity whose SFW_ID came from the row at Load.
                        TmtnSyncFlowDao.Update(o, References.ctx.UserName)
                        MessageBox.Show(Util.GetResxMessage("TmtSyncFlowUpdateMessage"),
                            Util.GetResxMessage("AppMessage"),
                            MessageBoxButtons.OK, MessageBoxIcon.Information,
                            MessageBoxDefaultButton.Button1)
                        ' Reached only after Yes. Answering No leaves the form open with its
                        ' entries unchanged.
                        Me.Close() 'se cierra el formulario despues de guardar
                    End If

                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        ' Closes without writing anything, whatever was typed.
        Me.Close()
    End Sub

    Private Sub Clean()
    End Sub

End Class
