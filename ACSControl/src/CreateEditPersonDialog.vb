''' <summary>
''' Registers a person (TMTN_PERSONS) with the identification given by the caller, so an employee or a
''' visit can then be recorded for it.
''' </summary>
Public Class CreateEditPersonDialog
    ''' <summary>
    ''' The DAO and the lists loaded at Load share this context, so the SaveChanges after Create
    ''' commits through it.
    ''' </summary>
    Dim Context As AcsContext
    Dim TmtnPersonsDao As TmtnPersonsDao

    Public Sub New(uid As String)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        Context = New AcsContext()
        TmtnPersonsDao = New TmtnPersonsDao(Me.Context)
        ' The caller's identification pre-fills the box, and the user can still change it before
        ' saving.
        Me.TxtUid.Text = uid
    End Sub

    Private Sub CreateEditPersonDialog_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Me.CmbUidTypes.DataSource = New TmtnUidTypesDao(Me.Context).GetList()
            Me.CmbUidTypes.ValueMember = "UIT_ID"
            Me.CmbUidTypes.DisplayMember = "UIT_NAME"
            ' The gender codes the import validator accepts (1:Femenino/2:Masculino).
            Me.CmbGenders.DataSource = New List(Of DropDownListItem) From {New DropDownListItem(1, "Femenino"), New DropDownListItem(2, "Masculino")}
            Me.CmbGenders.ValueMember = "Value"
            Me.CmbGenders.DisplayMember = "Display"
            Me.CmbCities.DataSource = New TmtnCitiesDao(Me.Context).GetDropDownList()
            Me.CmbCities.ValueMember = "Value"
            Me.CmbCities.DisplayMember = "Display"
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BtnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles BtnGuardar.Click
        Try
            ' Identification, first name, last name, identification type and gender are required;
            ' city, address and phone may be left empty. Or evaluates every condition, not only up
            ' to the first one that fails.
            If Me.TxtUid.Text.Trim = "" Or Me.TxtFirstName.Text.Trim = "" Or Me.TxtLastName.Text.Trim = "" Or Me.CmbUidTypes.SelectedValue Is Nothing Or Me.CmbGenders.SelectedValue Is Nothing Then
                MsgBox("Debe Diligenciar Todos Los Campos")
                Return
            End If

            Dim o As New TMTN_PERSONS
            o.PER_UID = Me.TxtUid.Text.Trim
            o.PER_UID_TYPE_ID = CType(Me.CmbUidTypes.SelectedValue, Long)
            o.PER_FIRST_NAME = Me.TxtFirstName.Text.Trim
            o.PER_LAST_NAME = Me.TxtLastName.Text.Trim
            o.PER_GENDER_ID = CType(Me.CmbGenders.SelectedValue, Long)
            ' A city is stored only when a nonzero value is selected; otherwise PER_CITY_ID is
            ' left as the new object has it.
            If Me.CmbCities.SelectedValue IsNot Nothing AndAlso CType(Me.CmbCities.SelectedValue, Long) <> 0 Then
                o.PER_CITY_ID = CType(Me.CmbCities.SelectedValue, Long)
            End If
            ' Unlike the names and identification, address and phone are saved untrimmed.
            o.PER_ADDRESS = Me.TxtAddress.Text
            o.PER_PHONE = Me.TxtPhone.Text

            ' If Create or SaveChanges throws, the Catch shows the error and the dialog stays open
            ' with its fields, so the user can retry.
            TmtnPersonsDao.Create(o, ctx.UserName)
            Context.SaveChanges()

            MsgBox("Persona Guardada Correctamente")
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BtnClose_Click(sender As System.Object, e As System.EventArgs) Handles BtnClose.Click
        ' Cancel tells the caller that no person was saved.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
