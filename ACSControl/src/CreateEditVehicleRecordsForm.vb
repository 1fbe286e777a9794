' Windows Forms dialog that creates or edits one vehicle record (person, vehicle plate, record
' type, customer, carrier, city and notes) and can print a label for it. The constructors fix the
' action and key and build one AcsContext that all the DAOs share. Load fetches or creates the
' record and starts a background worker that fills the lookup lists; when the worker completes,
' the combos are bound and, when editing, the record is copied into the controls. Enter on the
' person box fills the record's person, and Enter on the vehicle box or Save resolves the plate
' through a display-to-value table. Save validates, persists after confirmation and can then print
' a label, which is written as a raw printer command file in a Temp folder and sent to a printer
' by name.
Imports System.IO
Imports System.ComponentModel
Imports AcsJobDao
Imports System.Drawing.Printing

Public Class CreateEditVehicleRecordsForm
#Region "Definiciones..."
    ''' <summary>
    ''' One context instance is created per form and passed to all seven DAOs, so the record saved
    ''' with Context.SaveChanges in BtnSave_Click goes through the same context the DAOs were given.
    ''' </summary>
    Private Context As AcsContext
    ''' <summary>
    ''' Create or Edit. It chooses the window title, whether Load fetches by Key, whether the
    ''' controls are filled from the record, and whether Save calls Create or Update.
    ''' </summary>
    Private action As Util.Action
    ''' <summary>
    ''' Set by ValidateVehicle: Edit when the typed plate is in HVehicles, Create when it is not.
    ''' BtnNewVehicle_Click opens the vehicle form in this mode.
    ''' </summary>
    Private actionVehicle As Util.Action
    ''' <summary>
    ''' Primary key of the record to edit. It is 0 when not passed and is only read by Load in Edit
    ''' mode.
    ''' </summary>
    Private Key As Long
    ''' <summary>
    ''' Set True at the end of each worker's completion handler.
    ''' </summary>
    Private FlatLoad As Boolean
    ''' <summary>
    ''' True from Load on. It is cleared after a new vehicle is created, so the vehicle worker's
    ''' completion does not overwrite the new plate with the vehicle code stored in the record being
    ''' edited.
    ''' </summary>
    Private FlatVehicle As Boolean
    Private TmtnVehicleRecordsDao As TmtnVehicleRecordsDao
    ''' <summary>
    ''' The record being built. Load replaces it, FindPerson, ValidateVehicle and BtnSave_Click fill
    ''' it piece by piece, and it is reread by key before printing.
    ''' </summary>
    Private o As New TREC_VEHICLE_RECORDS
    Private TmtnPersonsDao As TmtnPersonsDao
    Private TmtnVehicleDao As TmtnVehicleDao
    ''' <summary>
    ''' Vehicle lookups: Vehicles is the raw list, LVehicles feeds TxtVehicle's suggestions, and
    ''' HVehicles maps each Display text to its Value so a typed plate can be turned into an id.
    ''' </summary>
    Private Vehicles As List(Of DropDownListItem)
    Private LVehicles As AutoCompleteStringCollection
    Private HVehicles As Hashtable
    Private TmtnVehicleRecordTypeDao As TmtnVehicleRecordTypeDao
    ''' <summary>
    ''' Each remaining list and collection pair holds the DAO items bound to one combo and the
    ''' Display strings offered as that combo's autocomplete source.
    ''' </summary>
    Private VehicleRecordType As List(Of DropDownListItem)
    Private LVehicleRecordType As AutoCompleteStringCollection
    Private TmtnCitiesDao As TmtnCitiesDao
    Private Cities As List(Of DropDownListItem)
    Private LCitites As AutoCompleteStringCollection
    Private TmtnCustomersDao As TmtnCustomersDao
    Private Customer As List(Of DropDownListItem)
    Private LCustomer As AutoCompleteStringCollection
    Private TmtnCarriersDao As TmtnCarriersDao
    Private Carriers As List(Of DropDownListItem)
    Private LCarriers As AutoCompleteStringCollection

#End Region
#Region "Constructors..."
    ''' <summary>
    ''' The parameterless constructor always opens in Create mode. Action is assigned before
    ''' SetResources because the title chosen there depends on it.
    ''' </summary>
    Public Sub New()
        Try
            ' This call is required for Windows Forms applications
            InitializeComponent()
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            ' Es una creacion
            Me.action = Util.Action.Create

            ' Creo el Context
            Context = New AcsContext

            ' Creo los DAOs
            Me.TmtnVehicleRecordsDao = New TmtnVehicleRecordsDao(Context)
            Me.TmtnPersonsDao = New TmtnPersonsDao(Context)
            Me.TmtnVehicleDao = New TmtnVehicleDao(Context)
            Me.TmtnVehicleRecordTypeDao = New TmtnVehicleRecordTypeDao(Context)
            Me.TmtnCitiesDao = New TmtnCitiesDao(Context)
            Me.TmtnCustomersDao = New TmtnCustomersDao(Context)
            Me.TmtnCarriersDao = New TmtnCarriersDao(Context)

            ' Add any initialization after the InitializeComponent() call.
            SetResources()
        Catch ex As Exception
            ' Any failure during construction is reported and swallowed, so the form can still be
            ' shown with some DAOs left Nothing.
            TorreVo.BRIVIVIAUtilidades.ShowError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Used by callers that pick the mode. Key must be the record's id when action is Edit, since
    ''' Load fetches the record with GetByKey. Action and Key are stored before SetResources so the
    ''' title matches the mode.
    ''' </summary>
    Public Sub New(ByRef ctx As SecurityContext, action As Util.Action, Optional Key As Long = 0)
        Try
            ' This call is required for Windows Forms applications
            InitializeComponent()
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized

            Me.action = action
            Me.Key = Key

            ' Creo el Context
            Context = New AcsContext

            ' Creo los DAOs
            Me.TmtnVehicleRecordsDao = New TmtnVehicleRecordsDao(Context)
            Me.TmtnPersonsDao = New TmtnPersonsDao(Context)
            Me.TmtnVehicleDao = New TmtnVehicleDao(Context)
            Me.TmtnVehicleRecordTypeDao = New TmtnVehicleRecordTypeDao(Context)
            Me.TmtnCitiesDao = New TmtnCitiesDao(Context)
            Me.TmtnCustomersDao = New TmtnCustomersDao(Context)
            Me.TmtnCarriersDao = New TmtnCarriersDao(Context)


            ' Add any initialization after the InitializeComponent() call.
            SetResources()
        Catch ex As Exception
            TorreVo.BRIVIVIAUtilidades.ShowError(ex)
        End Try

    End Sub
#End Region
#Region "Form Functions..."
    ''' <summary>
    ''' Prepares the record before the worker starts, so the completion handler can read o when it
    ''' copies values into controls. Horizontal is the default label layout.
    ''' </summary>
    Private Sub CreateEditVehicleRecordsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The logger's output directory is taken from the application settings each time the
            ' form loads.
            Logger.Directory = My.Settings.pathlog
            RbtnHorizontal.Checked = True
            If Me.action = Util.Action.Create Then
                o = New TREC_VEHICLE_RECORDS()
            Else
                ' In Edit mode o is the stored entity. Its navigation properties are read later to
                ' fill the controls and to print.
                o = Me.TmtnVehicleRecordsDao.GetByKey(Me.Key)

            End If
            TxtPersonUid.Focus()
            ' Lookup loading runs off the UI thread, and the combos stay empty until
            ' BackgroundWorker1_RunWorkerCompleted binds them.
            StartWorker1()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This is in Finally so the vehicle code is still filled on completion when loading
            ' the record failed.
            FlatVehicle = True
        End Try
    End Sub

    ' Manejo de Background Workers

    ' 1. star worker
    Private WithEvents BackgroundWorker1 As New BackgroundWorker
    ''' <summary>
    ''' A call made while the worker is running is dropped, not queued.
    ''' </summary>
    Public Sub StartWorker1()
        If BackgroundWorker1.IsBusy Then
            Exit Sub
        Else
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ' 2. Do work
    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs on a thread-pool thread and touches no controls. It only assigns the lists and
        ' collections that the completion handler binds on the UI thread.
        Try

            ' The five DAO queries run one after another on the worker thread. The first one that
            ' throws skips the rest.
            VehicleRecordType = Me.TmtnVehicleRecordTypeDao.GetDropDownList()
            Customer = Me.TmtnCustomersDao.GetDropDownList()
            Carriers = Me.TmtnCarriersDao.GetDropDownList()
            Cities = Me.TmtnCitiesDao.GetDropDownList()
            Vehicles = Me.TmtnVehicleDao.GetDropDownList()

            LVehicleRecordType = New AutoCompleteStringCollection()
            For Each dropDownListItem As DropDownListItem In VehicleRecordType
                LVehicleRecordType.Add(dropDownListItem.Display)
            Next

            LCustomer = New AutoCompleteStringCollection()
            For Each dropDownListItem As DropDownListItem In Customer
                LCustomer.Add(dropDownListItem.Display)
            Next

            LCarriers = New AutoCompleteStringCollection()
            For Each dropDownListItem As DropDownListItem In Carriers
                LCarriers.Add(dropDownListItem.Display)
            Next

            LCitites = New AutoCompleteStringCollection()
            For Each dropDownListItem As DropDownListItem In Cities
                LCitites.Add(dropDownListItem.Display)
            Next

            LVehicles = New AutoCompleteStringCollection()
            HVehicles = New Hashtable()
            For Each dropDownListItem As DropDownListItem In Vehicles
                LVehicles.Add(dropDownListItem.Display)
                ' Hashtable.Add throws on a repeated key, so two vehicles with the same Display
                ' text stop the loop. The catch reports it, and the vehicle table stays partly
                ' filled.
                HVehicles.Add(dropDownListItem.Display, dropDownListItem.Value)
            Next

        Catch ex As Exception
            ' An error here is only reported. The completion handler still runs and binds whatever
            ' was assigned, possibly Nothing.
            Debug.WriteLine(ex.Message)
            MessageBox.Show(Util.GetInnerExceptionMessage(ex))
        End Try
    End Sub

    ' 3. End async
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' The outer Try only guarantees that FlatLoad is set. The inner Try swallows errors after
        ' writing them to debug output, so a failure midway leaves later controls unbound or
        ' unfilled.
        Try
            Try
                'Informacion general
                Me.CmbVehicleRecordType.DataSource = VehicleRecordType
                CmbVehicleRecordType.ValueMember = "Value"
                CmbVehicleRecordType.DisplayMember = "Display"
                ' Binding a list selects its first item. Resetting the index to -1 leaves each
                ' combo empty until the user or the Edit branch picks a value.
                CmbVehicleRecordType.SelectedIndex = -1
                Me.CmbVehicleRecordType.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                Me.CmbVehicleRecordType.AutoCompleteSource = AutoCompleteSource.CustomSource
                Me.CmbVehicleRecordType.AutoCompleteCustomSource = Me.LVehicleRecordType

                Me.CmbVehicleRecordType.DataSource = VehicleRecordType

                ' These combos set ValueMember and DisplayMember before DataSource, so
                ' SelectedValue returns the item's Value.
                Me.CmbCustomer.ValueMember = "Value"
                Me.CmbCustomer.DisplayMember = "Display"
                Me.CmbCustomer.DataSource = Customer
                CmbCustomer.SelectedIndex = -1
                Me.CmbCustomer.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                Me.CmbCustomer.AutoCompleteSource = AutoCompleteSource.CustomSource
                Me.CmbCustomer.AutoCompleteCustomSource = Me.LCustomer

                Me.CmbCarrier.ValueMember = "Value"
                Me.CmbCarrier.DisplayMember = "Display"
                Me.CmbCarrier.DataSource = Carriers
                CmbCarrier.SelectedIndex = -1
                Me.CmbCarrier.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                Me.CmbCarrier.AutoCompleteSource = AutoCompleteSource.CustomSource
                Me.CmbCarrier.AutoCompleteCustomSource = Me.LCarriers

                Me.CmbCities.ValueMember = "Value"
                Me.CmbCities.DisplayMember = "Display"
                Me.CmbCities.DataSource = Cities
                CmbCities.SelectedIndex = -1
                Me.CmbCities.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                Me.CmbCities.AutoCompleteSource = AutoCompleteSource.CustomSource
                Me.CmbCities.AutoCompleteCustomSource = Me.LCitites

                Me.TxtVehicle.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                Me.TxtVehicle.AutoCompleteSource = AutoCompleteSource.CustomSource
                Me.TxtVehicle.AutoCompleteCustomSource = Me.LVehicles

                ' Edit mode copies the loaded record into the controls. Selecting by SelectedValue
                ' only works if that id is in the bound list; otherwise the combo stays empty. A
                ' Nothing navigation property throws and is caught below, which skips the
                ' remaining fields.
                If action = Util.Action.Edit Then
                    ' Usuario recepcion
                    TxtPersonUid.Text = o.TMTN_PERSONS.PER_UID
                    LblPersonName.Text = o.TMTN_PERSONS.PER_NAME
                    CmbCarrier.SelectedValue = o.TMTN_CARRIERS.CRR_ID
                    CmbCities.SelectedValue = o.TMTN_CITIES.CIT_ID
                    CmbCustomer.SelectedValue = o.TMTN_CUSTOMERS.CST_ID
                    CmbVehicleRecordType.SelectedValue = o.TREC_VEHICLE_RECORD_TYPES.VRT_ID
                    TxtNotes.Text = o.VRC_NOTES
                    ' Skipped once a new vehicle was created in this session, so the plate the
                    ' user just registered is kept.
                    If FlatVehicle Then
                        If Not (o.TMTN_VEHICLES Is Nothing) Then
                            TxtVehicle.Text = o.TMTN_VEHICLES.VHC_CODE
                        End If
                    End If

                End If
                TxtPersonUid.Focus()

            Catch ex As Exception
                Debug.WriteLine(ex.Message)
            End Try
        Finally
            FlatLoad = True
        End Try
    End Sub
    ' Manejo de Background Workers

    ' 1. star worker
    Private WithEvents BackgroundWorker1_Vehicle As New BackgroundWorker
    ''' <summary>
    ''' Reloads only the vehicle lookups after the vehicle form closes with OK, so a newly created
    ''' or renamed plate can be found by ValidateVehicle.
    ''' </summary>
    Public Sub StartWorker1_Vehicle()
        If BackgroundWorker1_Vehicle.IsBusy Then
            Exit Sub
        Else
            BackgroundWorker1_Vehicle.RunWorkerAsync()
        End If
    End Sub

    ' 2. Do work
    Private Sub BackgroundWorker1_DoWork_Vehicle(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1_Vehicle.DoWork
        Try
            ' Same loading as the vehicle part of BackgroundWorker1_DoWork, including the
            ' Hashtable duplicate-key behaviour. The fresh collections replace the old ones.
            Vehicles = Me.TmtnVehicleDao.GetDropDownList()
            LVehicles = New AutoCompleteStringCollection()
            HVehicles = New Hashtable()
            For Each dropDownListItem As DropDownListItem In Vehicles
                LVehicles.Add(dropDownListItem.Display)
                HVehicles.Add(dropDownListItem.Display, dropDownListItem.Value)
            Next
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            MessageBox.Show(Util.GetInnerExceptionMessage(ex))
        End Try
    End Sub

    ' 3. End async
    Private Sub BackgroundWorker1_RunWorkerCompleted_Vehicle(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1_Vehicle.RunWorkerCompleted
        ' Points TxtVehicle's suggestions at the newly built collection.
        Try
            'Informacion general
            Me.TxtVehicle.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            Me.TxtVehicle.AutoCompleteSource = AutoCompleteSource.CustomSource
            Me.TxtVehicle.AutoCompleteCustomSource = Me.LVehicles
            If action = Util.Action.Edit Then
                ' After a vehicle was created FlatVehicle is False, so the edited record's old
                ' vehicle code does not replace the new plate.
                If FlatVehicle Then
                    If Not (o.TMTN_VEHICLES Is Nothing) Then
                        TxtVehicle.Text = o.TMTN_VEHICLES.VHC_CODE
                    End If
                End If
            End If
            TxtPersonUid.Focus()
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        Finally
            FlatLoad = True
        End Try
    End Sub
#End Region
#Region "Aux Functions..."
    ''' <summary>
    ''' Captions come from the resource file through Util.GetResxMessage. The window title and
    ''' LblTitle pick the create or the update text according to action.
    ''' </summary>
    Private Sub SetResources()
        If action = Util.Action.Create Then
            Me.Text = Util.GetResxMessage("TrecVehicleRecordsNameCreateFrm")
            Me.LblTitle.Text = Util.GetResxMessage("TrecVehicleRecordsNameCreateFrm")
        Else
            Me.Text = Util.GetResxMessage("TrecVehicleRecordsNameUpdateFrm")
            Me.LblTitle.Text = Util.GetResxMessage("TrecVehicleRecordsNameUpdateFrm")
        End If
        ' GrpInformacion.Text is assigned again further down, and only that later value remains.
        Me.GrpInformacion.Text = Util.GetResxMessage("AppSearchBtn")
        Me.LblPerson.Text = Util.GetResxMessage("AppIdentificationLbl")
        Me.LblVehicleType.Text = Util.GetResxMessage("AppVehicleRecordTypesLbl")
        Me.LblCustomer.Text = Util.GetResxMessage("AppCustomerLbl")
        Me.LblCarrier.Text = Util.GetResxMessage("AppCarrierLbl")
        Me.LblVehicle.Text = Util.GetResxMessage("AppVehicleLbl")
        Me.LblCities.Text = Util.GetResxMessage("AppCititesLbl")
        ' Empty until FindPerson finds a disabled person.
        Me.LblMsgEnabledx.Text = ""

        Me.BtnSave.Text = Util.GetResxMessage("AppSaveBtn")
        Me.BtnClose.Text = Util.GetResxMessage("AppCloseBtn")

        Me.GrpInformacion.Text = Util.GetResxMessage("AppInformationGrp")
        Me.GrpEmployee.Text = Util.GetResxMessage("AppMovementLbl")
        ' The shaded fields are the ones ValidateFields or ValidateVehicle require. TxtVehicle's
        ' colour is later changed to show whether the plate was found.
        Me.TxtPersonUid.BackColor = Color.PaleGoldenrod
        Me.CmbCarrier.BackColor = Color.PaleGoldenrod
        Me.CmbCities.BackColor = Color.PaleGoldenrod
        Me.CmbCustomer.BackColor = Color.PaleGoldenrod
        Me.CmbVehicleRecordType.BackColor = Color.PaleGoldenrod
        Me.TxtVehicle.BackColor = Color.PaleGoldenrod
    End Sub

    ''' <summary>
    ''' Checks the required inputs in a fixed order and stops at the first missing one, showing its
    ''' message. It returns True only when all of them pass. It reads o.TMTN_PERSONS, so FindPerson
    ''' must have found a person first.
    ''' </summary>
    Private Function ValidateFields()
        Try

            ' 1. Validar persona
            If o.TMTN_PERSONS Is Nothing Then
                MessageBox.Show(Util.GetResxMessage("TmtnVisitsValidatePerson"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return (False)
            End If
            ' 2. Validar vehiculo no vacio
            If TxtVehicle.Text = String.Empty Then
                MessageBox.Show(Util.GetResxMessage("TmtnVehicleRecordTypeValidateVehicle"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return (False)
            End If

            ' SelectedValue is Nothing while no item is selected, such as after the index was
            ' reset to -1.
            If CmbVehicleRecordType.SelectedValue = Nothing Then
                MessageBox.Show(Util.GetResxMessage("TmtnVehicleRecordTypeValidateTypeRecord"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return (False)
            End If

            ' In Visual Basic a string compared with Nothing is equal when it is empty, so only an
            ' empty box fails. Typed text that matches no item passes this check.
            If CmbCustomer.Text = Nothing Then
                MessageBox.Show(Util.GetResxMessage("TmtnVehicleRecordTypeValidateCustomer"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return (False)
            End If

            If CmbCarrier.Text = Nothing Then
                MessageBox.Show(Util.GetResxMessage("TmtnVehicleRecordTypeValidateCarrier"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return (False)
            End If

            If CmbCities.Text = Nothing Then
                MessageBox.Show(Util.GetResxMessage("TmtnVehicleRecordTypeValidateCities"), Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return (False)
            End If

            Return (True)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Looks the typed plate up in HVehicles by exact key. On a hit it writes the id into
    ''' o.VRC_VEHICLE_ID, colours the box green and turns BtnVehicle into an edit button. On a miss
    ''' it colours the box red and turns the button into a create button. actionVehicle records
    ''' which form mode the button will open.
    ''' </summary>
    Private Function ValidateVehicle()
        Try
            ' If the lookup worker has not finished or failed before building the table, HVehicles
            ' is Nothing; the resulting exception is caught and shown.
            If HVehicles.Contains(TxtVehicle.Text) Then
                o.VRC_VEHICLE_ID = HVehicles.Item(TxtVehicle.Text)
                TxtVehicle.BackColor = Color.LightGreen
                BtnVehicle.Visible = True
                BtnVehicle.Text = Util.GetResxMessage("AppEdit")
                BtnVehicle.Image = My.Resources.BtnEdit
                BtnVehicle.ImageAlign = ContentAlignment.TopLeft
                actionVehicle = Util.Action.Edit
                Return True
            Else
                MessageBox.Show("No se encontro la Placa de Vehiculo, Si es un Vehiculo nuevo por favor registralo", Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                TxtVehicle.BackColor = Color.IndianRed
                BtnVehicle.Visible = True
                BtnVehicle.Text = Util.GetResxMessage("AppCreateBtn")
                BtnVehicle.Image = My.Resources.BtnNew
                BtnVehicle.ImageAlign = ContentAlignment.TopLeft
                actionVehicle = Util.Action.Create
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End Try
    End Function
#End Region

#Region "Botones de accion..."
    ''' <summary>
    ''' Save runs in this order: validate the inputs, copy the combo values and the date into o,
    ''' resolve the plate, then confirm and persist. The date is taken at save time, so an edited
    ''' record also gets a new VRC_DATE.
    ''' </summary>
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Try
            ' Validar campos obligatorios
            Dim fieldsOk = ValidateFields()
            If fieldsOk Then
                ' Construccion del objeto
                o.VRC_BRANCH_ID = References.ctx.Branch.BRC_ID
                ' Information
                o.VRC_RECORD_TYPE_ID = CmbVehicleRecordType.SelectedValue
                o.VRC_CITY_ID = CmbCities.SelectedValue
                o.VRC_CARRIER_ID = CmbCarrier.SelectedValue
                o.VRC_CUSTOMER_ID = CmbCustomer.SelectedValue
                o.VRC_NOTES = TxtNotes.Text
                o.VRC_DATE = DateTime.Now()

                ' Validar placas
                Dim vehicleOk = ValidateVehicle()
                ' If the plate is unknown nothing is saved. The user can register it with
                ' BtnVehicle and then press Save again.
                If vehicleOk Then

                    'Creacion
                    If action = Util.Action.Create Then
                        ' Confirmar creacion
                        If MessageBox.Show(Util.GetResxMessage("TmtnVehiclesRecordTypeCreateConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            ' Se crea el registro
                            Me.TmtnVehicleRecordsDao.Create(o, References.ctx.UserName)
                            ' Commit 
                            Context.SaveChanges()
                            ' Creacion del registro
                            MessageBox.Show(Util.GetResxMessage("TmtnVehiclesRecordTypeCreateMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            ' Closing
                            DialogResult = DialogResult.OK
                            ' DialogResult OK is what the print check below reads after the form
                            ' closes.
                            Me.Close()
                        End If
                    Else
                        ' Edit mode asks for confirmation with the update messages. Answering No
                        ' leaves DialogResult unset, so no label is printed.
                        If MessageBox.Show(Util.GetResxMessage("TmtnVehiclesRecordTypeUpdateConfirm"), Util.GetResxMessage("AppMessageConfirm"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.Yes Then
                            ' Se actualiza el registro
                            Me.TmtnVehicleRecordsDao.Update(o, References.ctx.UserName)
                            ' Actualizacion del registro
                            MessageBox.Show(Util.GetResxMessage("TmtnVehiclesRecordTypeUpdateMessage"), Util.GetResxMessage("AppMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                            ' Close
                            DialogResult = DialogResult.OK
                            Me.Close()
                        End If
                    End If

                    ' After a confirmed save the record is read again by key, so the label is built
                    ' from what was stored, including its related entities.
                    If ChkPrint.Checked AndAlso DialogResult = DialogResult.OK Then
                        o = Me.TmtnVehicleRecordsDao.GetByKey(o.VRC_ID)
                        ' Printing runs after Close, using the layout radio button chosen before
                        ' the form closed.
                        ImprimirEtiquetaFT01(o)
                    End If

                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches on the layout radio buttons. Horizontal is the default set in Load.
    ''' </summary>
    Sub ImprimirEtiquetaFT01(ByRef VehicleRecord As TREC_VEHICLE_RECORDS)
        Try
            If RbtnVertical.Checked Then
                ImprimirEtiquetaFT01_Vertical(VehicleRecord)
            Else
                ImprimirEtiquetaFT01_Horizontal(VehicleRecord)
            End If

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            ' Mostrar el mensaje 
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same lookup as pressing Enter in TxtPersonUid.
    ''' </summary>
    Private Sub BtnEmployee_Click(sender As Object, e As EventArgs) Handles BtnEmployee.Click
        FindPerson()
    End Sub

    ''' <summary>
    ''' Looks the person up by the typed id and stores the result in o.TMTN_PERSONS, which
    ''' ValidateFields and the labels rely on. A blank id changes nothing. A failed lookup sets the
    ''' person to Nothing without clearing the name label, so Save then rejects the record.
    ''' </summary>
    Private Function FindPerson()
        Try
            If Not TxtPersonUid.Text.Trim = String.Empty Then
                o.TMTN_PERSONS = Me.TmtnPersonsDao.GetByUid(TxtPersonUid.Text, Nothing)
                If Not o.TMTN_PERSONS Is Nothing Then
                    LblPersonName.Text = o.TMTN_PERSONS.PER_NAME
                    ' A PER_ENABLED value of N locks every input and the save button and shows the
                    ' blocked message. Any other value unlocks them, so looking up a different
                    ' person undoes the lock.
                    If o.TMTN_PERSONS.PER_ENABLED = "N" Then
                        BtnSave.Enabled = False
                        CmbCarrier.Enabled = False
                        CmbCities.Enabled = False
                        CmbCustomer.Enabled = False
                        CmbVehicleRecordType.Enabled = False
                        TxtVehicle.Enabled = False
                        BtnVehicle.Enabled = False
                        ChkPrint.Enabled = False
                        ChkPrint.Enabled = False
                        TxtNotes.Enabled = False
                        LblMsgEnabledx.Text = "Visitante Bloqueado"
                    Else
                        BtnSave.Enabled = True
                        CmbCarrier.Enabled = True
                        CmbCities.Enabled = True
                        CmbCustomer.Enabled = True
                        CmbVehicleRecordType.Enabled = True
                        TxtVehicle.Enabled = True
                        BtnVehicle.Enabled = True
                        ChkPrint.Enabled = True
                        ChkPrint.Enabled = True
                        TxtNotes.Enabled = True
                        LblMsgEnabledx.Text = ""
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Enter in the id box triggers the person lookup.
    ''' </summary>
    Private Sub TxtPerson_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtPersonUid.KeyUp
        If e.KeyCode = Keys.Enter Then
            FindPerson()
        End If
    End Sub

    ''' <summary>
    ''' Opens the vehicle form as a dialog in the mode ValidateVehicle chose, with the typed plate
    ''' as input. On OK the returned vehicle's name is put in the box and the vehicle lookups are
    ''' reloaded in the background. The plate is checked again on Enter or Save.
    ''' </summary>
    Private Sub BtnNewVehicle_Click(sender As Object, e As EventArgs) Handles BtnVehicle.Click
        Try
            Dim ShowAsDialog As String = "Y"
            If actionVehicle = Util.Action.Create Then
                Dim f As New CreateEditVehiclesForm(References.ctx, Util.Action.Create, TxtVehicle.Text, ShowAsDialog)
                Dim Vehicle = f.ShowDialog()
                If Not Vehicle Is Nothing AndAlso f.DialogResult = DialogResult.OK Then
                    TxtVehicle.BackColor = Color.PaleGoldenrod
                    TxtVehicle.Text = Vehicle.VHC_NAME
                    ' Keeps the completion handler from restoring the edited record's old vehicle
                    ' code over the new one.
                    FlatVehicle = False
                    StartWorker1_Vehicle()
                End If
            Else
                Dim f As New CreateEditVehiclesForm(References.ctx, Util.Action.Edit, TxtVehicle.Text, ShowAsDialog)
                Dim Vehicle = f.ShowDialog()
                If Not Vehicle Is Nothing AndAlso f.DialogResult = DialogResult.OK Then
                    TxtVehicle.Text = Vehicle.VHC_NAME
                    StartWorker1_Vehicle()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region
#Region "Etiquetas..."
    ''' <summary>
    ''' Writes a vertical label as a text command file and sends it raw to the printer by name. The
    ''' file name adds the DateTime.Now ticks so repeated prints do not overwrite one another. Files
    ''' are left in the Temp folder.
    ''' </summary>
    Public Shared Sub ImprimirEtiquetaFT01_Vertical(ByRef o As TREC_VEHICLE_RECORDS)
        Try

            'Se verifica y/o crea la carpeta Temp
            If Not Directory.Exists(Directory.GetCurrentDirectory & "\Temp\") Then
                ' The folder is relative to the current working directory, not necessarily the
                ' executable's folder.
                Directory.CreateDirectory(Directory.GetCurrentDirectory & "\Temp\")
            End If

            'Nombre del archivo a crear
            Dim rutaArchivoImprimir As String = Directory.GetCurrentDirectory & "\Temp\" & "LabelVS1" & Now.Ticks & ".prn"

            'Se crea el archivo para imprimir y se escribe en el
            Using fs As New FileStream(rutaArchivoImprimir, FileMode.Create)
                ' The file is sent only after both Using blocks end, so the writer has been
                ' flushed and the file closed before the printer helper reads it.
                Using tw As TextWriter = New StreamWriter(fs)

                    ' The first line starts with the character of code point 2. The remaining
                    ' lines are printer commands and field values written verbatim.
                    tw.WriteLine(Char.ConvertFromUtf32(2) & "L")
                    tw.WriteLine("D11")
                    tw.WriteLine("PG")
                    tw.WriteLine("A2")
                    tw.WriteLine("4911A0601230312Empresa Modelo Ltda")
                    tw.WriteLine("4e6303201150283V" & o.VRC_ID)
                    tw.WriteLine("4911A1201570303" & o.VRC_ID)
                    tw.WriteLine("1X1100000140248L001366")
                    ' Each data line reads a navigation property of the record. If any of them is
                    ' Nothing, the exception jumps to the catch, the Using blocks close the partly
                    ' written file, and nothing is sent.
                    tw.WriteLine("4911A1000130157" & o.TMTN_PERSONS.PER_NAME)
                    ' Date line: the month name in the current culture upper-cased, then the
                    ' two-digit day, the literal de and the four-digit year. The fifth day prints
                    ' as 05.
                    tw.WriteLine("4911A1000120118" & o.VRC_DATE.ToString("MMMM").ToUpper & o.VRC_DATE.ToString(" dd 'de' yyyy"))
                    tw.WriteLine("4911A1200130227Cliente:")
                    tw.WriteLine("4911A1200130140Conductor:")
                    tw.WriteLine("4911A1000130244" & o.TMTN_CUSTOMERS.CST_NAME)
                    tw.WriteLine("4911A0800130170" & o.TMTN_PERSONS.PER_UID)
                    tw.WriteLine("1X1100000130204L001364")
                    tw.WriteLine("1X1100000140118L001363")
                    tw.WriteLine("4911A1000130204" & o.TMTN_VEHICLES.VHC_CODE)
                    tw.WriteLine("4911A1000800204" & o.TREC_VEHICLE_RECORD_TYPES.VRT_NAME)
                    tw.WriteLine("4911A0800130185" & o.TMTN_CARRIERS.CRR_NAME)
                    tw.WriteLine("4911A1203320117FT-01")
                    tw.WriteLine("Q0001")
                    tw.WriteLine("E")

                End Using
            End Using

            'Se imprime el ticket
            'Se imprime el ticket
            RawPrinterHelper.SendFileToPrinter("Argox OS-2130D PPLA", rutaArchivoImprimir)


        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            ' Mostrar el mensaje 
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same fields in the same order as ImprimirEtiquetaFT01_Vertical. Only the numeric prefixes of
    ''' the placed lines differ, and it writes the same kind of ticks-named file.
    ''' </summary>
    Public Shared Sub ImprimirEtiquetaFT01_Vertical_mod(ByRef o As TREC_VEHICLE_RECORDS)
        Try

            'Se verifica y/o crea la carpeta Temp
            If Not Directory.Exists(Directory.GetCurrentDirectory & "\Temp\") Then
                Directory.CreateDirectory(Directory.GetCurrentDirectory & "\Temp\")
            End If

            'Nombre del archivo a crear
            Dim rutaArchivoImprimir As String = Directory.GetCurrentDirectory & "\Temp\" & "LabelVS1" & Now.Ticks & ".prn"

            'Se crea el archivo para imprimir y se escribe en el
            Using fs As New FileStream(rutaArchivoImprimir, FileMode.Create)
                Using tw As TextWriter = New StreamWriter(fs)

                    tw.WriteLine(Char.ConvertFromUtf32(2) & "L")
                    tw.WriteLine("D11")
                    tw.WriteLine("PG")
                    tw.WriteLine("A2")
                    tw.WriteLine("4911A0601230227Empresa Modelo Ltda")
                    tw.WriteLine("4e6303201150198V" & o.VRC_ID)
                    tw.WriteLine("4911A1201570218" & o.VRC_ID)
                    tw.WriteLine("1X1100000140163L001366")
                    tw.WriteLine("4911A1000130072" & o.TMTN_PERSONS.PER_NAME)
                    tw.WriteLine("4911A1000120033" & o.VRC_DATE.ToString("MMMM").ToUpper & o.VRC_DATE.ToString(" dd 'de' yyyy"))
                    tw.WriteLine("4911A1200130142Cliente:")
                    tw.WriteLine("4911A1200130055Conductor:")
                    tw.WriteLine("4911A1000130159" & o.TMTN_CUSTOMERS.CST_NAME)
                    tw.WriteLine("4911A0800130085" & o.TMTN_PERSONS.PER_UID)
                    tw.WriteLine("1X1100000130119L001364")
                    tw.WriteLine("1X1100000140033L001363")
                    tw.WriteLine("4911A1000130119" & o.TMTN_VEHICLES.VHC_CODE)
                    tw.WriteLine("4911A1000800119" & o.TREC_VEHICLE_RECORD_TYPES.VRT_NAME)
                    tw.WriteLine("4911A0800130100" & o.TMTN_CARRIERS.CRR_NAME)
                    tw.WriteLine("4911A1203320032FT-01")
                    tw.WriteLine("Q0001")
                    tw.WriteLine("E")

                End Using
            End Using

            'Se imprime el ticket
            'Se imprime el ticket
            RawPrinterHelper.SendFileToPrinter("Argox OS-2130D PPLA", rutaArchivoImprimir)


        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            ' Mostrar el mensaje 
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Horizontal layout with the same file and send steps as the vertical one. It adds a
    ''' Particular caption, puts a colon after the record type name, and prints the underscore
    ''' strings as text lines.
    ''' </summary>
    Public Shared Sub ImprimirEtiquetaFT01_Horizontal(ByRef o As TREC_VEHICLE_RECORDS)
        Try

            'Se verifica y/o crea la carpeta Temp
            If Not Directory.Exists(Directory.GetCurrentDirectory & "\Temp\") Then
                Directory.CreateDirectory(Directory.GetCurrentDirectory & "\Temp\")
            End If

            'Nombre del archivo a crear
            Dim rutaArchivoImprimir As String = Directory.GetCurrentDirectory & "\Temp\" & "LabelVS1" & Now.Ticks & ".prn"

            'Se crea el archivo para imprimir y se escribe en el
            Using fs As New FileStream(rutaArchivoImprimir, FileMode.Create)
                Using tw As TextWriter = New StreamWriter(fs)

                    tw.WriteLine(Char.ConvertFromUtf32(2) & "L")
                    tw.WriteLine("D11")
                    tw.WriteLine("PG")
                    tw.WriteLine("A2")
                    tw.WriteLine("1911A1201770045Empresa Modelo Ltda")
                    tw.WriteLine("1e6303200150125255098" & o.VRC_ID)
                    tw.WriteLine("1911A1000010180" & o.VRC_ID)
                    tw.WriteLine("1911A1001620033___________________________________________________")
                    tw.WriteLine("1911A1001310033" & o.TMTN_PERSONS.PER_NAME)
                    ' Same month, day and year format as the vertical label.
                    tw.WriteLine("1911A1001640033" & o.VRC_DATE.ToString("MMMM").ToUpper & o.VRC_DATE.ToString(" dd 'de' yyyy"))
                    tw.WriteLine("1911A1000700033Cliente:")
                    tw.WriteLine("1911A1001450033Conductor:")
                    tw.WriteLine("1911A1000550033" & o.TMTN_CUSTOMERS.CST_NAME)
                    tw.WriteLine("1911A0801200033" & o.TMTN_PERSONS.PER_UID)
                    tw.WriteLine("1911A1000870033___________________________________________________")
                    tw.WriteLine("1911A1000530033___________________________________________________")
                    tw.WriteLine("1911A1000900033" & o.TMTN_VEHICLES.VHC_CODE)
                    tw.WriteLine("1911A1000900150" & o.TREC_VEHICLE_RECORD_TYPES.VRT_NAME & ":")
                    tw.WriteLine("1911A1001050033Particular:")
                    tw.WriteLine("1911A0801650330FT-01")
                    tw.WriteLine("Q0001")
                    tw.WriteLine("E")

                End Using
            End Using

            'Se imprime el ticket
            'Se imprime el ticket
            RawPrinterHelper.SendFileToPrinter("Argox OS-2130D PPLA", rutaArchivoImprimir)


        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            ' Mostrar el mensaje 
            MessageBox.Show(ex.Message, Util.GetResxMessage("AppError"), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Enter resolves the plate right away, so the user sees the green or red result and the
    ''' matching BtnVehicle mode before saving. The return value is not needed because
    ''' ValidateVehicle applies its effects itself.
    ''' </summary>
    Private Sub TxtVehicle_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtVehicle.KeyUp
        If e.KeyCode.Equals(Keys.Return) Then
            ' On Key Enter Press
            If ValidateVehicle() Then
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the two radio buttons opposite. Setting the other button raises its handler, which
    ''' sets this one to the value it already has, so no further event fires and the handlers stop
    ''' calling each other.
    ''' </summary>
    Private Sub RbtnHorizontal_CheckedChanged(sender As Object, e As EventArgs) Handles RbtnHorizontal.CheckedChanged
        If RbtnHorizontal.Checked Then
            RbtnVertical.Checked = False
        Else
            RbtnVertical.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Mirror of RbtnHorizontal_CheckedChanged with the roles of the two buttons swapped.
    ''' </summary>
    Private Sub RbtnVertical_CheckedChanged(sender As Object, e As EventArgs) Handles RbtnVertical.CheckedChanged
        If RbtnVertical.Checked Then
            RbtnHorizontal.Checked = False
        Else
            RbtnHorizontal.Checked = True
        End If
    End Sub
#End Region
End Class
