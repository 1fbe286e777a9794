' Windows Forms dialog that creates or edits the employee record of an existing person, found by
' identification number. The constructor builds one AcsContext and passes it to every DAO. On
' load, a BackgroundWorker fills the city, department, group, role and immediate-boss lists, and
' only after its completion handler has bound them does FlatLoad allow a search. A search, run by
' Enter in the id box or by the search button, loads the person and any employee row, picks Create
' or Edit mode and fills the controls. Saving checks the controls, then creates or updates the
' employee and closes the dialog with OK.
Imports AcsJobDao
Imports System.ComponentModel

Public Class CreateEditEmployeesDialog
    ''' <summary>
    ''' Chooses the save path in BtnGuardar_Click. It starts as Create and is set again on every
    ''' search: Edit only when the found person already has an employee row.
    ''' </summary>
    Dim FormAction As Util.Action
    ''' <summary>
    ''' Stays False until the worker's completion handler has run, even if that run failed. Searches
    ''' are ignored until then.
    ''' </summary>
    Dim FlatLoad As Boolean
    ''' <summary>
    ''' One context shared by all seven DAOs created in the constructor. The worker thread and the
    ''' UI thread both query through it.
    ''' </summary>
    Dim Context As AcsContext
    ''' <summary>
    ''' Holds the person found by the last search, or Nothing if none was found. The create path
    ''' reads its PER_ID, so a successful search must come before saving a new employee.
    ''' </summary>
    Dim TmtnPerson As TMTN_PERSONS = New TMTN_PERSONS
    Dim TmtnEmployee As TMTN_EMPLOYEES = New TMTN_EMPLOYEES
    Dim TmtnPersonsDao As TmtnPersonsDao
    Dim TmtnEmployeesDao As TmtnEmployeesDao
    ''' <summary>
    ''' Each list field below starts empty. The worker replaces it, and the completion handler binds
    ''' it to its combo; Employees feeds the immediate-boss combo.
    ''' </summary>
    Dim Employees As List(Of DropDownListItem) = New List(Of DropDownListItem)
    Dim TmtnDepartmentDao As TmtnDepartmentDao
    Dim Department As List(Of DropDownListItem) = New List(Of DropDownListItem)
    Dim TmtnCitiesDao As TmtnCitiesDao
    Dim Citites As List(Of DropDownListItem) = New List(Of DropDownListItem)
    Dim TmtnBranchesDao As TmtnBranchesDao
    ''' <summary>
    ''' Unlike the other lists, this one is reloaded on the UI thread each time the selected city
    ''' changes.
    ''' </summary>
    Dim Branches As List(Of DropDownListItem) = New List(Of DropDownListItem)
    Dim TmtnEmployeeGroupsDao As TmtnEmployeeGroupsDao
    Dim Groups As List(Of DropDownListItem) = New List(Of DropDownListItem)
    Dim TmtnRolesDao As TmtnRolesDao
    Dim Roles As List(Of DropDownListItem) = New List(Of DropDownListItem)

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        Context = New AcsContext()
        ' Every DAO gets the same context, so the entity loaded by a search is the one Update
        ' later receives.
        TmtnPersonsDao = New TmtnPersonsDao(Me.Context)
        TmtnEmployeesDao = New TmtnEmployeesDao(Me.Context)
        TmtnCitiesDao = New TmtnCitiesDao(Me.Context)
        TmtnBranchesDao = New TmtnBranchesDao(Me.Context)
        TmtnDepartmentDao = New TmtnDepartmentDao(Me.Context)
        TmtnEmployeeGroupsDao = New TmtnEmployeeGroupsDao(Me.Context)
        TmtnRolesDao = New TmtnRolesDao(Me.Context)

        Me.FormAction = Util.Action.Create
        Me.FlatLoad = False

        ' Only the fields the save check needs get the highlight colour, except department, which
        ' is tinted but not checked.
        Me.SetResources()
    End Sub

    Private Sub CreateEditEmployeesDialog_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Try

            'Instanciando la clase Logger para generar logs
            AcsJobDao.Logger.Directory = My.Settings.pathlog
            StartWorker1()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

    End Sub

    Private Sub SetResources()
        Me.CedulaTextBox.BackColor = Color.PaleGoldenrod
        Me.CmbCities.BackColor = Color.PaleGoldenrod
        Me.CmbSucursales.BackColor = Color.PaleGoldenrod
        Me.CmbDeparment.BackColor = Color.PaleGoldenrod
        Me.CmbGroups.BackColor = Color.PaleGoldenrod
        Me.CmbRoles.BackColor = Color.PaleGoldenrod
        Me.RbtnActivo.BackColor = Color.PaleGoldenrod
        Me.RbtnInactivo.BackColor = Color.PaleGoldenrod

    End Sub

#Region "Backgroundworker"

    WithEvents BackgroundWorker1 As New BackgroundWorker

    ' Start the background worker.
    Public Sub StartWorker1()
        ' Start the asynchronous operation.

        If Me.BackgroundWorker1.IsBusy Then
            Exit Sub

        End If
        Me.BackgroundWorker1.RunWorkerAsync()


    End Sub


    Private Sub BackgroundWorker1_DoWork(
        ByVal sender As Object,
        ByVal e As System.ComponentModel.DoWorkEventArgs _
    ) Handles BackgroundWorker1.DoWork
        ' A failure stops at the first list that throws. Lists already loaded keep their new
        ' contents, and the rest stay as the empty lists from their declarations.
        Try
            ' Do some time-consuming work on this thread.
            Citites = Me.TmtnCitiesDao.GetDropDownList()
            Department = Me.TmtnDepartmentDao.GetDropDownList()
            Groups = Me.TmtnEmployeeGroupsDao.GetDropDownList()
            Roles = Me.TmtnRolesDao.GetDropDownList()
            Employees = Me.TmtnEmployeesDao.GetDropDownList()
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try

    End Sub


    Private Sub BackgroundWorker1_RunWorkerCompleted(
        ByVal sender As Object,
        ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs _
    ) Handles BackgroundWorker1.RunWorkerCompleted

        Try
            ' Binding a data source sets a first selection, and SelectedIndex = -1 then clears it.
            ' For cities, each of these changes also fires CmbCities_SelectedIndexChanged, which
            ' reloads branches.
            Me.CmbCities.DataSource = Citites
            Me.CmbCities.ValueMember = "Value"
            Me.CmbCities.DisplayMember = "Display"
            Me.CmbCities.SelectedIndex = -1

            Me.CmbDeparment.DataSource = Department
            Me.CmbDeparment.DisplayMember = "Display"
            Me.CmbDeparment.ValueMember = "Value"
            Me.CmbDeparment.SelectedIndex = -1

            Me.CmbGroups.DataSource = Groups
            Me.CmbGroups.ValueMember = "Value"
            Me.CmbGroups.DisplayMember = "Display"
            Me.CmbGroups.SelectedIndex = -1

            Me.CmbRoles.DataSource = Roles
            Me.CmbRoles.ValueMember = "Value"
            Me.CmbRoles.DisplayMember = "Display"
            Me.CmbRoles.SelectedIndex = -1

            Me.CmbImmediateBoss.DataSource = Employees
            Me.CmbImmediateBoss.ValueMember = "Value"
            Me.CmbImmediateBoss.DisplayMember = "Display"
            Me.CmbImmediateBoss.SelectedIndex = -1

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        Finally
            ' Set in Finally, so searches are allowed even when binding failed and some combos are
            ' empty.
            Me.FlatLoad = True
        End Try


    End Sub

#End Region

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ' On key down, so the key up of the Enter that closes a warning box does not search again. The
    ' search waits for the lists to load (FlatLoad), as it uses the context the worker queries.
    Private Sub CedulaTextBox_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles CedulaTextBox.KeyDown
        Try
            If (e.KeyCode = Keys.Enter) AndAlso Me.FlatLoad Then
                Me.BuscarEmpleado()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)

        End Try
    End Sub

    Private Sub ClearForm()
        ' Both entities are set to Nothing and every combo is set to SelectedValue -1. After this,
        ' a save in Create mode has no person to read PER_ID from.
        TmtnPerson = Nothing
        Me.LblPersonName.Text = String.Empty

        TmtnEmployee = Nothing
        Me.RbtnActivo.Checked = True
        Me.RbtnInactivo.Checked = False
        Me.CmbCities.SelectedValue = -1
        Me.CmbSucursales.SelectedValue = -1
        Me.CmbDeparment.SelectedValue = -1
        Me.CmbGroups.SelectedValue = -1
        Me.TELEFONO_TextBox.Text = String.Empty
        Me.SALARIO_ACTUALTextBox.Text = String.Empty
        Me.CmbRoles.SelectedValue = -1
        Me.EMAILTextBox.Text = String.Empty
        Me.CmbImmediateBoss.SelectedValue = -1
        ' Setting a masked box's Text to Nothing leaves only its mask, so MaskCompleted is False.
        Me.MtbBirthdate.Text = Nothing
        Me.MtbDateAdmission.Text = Nothing


    End Sub

    ''' <summary>
    ''' Returns Nothing for a blank or non-numeric id, False when no person has that id, and True
    ''' otherwise. True also covers a person with no employee row, which leaves the dialog in Create
    ''' mode.
    ''' </summary>
    Private Function BuscarEmpleado()
        If Me.CedulaTextBox.Text.Trim = "" Or IsNumeric(Me.CedulaTextBox.Text) = False Then
            MsgBox("Identifcacion debe ser numerica")
            Return Nothing
        End If
        TmtnPerson = TmtnPersonsDao.GetByUid(CedulaTextBox.Text)
        ' Reset before the lookup, so a search for a person without an employee row never keeps
        ' Edit from an earlier search.
        Me.FormAction = Util.Action.Create

        If (TmtnPerson IsNot Nothing) Then
            Me.LblPersonName.Text = TmtnPerson.PER_FIRST_NAME & " " & TmtnPerson.PER_LAST_NAME
            Me.TmtnEmployee = Me.TmtnEmployeesDao.GetByPersonId(TmtnPerson.PER_ID)

            If (Me.TmtnEmployee IsNot Nothing) Then
                Me.FormAction = Util.Action.Edit
                ' Only "Y" counts as active. Any other value, including Nothing, selects the
                ' inactive button.
                If Me.TmtnEmployee.EMP_ENABLED = "Y" Then
                    Me.RbtnActivo.Checked = True
                    Me.RbtnInactivo.Checked = False
                Else
                    Me.RbtnActivo.Checked = False
                    Me.RbtnInactivo.Checked = True
                End If
                ' The city is set before the branch because setting it reloads the branch list for
                ' that city. Setting the branch first would select a value from the old list and
                ' then lose it. With no branch loaded, neither combo is changed.
                If Me.TmtnEmployee.TMTN_BRANCHES IsNot Nothing Then
                    Me.CmbCities.SelectedValue = Me.TmtnEmployee.TMTN_BRANCHES.BRC_CITY_ID
                    Me.CmbSucursales.SelectedValue = Me.TmtnEmployee.EMP_BRANCH_ID
                End If
                Me.CmbDeparment.SelectedValue = Me.TmtnEmployee.EMP_DEPARTMENT_ID
                Me.CmbGroups.SelectedValue = Me.TmtnEmployee.EMP_GROUP_ID
                Me.TELEFONO_TextBox.Text = Me.TmtnEmployee.EMP_PHONE
                ' With no stored salary, the box is emptied, so an earlier employee's salary is not kept.
                If Me.TmtnEmployee.EMP_SALARY IsNot Nothing Then
                    Me.SALARIO_ACTUALTextBox.Text = Me.TmtnEmployee.EMP_SALARY
                Else
                    Me.SALARIO_ACTUALTextBox.Text = String.Empty
                End If


                Me.CmbRoles.SelectedValue = Me.TmtnEmployee.EMP_ROLE_ID
                Me.EMAILTextBox.Text = Me.TmtnEmployee.EMP_EMAIL
                Me.CmbImmediateBoss.SelectedValue = Me.TmtnEmployee.EMP_REPORT_TO

                If Me.TmtnEmployee.EMP_BIRTH_DATE IsNot Nothing Then
                    ' Written as dd/MM/yyyy to match the masked box. The save path reads the same
                    ' text back through Util.CTypeDateString.
                    Me.MtbBirthdate.Text = Me.TmtnEmployee.EMP_BIRTH_DATE.Value.ToString("dd/MM/yyyy")

                Else
                    Me.MtbBirthdate.Text = String.Empty
                End If

                If Me.TmtnEmployee.EMP_HIRE_DATE IsNot Nothing Then
                    Me.MtbDateAdmission.Text = Me.TmtnEmployee.EMP_HIRE_DATE.Value.ToString("dd/MM/yyyy")

                Else
                    Me.MtbDateAdmission.Text = String.Empty
                End If
            End If
        Else
            Return False

        End If
        Return True


    End Function

    Private Sub BtnGuardar_Click(sender As System.Object, e As System.EventArgs) Handles BtnGuardar.Click


        Try

            ' Department and email are not required here. Every other combo must have a selection,
            ' and phone and salary must be non-empty. All conditions are evaluated because And
            ' does not short-circuit.
            If Me.CmbCities.SelectedItem IsNot Nothing And Me.CmbSucursales.SelectedValue IsNot Nothing And Me.CmbGroups.SelectedValue IsNot Nothing And Me.TELEFONO_TextBox.Text <> "" And Me.SALARIO_ACTUALTextBox.Text <> "" And Me.CmbRoles.SelectedValue IsNot Nothing And Me.CmbImmediateBoss.SelectedValue IsNot Nothing Then


                ' IsNumeric gates the later CType to Decimal, so text like "abc" shows the message
                ' instead of throwing.
                If IsNumeric(Me.SALARIO_ACTUALTextBox.Text) Then

                    If Me.FormAction = Util.Action.Create Then
                        Me.Cursor = Cursors.WaitCursor

                        Me.TmtnEmployee = New TMTN_EMPLOYEES
                        Me.TmtnEmployee.EMP_PERSON_ID = TmtnPerson.PER_ID
                        ' Each CType to Long throws if its combo has no selection. For department,
                        ' which the check above skips, the Catch below shows the error and nothing
                        ' is saved.
                        Me.TmtnEmployee.EMP_BRANCH_ID = CType(Me.CmbSucursales.SelectedValue, Long)
                        Me.TmtnEmployee.EMP_GROUP_ID = CType(Me.CmbGroups.SelectedValue, Long)
                        Me.TmtnEmployee.EMP_PHONE = Me.TELEFONO_TextBox.Text
                        Me.TmtnEmployee.EMP_SALARY = CType(Me.SALARIO_ACTUALTextBox.Text, Decimal)
                        Me.TmtnEmployee.EMP_ROLE_ID = CType(Me.CmbRoles.SelectedValue, Long)
                        Me.TmtnEmployee.EMP_EMAIL = Me.EMAILTextBox.Text
                        Me.TmtnEmployee.EMP_REPORT_TO = Me.CmbImmediateBoss.SelectedValue
                        Me.TmtnEmployee.EMP_DEPARTMENT_ID = CType(Me.CmbDeparment.SelectedValue, Long)
                        ' Birth and hire dates are always taken from the boxes here, whether or
                        ' not their masks are complete.
                        Me.TmtnEmployee.EMP_BIRTH_DATE = Util.CTypeDateString(Me.MtbBirthdate.Text)
                        Me.TmtnEmployee.EMP_HIRE_DATE = Util.CTypeDateString(Me.MtbDateAdmission.Text)



                        If Me.RbtnActivo.Checked = True Then
                            Me.TmtnEmployee.EMP_ENABLED = "Y"
                        Else
                            Me.TmtnEmployee.EMP_ENABLED = "N"
                        End If

                        ' Create is followed by an explicit SaveChanges on the shared context. If
                        ' Create or SaveChanges throws, the dialog stays open and the error is
                        ' shown.
                        Me.TmtnEmployeesDao.Create(Me.TmtnEmployee, ctx.UserName)
                        Context.SaveChanges()

                        ' A second AcsJobDao employees DAO, built from the current branch and
                        ' machine id, is created only to call LoadEmployees for the saved person.
                        Dim employeesDao As New AcsJobDao.TmtnEmployeesDao(True, ctx.Branch.BRC_ID, AppModule.MachineId)

                        employeesDao.LoadEmployees(TmtnPerson.PER_ID)

                        MsgBox("Empleado Guardado Correctamente")
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()

                    Else 'EDITAR EMPLEADO
                        Me.Cursor = Cursors.WaitCursor
                        ' Edits change the entity loaded by the last search. That entity is
                        ' tracked by the shared context, and Update receives it.
                        Me.TmtnEmployee.EMP_BRANCH_ID = CType(Me.CmbSucursales.SelectedValue, Long)
                        Me.TmtnEmployee.EMP_GROUP_ID = CType(Me.CmbGroups.SelectedValue, Long)
                        Me.TmtnEmployee.EMP_PHONE = Me.TELEFONO_TextBox.Text
                        Me.TmtnEmployee.EMP_SALARY = CType(Me.SALARIO_ACTUALTextBox.Text, Decimal)
                        Me.TmtnEmployee.EMP_ROLE_ID = CType(Me.CmbRoles.SelectedValue, Long)
                        Me.TmtnEmployee.EMP_EMAIL = Me.EMAILTextBox.Text
                        Me.TmtnEmployee.EMP_REPORT_TO = Me.CmbImmediateBoss.SelectedValue
                        Me.TmtnEmployee.EMP_DEPARTMENT_ID = CType(Me.CmbDeparment.SelectedValue, Long)

                        ' A stored birth date is always re-read from the box, so emptying the box clears it.
                        If Me.TmtnEmployee.EMP_BIRTH_DATE IsNot Nothing Then
                            Me.TmtnEmployee.EMP_BIRTH_DATE = Util.CTypeDateString(Me.MtbBirthdate.Text)
                        End If
                        ' When the box holds a full date, it overrides the re-read above.
                        If Me.MtbBirthdate.MaskCompleted Then
                            Me.TmtnEmployee.EMP_BIRTH_DATE = Util.CTypeDateString(Me.MtbBirthdate.Text)
                        End If

                        ' The hire date changes only when the mask is complete. An emptied box
                        ' keeps the stored date, unlike the birth date.
                        If Me.MtbDateAdmission.MaskCompleted Then
                            Me.TmtnEmployee.EMP_HIRE_DATE = Util.CTypeDateString(Me.MtbDateAdmission.Text)
                        End If

                        If Me.RbtnActivo.Checked = True Then
                            Me.TmtnEmployee.EMP_ENABLED = "Y"
                        Else
                            Me.TmtnEmployee.EMP_ENABLED = "N"
                        End If

                        ' Unlike the create path, no SaveChanges on the context follows here.
                        Me.TmtnEmployeesDao.Update(Me.TmtnEmployee, ctx.UserName)

                        Dim employeesDao As New AcsJobDao.TmtnEmployeesDao(True, ctx.Branch.BRC_ID, AppModule.MachineId)
                        employeesDao.LoadEmployees(TmtnPerson.PER_ID)

                        MsgBox("Empleado Editado Correctamente")
                        Me.DialogResult = System.Windows.Forms.DialogResult.OK
                        Me.Close()
                    End If

                Else
                    MsgBox("El Campo Salario Debe Ser Numerico")
                End If

            Else
                MsgBox("Debe Diligenciar Todos Los Campos")
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' The cursor goes back to default on success, on failed checks and on exceptions. On
            ' success the form has already closed.
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    Private Sub BtnClose_Click(sender As System.Object, e As System.EventArgs) Handles BtnClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CmbCities_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles CmbCities.SelectedIndexChanged
        Try

            ' Called with SelectedValue Nothing when the selection is cleared. Any exception is
            ' swallowed, leaving the previous branch list in place.
            Branches = TmtnBranchesDao.GetDropDownList(Me.CmbCities.SelectedValue)
            Me.CmbSucursales.DataSource = Branches
            Me.CmbSucursales.DisplayMember = "Display"
            Me.CmbSucursales.ValueMember = "Value"
            ' The branch selection is cleared on every city change, so the user must pick a branch
            ' again before saving.
            Me.CmbSucursales.SelectedIndex = -1

        Catch ex As Exception
            Return
        End Try
    End Sub

    Private Sub BtnBuscarTercero_Click(sender As System.Object, e As System.EventArgs) Handles BtnBuscarTercero.Click
        ' Before the lists have loaded, the click does nothing. The message appears only when a
        ' valid id matches no person.
        If Me.FlatLoad AndAlso Me.BuscarEmpleado() = False Then
            MsgBox("Documento no registrado.")
        End If

    End Sub

    Private Sub BtnEmployeeNew_Click(sender As System.Object, e As System.EventArgs) Handles BtnEmployeeNew.Click
        Try
            ' The person dialog is opened modelessly with the typed id, and this dialog does not
            ' wait for it. A new search is needed to pick up the created person.
            Dim dialog As New CreateEditPersonDialog(CedulaTextBox.Text)
            dialog.Show()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
