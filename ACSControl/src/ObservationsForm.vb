' Lets the user change the incident type of one record. The constructors create one shared context
' and two data-access objects. Loading the form starts a background worker that reads the incident
' types. When the worker finishes, the types are bound to the incident combo on the UI thread,
' with an autocomplete list built from the same items. Saving checks that a type was picked, asks
' for confirmation, updates the record identified by Key with the chosen value and the current
' user name, then closes with an OK result.
Imports AcsJobDao.Dao
Imports AcsJobDao
Imports System.ComponentModel

Public Class ObservationsForm
#Region "Variables"
    ''' <summary>
    ''' One context instance is passed to both data-access objects, so they share it for the life of
    ''' the form.
    ''' </summary>
    Private Context As AcsContext
    Private action As Util.Action
    ''' <summary>
    ''' Identifies the record that Save updates; it stays 0 when the parameterless constructor is
    ''' used or no key is passed.
    ''' </summary>
    Private Key As Long
    ''' <summary>
    ''' Only the incident type id is set here before it is handed to the update, and Save sets it
    ''' again on each attempt.
    ''' </summary>
    Private o As New TREC_RECORDS
    Private TrecRecordsDao As TrecRecordsDao
    Private TmtnIncidentTypesDao As TmtnIncidentTypesDao
    ''' <summary>
    ''' Both lists are filled on the worker thread and read in RunWorkerCompleted, which binds them
    ''' only when DoWork ended without error.
    ''' </summary>
    Private IncidentTypes As List(Of DropDownListItem)
    Private LIncidentTypes As AutoCompleteStringCollection
#End Region

#Region "Constructores"
    Public Sub New()
        Try
            InitializeComponent()
            '' Establecemos el tipo de acción.
            Me.action = Util.Action.Create
            '' estableceos el contexto de la aplicación.
            Context = New AcsContext
            '' Los daos con los que interactuará el formulario.
            TmtnIncidentTypesDao = New TmtnIncidentTypesDao(Context)
            TrecRecordsDao = New TrecRecordsDao(Context)
            SetResources()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only Key is taken from the arguments; the context and data-access objects are built the same
    ''' way as in the parameterless constructor.
    ''' </summary>
    Public Sub New(ByRef ctx As SecurityContext, ByVal action As Util.Action, Optional ByVal Key As Long = 0)
        Try
            InitializeComponent()
            '' Establecemos el tipo de acción.
            Me.action = Util.Action.Create
            Me.Key = Key
            '' estableceos el contexto de la aplicación.
            Context = New AcsContext
            '' Los daos con los que interactuará el formulario.
            TmtnIncidentTypesDao = New TmtnIncidentTypesDao(Context)
            TrecRecordsDao = New TrecRecordsDao(Context)
            SetResources()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Eventos"
    Private Sub ObservationsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '' Inicializamos el backgorundw orker
            StartWorker1()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Created once with the form; its completion handler is where the combo gets bound.
    ''' </summary>
    Private WithEvents BackgroundWorker1 As New BackgroundWorker

    '' Se encarga de comenzar a trabajar BackgrundWorker
    Public Sub StartWorker1()
        ' RunWorkerAsync raises InvalidOperationException on a busy worker, so a repeated call
        ' while loading returns instead.
        If BackgroundWorker1.IsBusy Then
            Return
        End If
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            ' This runs off the UI thread, so results are only stored in fields here and the combo
            ' is left to RunWorkerCompleted.
            IncidentTypes = TmtnIncidentTypesDao.GetDropDownList()
            LIncidentTypes = New AutoCompleteStringCollection
            For Each oItm As DropDownListItem In IncidentTypes
                LIncidentTypes.Add(oItm.Display)
            Next
        Catch ex As Exception
            ' Errors go to debug output and are passed on to RunWorkerCompleted, which shows them.
            Debug.WriteLine(ex.Message)
            Throw
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            ' After a load failure the combo stays unbound, so with nothing selectable
            ' ValidateFields refuses any Save.
            If e.Error IsNot Nothing Then
                MessageBox.Show(e.Error.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            '' Inicializamos el combito donde se lista los tipos de incidentes
            Me.CmbIncidentTypes.DataSource = IncidentTypes
            Me.CmbIncidentTypes.DisplayMember = "Display"
            Me.CmbIncidentTypes.ValueMember = "Value"
            ' Binding a data source selects its first item; resetting to -1 leaves no type chosen
            ' so the user must pick one, e.g. with three types loaded the index goes from 0 back
            ' to -1.
            Me.CmbIncidentTypes.SelectedIndex = -1
            '' en el caso de la comboBox de tipo AutoComplete
            Me.CmbIncidentTypes.AutoCompleteMode = AutoCompleteMode.Suggest
            ' Suggestions come from the Display strings gathered in DoWork, the same texts shown
            ' in the list.
            Me.CmbIncidentTypes.AutoCompleteSource = AutoCompleteSource.CustomSource
            Me.CmbIncidentTypes.AutoCompleteCustomSource = LIncidentTypes
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        Finally

        End Try
    End Sub

#End Region

#Region "Métodos"
    Private Sub SetResources()
        Me.Text = Util.GetResxMessage("ObservationsNameFrm")
        Me.LblTitle.Text = Util.GetResxMessage("ObservationsNameFrm")
        Me.CmbIncidentTypes.Text = Util.GetResxMessage("AppSearchBtn")
        Me.BtnSave.Text = Util.GetResxMessage("AppSaveBtn")
        Me.BtnClose.Text = Util.GetResxMessage("AppCloseBtn")

        ''  cambiamos el color de los combos
        Me.CmbIncidentTypes.BackColor = Color.PaleGoldenrod
    End Sub

    Private Function ValidateFields()
        Try
            ' An empty box or no selected item both fail, and the caller gets False only after the
            ' message is shown.
            If Me.CmbIncidentTypes.Text = Nothing OrElse Me.CmbIncidentTypes.SelectedIndex < 0 Then
                MessageBox.Show(Util.GetResxMessage("ObservationsValidateIncident"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

#Region "botones"

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Try
            If ValidateFields() Then
                '' asignamos valores al registro del recode a actualizar
                o.REC_INCIDENCE_TYPE_ID = Me.CmbIncidentTypes.SelectedValue
                ' Answering No leaves the record untouched and the form open; the value already
                ' placed in o is replaced on the next Save.
                If MessageBox.Show(Util.GetResxMessage("ObservationsUpdateConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                    '' hacemos la actualizacion del registro.
                    TrecRecordsDao.Update(Me.Key, o, References.ctx.UserName)
                    MessageBox.Show(Util.GetResxMessage("ObservationsUpdateMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    '' cerramos el formulario
                    Me.DialogResult = DialogResult.OK
                    ' DialogResult OK tells a caller showing this as a dialog that the update went
                    ' through; BtnClose closes without setting it.
                    Me.Close()

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Class
