' Creates or edits a single vehicle record in a form that loads its data on a background thread.
' Both constructors set the action and build one AcsContext that all four DAOs share. Load starts
' the worker: DoWork fetches the vehicle and the drop-down lists into fields, and
' RunWorkerCompleted binds them to controls on the UI thread. Changing the brand reloads the model
' list for that brand. Save validates the inputs, copies them into the shared vehicle object o,
' then creates or updates it, and the shadowing ShowDialog returns o once the dialog closes.
Imports System.ComponentModel
Imports AcsDao
Imports AcsModel

Public Class CreateEditVehiclesForm
    ''' <summary>
    ''' One context is shared by every DAO below, so the Context.SaveChanges call after Create
    ''' commits through the same context the DAO used.
    ''' </summary>
    Private Context As AcsContext
    Private action As Util.Action
    ''' <summary>
    ''' In Edit mode this is the key passed to GetByKey. In Create mode it only prefills the code
    ''' box, which stays empty when Key is Nothing.
    ''' </summary>
    Dim Key As String
    ''' <summary>
    ''' Set to True in the Finally block of RunWorkerCompleted, so it is True once loading has
    ''' finished, whether it succeeded or failed.
    ''' </summary>
    Private FlatLoad As Boolean
    Private TmtnVehicleDao As TmtnVehicleDao
    Private Vehicles As List(Of DropDownListItem)
    Private LVehicles As AutoCompleteStringCollection
    ''' <summary>
    ''' Maps a vehicle's display text to its value. It is filled in DoWork from the same list that
    ''' feeds the code box's autocomplete.
    ''' </summary>
    Private HVehicles As Hashtable
    ''' <summary>
    ''' The vehicle being worked on. DoWork replaces it, BtnSave_Click fills it from the controls,
    ''' and ShowDialog returns it.
    ''' </summary>
    Private o As New TMTN_VEHICLES

    Private TmtnVehicleTypeDao As TmtnVehicleTypeDao
    Private VehicleType As List(Of DropDownListItem)
    Private LVehicleType As AutoCompleteStringCollection

    Private TmtnVehicleModelsDao As TmtnVehicleModelsDao
    Private VehicleModels As List(Of DropDownListItem)
    Private LVehicleModels As AutoCompleteStringCollection

    Private TmtnVehicleBrandsDao As TmtnVehicleBrandsDao
    Private VehicleBrands As List(Of DropDownListItem)
    Private LVehicleBrands As AutoCompleteStringCollection

    ''' <summary>
    ''' This constructor always works in Create mode with Key left as Nothing, and it keeps the
    ''' designer's window state.
    ''' </summary>
    Public Sub New()
        Try
            ' This call is requird by the designer.
            InitializeComponent()
            Me.action = Util.Action.Create

            Me.Context = New AcsContext

            Me.TmtnVehicleDao = New TmtnVehicleDao(Context)
            Me.TmtnVehicleTypeDao = New TmtnVehicleTypeDao(Context)
            Me.TmtnVehicleModelsDao = New TmtnVehicleModelsDao(Context)
            Me.TmtnVehicleBrandsDao = New TmtnVehicleBrandsDao(Context)

            SetResources()
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only ShowFormDialog = "Y" keeps the designer's window state. Nothing or any other value
    ''' maximizes the form, because Nothing compares as an empty string.
    ''' </summary>
    Public Sub New(ByRef ctx As SecurityContext, ByVal action As Util.Action, Optional ByVal Key As String = Nothing, Optional ByVal ShowFormDialog As String = Nothing)

        Try
            ' This call is requird by the designer.
            InitializeComponent()

            If ShowFormDialog <> "Y" Then
                Me.WindowState = FormWindowState.Maximized
            End If

            Me.action = action
            Me.Key = Key

            Me.Context = New AcsContext

            Me.TmtnVehicleDao = New TmtnVehicleDao(Context)
            Me.TmtnVehicleTypeDao = New TmtnVehicleTypeDao(Context)
            Me.TmtnVehicleModelsDao = New TmtnVehicleModelsDao(Context)
            Me.TmtnVehicleBrandsDao = New TmtnVehicleBrandsDao(Context)

            ' This runs after Me.action has been set, because SetResources chooses the create or
            ' update title from the action.
            SetResources()
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex)
        End Try
    End Sub

    Private Sub CreateEditVehiclesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.StartWorker1()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private WithEvents BackgroundWorker1 As New BackgroundWorker
    ''' <summary>
    ''' If the worker is already busy, the call does nothing, so a second start while loading is
    ''' ignored rather than raising an error.
    ''' </summary>
    Public Sub StartWorker1()
        ' Start the asynchronous operation.
        If BackgroundWorker1.IsBusy Then
        Else
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' This runs off the UI thread, so it only fills fields and never touches controls. If it
    ''' fails, the error is passed on to RunWorkerCompleted, which reports it.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        Try
            ' Create starts from an empty vehicle. Edit loads it by Key, and if GetByKey returns
            ' Nothing, the reads of o in RunWorkerCompleted raise an error that is shown in a
            ' message box.
            If (action = Util.Action.Create) Then
                o = New TMTN_VEHICLES
            Else
                o = Me.TmtnVehicleDao.GetByKey(Key)
            End If

            ' The model list is not loaded here because it depends on the brand.
            ' CmbBrand_SelectedIndexChanged loads it.
            VehicleType = Me.TmtnVehicleTypeDao.GetDropDownList()
            VehicleBrands = Me.TmtnVehicleBrandsDao.GetDropDownList()
            Vehicles = Me.TmtnVehicleDao.GetDropDownList()

            LVehicleType = New AutoCompleteStringCollection()
            For Each drop As DropDownListItem In VehicleType
                LVehicleType.Add(drop.Display)
            Next

            LVehicleBrands = New AutoCompleteStringCollection()
            For Each drop As DropDownListItem In VehicleBrands
                LVehicleBrands.Add(drop.Display)
            Next

            LVehicles = New AutoCompleteStringCollection()
            HVehicles = New Hashtable

            For Each drop As DropDownListItem In Vehicles
                LVehicles.Add(drop.Display)
                ' A repeated Display text keeps the value of the last vehicle with that text.
                HVehicles(drop.Display) = drop.Value
            Next
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            ' Rethrowing lets the BackgroundWorker place the exception in e.Error for
            ' RunWorkerCompleted.
            Throw
        End Try
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            Try
                ' Rethrowing the worker's error sends it to the inner Catch, which shows it. The
                ' outer Finally still sets FlatLoad.
                If e.Error IsNot Nothing Then
                    Throw e.Error
                End If
                ' Binding a DataSource normally selects the first item. Setting SelectedIndex to
                ' -1 afterwards leaves the type empty until the user or the Edit branch picks one.
                CmbVehicleType.DataSource = VehicleType
                CmbVehicleType.ValueMember = "Value"
                CmbVehicleType.DisplayMember = "Display"
                CmbVehicleType.SelectedIndex = -1
                CmbVehicleType.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                CmbVehicleType.AutoCompleteSource = AutoCompleteSource.CustomSource
                CmbVehicleType.AutoCompleteCustomSource = LVehicleType
                CmbVehicleType.DataSource = VehicleType

                ' Binding the brand list raises CmbBrand_SelectedIndexChanged. The brand list is
                ' not reset to -1, so the models for the brand that is selected first load
                ' straight away.
                CmbBrand.DataSource = VehicleBrands
                CmbBrand.ValueMember = "Value"
                CmbBrand.DisplayMember = "Display"
                CmbBrand.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                CmbBrand.AutoCompleteSource = AutoCompleteSource.CustomSource
                CmbBrand.AutoCompleteCustomSource = LVehicleBrands
                CmbBrand.DataSource = VehicleBrands

                TxtCode.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                TxtCode.AutoCompleteSource = AutoCompleteSource.CustomSource
                TxtCode.AutoCompleteCustomSource = LVehicles

                If action = Util.Action.Edit Then
                    TxtCode.Enabled = False
                    TxtCode.Text = o.VHC_CODE
                    CmbVehicleType.SelectedValue = o.VHC_VEHICLE_TYPE_ID
                    CmbBrand.SelectedValue = o.VHC_VEHICLE_BRAND_ID
                    If o.VHC_VEHICLE_MODEL_ID IsNot Nothing Then
                        CmbModel.SelectedValue = o.VHC_VEHICLE_MODEL_ID
                    End If
                    TxtYear.Text = o.VHC_YEAR
                    TxtNotes.Text = o.VHC_NOTES
                Else
                    ' In Create mode, a Key passed by the caller becomes the suggested plate code.
                    TxtCode.Text = Key
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            Me.FlatLoad = True
        End Try
    End Sub
    Private Sub SetResources()
        If (Me.action = Util.Action.Create) Then
            Me.Text = Util.GetResxMessage("TrecVehicleRecordsNameCreateFrm")
            Me.LblTitle.Text = Util.GetResxMessage("TrecVehicleRecordsNameCreateFrm")
        Else
            Me.Text = Util.GetResxMessage("TrecVehicleRecordsNameUpdateFrm")
            Me.LblTitle.Text = Util.GetResxMessage("TrecVehicleRecordsNameUpdateFrm")
        End If

        Me.GrpInformacion.Text = Util.GetResxMessage("AppSearchBtn")
        Me.LblCode.Text = Util.GetResxMessage("AppPlateLbl")
        Me.LblVehicleType.Text = Util.GetResxMessage("AppVehicleTypeLbl")
        Me.LblModel.Text = Util.GetResxMessage("AppVehicleModelLbl")
        Me.LblBrand.Text = Util.GetResxMessage("AppBrandsLbl")
        Me.LblYear.Text = Util.GetResxMessage("AppYearLbl")
        Me.LblNotes.Text = Util.GetResxMessage("AppNotesLbl")
        Me.BtnSave.Text = Util.GetResxMessage("AppSaveBtn")
        Me.BtnClose.Text = Util.GetResxMessage("AppCloseBtn")

        Me.GrpInformacion.Text = Util.GetResxMessage("AppInformationGrp")

        ' These colours mark the four fields that ValidateFields requires. Model and notes are
        ' optional.
        Me.TxtCode.BackColor = Color.PaleGoldenrod
        Me.CmbVehicleType.BackColor = Color.PaleGoldenrod
        Me.TxtYear.BackColor = Color.PaleGoldenrod
        Me.CmbBrand.BackColor = Color.PaleGoldenrod
    End Sub

    ''' <summary>
    ''' Checks code, type, brand and year in that order. It stops at the first failure after showing
    ''' its message, so only one error appears per save. The year is only checked for being
    ''' non-empty. With no As clause, the Boolean result is returned as Object.
    ''' </summary>
    Private Function ValidateFields()
        Try

            If (TxtCode.Text = String.Empty) Then
                MessageBox.Show(Util.GetResxMessage("TmtnVehicleValidateCode"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If (CmbVehicleType.SelectedValue = Nothing) Then
                MessageBox.Show(Util.GetResxMessage("TmtnVehicleValidateType"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If (CmbBrand.SelectedValue = Nothing) Then
                MessageBox.Show(Util.GetResxMessage("TmtnVehicleValidateBrands"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If (TxtYear.Text = String.Empty) Then
                MessageBox.Show(Util.GetResxMessage("TmtnVehicleValidateYear"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Nothing is written to o until ValidateFields passes. After that, o holds the control values
    ''' even if the user later declines the confirmation.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Try
            If (ValidateFields()) Then
                ' Crear y Actualizar el objeto vehiculo
                o.VHC_CODE = TxtCode.Text
                ' The plate code is also used as the vehicle name, and the description is always
                ' cleared.
                o.VHC_NAME = TxtCode.Text
                o.VHC_DESCRIPTION = Nothing
                o.VHC_VEHICLE_TYPE_ID = CmbVehicleType.SelectedValue
                o.VHC_VEHICLE_BRAND_ID = CmbBrand.SelectedValue
                ' No model is required, so an empty model selection stores Nothing as the model
                ' id.
                o.VHC_VEHICLE_MODEL_ID = CmbModel.SelectedValue
                o.VHC_YEAR = TxtYear.Text
                o.VHC_NOTES = TxtNotes.Text
                If action = Util.Action.Create Then
                    ' A duplicate plate is detected by looking up the typed code as a key. When
                    ' one is found, only a message is shown and the form stays open for another
                    ' plate.
                    Dim vhc As TMTN_VEHICLES = Me.TmtnVehicleDao.GetByKey(TxtCode.Text)

                    If vhc IsNot Nothing Then
                        MessageBox.Show("La Placa que esta ingresando ya se encuentra registrada, por favor registre otra!", Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' Confirma creación del vehiculo
                        If MessageBox.Show(Util.GetResxMessage("TmtnVehiclesCreateConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            ' Persistiendo el objeto vehiculo
                            Me.TmtnVehicleDao.Create(o, References.ctx.UserName)
                            ' Create is followed by SaveChanges on the shared context to commit
                            ' the new vehicle.
                            Context.SaveChanges()
                            ' Mensaje de confirmación de creación exitosa
                            MessageBox.Show(Util.GetResxMessage("TmtnVehiclesCreateMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            ' Salir formulario 
                            Me.Close()
                            ' DialogResult is assigned after Close. The dialog returns OK only
                            ' through one of these two success paths.
                            Me.DialogResult = Windows.Forms.DialogResult.OK
                        End If
                    End If
                Else
                    ' Confirma actualización del vehiculo. 
                    If MessageBox.Show(Util.GetResxMessage("TmtnVehiclesUpdateConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                        ' Persistiendo el objeto vehiculo
                        Me.TmtnVehicleDao.Update(o, References.ctx.UserName)

                        ' Mensaje de confirmación de actualización exitosa
                        MessageBox.Show(Util.GetResxMessage("TmtnVehiclesUpdateMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        ' Salir formulario 
                        Me.Close()
                        ' Same as the create path: this marks a confirmed update as OK for the
                        ' caller of ShowDialog.
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                    End If

                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    Private Sub Clean()

    End Sub


    ' Obtener objeto para formularios Modales
    Public Shadows Function ShowDialog() As TMTN_VEHICLES
        ' Llamar formulario modal
        MyBase.ShowDialog()
        ' Retornar objeto creado o actualizado según la acción solicitada
        Return o
    End Function

    ''' <summary>
    ''' Runs on every brand change, including the one raised when the DataSource is bound and when
    ''' the Edit branch sets the brand. Each run builds a new model list and autocomplete collection
    ''' for the selected brand. SelectedItem.Value is read late-bound and parsed with Long.Parse, so
    ''' a non-numeric value throws.
    ''' </summary>
    Private Sub CmbBrand_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbBrand.SelectedIndexChanged
        Try
            ' A brand value of 0, or no brand selected, leaves the previous model list in place.
            If CmbBrand.SelectedItem IsNot Nothing AndAlso Long.Parse(CmbBrand.SelectedItem.Value) <> 0 Then
                'Cargar Modelos
                VehicleModels = Me.TmtnVehicleModelsDao.GetDropDownList(Convert.ToInt64(CmbBrand.SelectedItem.Value))
                ' A fresh collection is built each time, so suggestions from the previous brand's
                ' models do not remain.
                LVehicleModels = New AutoCompleteStringCollection()
                For Each drop As DropDownListItem In VehicleModels
                    LVehicleModels.Add(drop.Display)
                Next

                CmbModel.DataSource = VehicleModels
                CmbModel.ValueMember = "Value"
                CmbModel.DisplayMember = "Display"
                ' Clearing the selection keeps a model from the previous brand from staying
                ' selected after the brand changes.
                CmbModel.SelectedIndex = -1
                CmbModel.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                CmbModel.AutoCompleteSource = AutoCompleteSource.CustomSource
                CmbModel.AutoCompleteCustomSource = LVehicleModels
                CmbModel.DataSource = VehicleModels

                ' In Edit mode the stored model id is reapplied after every reload, so the
                ' record's own model is shown again once its brand's list is loaded.
                If action = Util.Action.Edit Then
                    If o.VHC_VEHICLE_MODEL_ID IsNot Nothing Then
                        CmbModel.SelectedValue = o.VHC_VEHICLE_MODEL_ID
                    End If
                End If

            End If
        Catch ex As Exception
            ' The exception leaves the event handler. When the change came from a binding or
            ' SelectedValue assignment in RunWorkerCompleted, that method's Catch shows it.
            Throw ex
        End Try
    End Sub
End Class
