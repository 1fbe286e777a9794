' Builds and displays a record report for one identification number, with every caption and report
' label taken from Util.GetResxMessage. The constructor sets these texts and creates the
' data-access objects over one shared AcsContext. The load handler disables the date pickers and
' refreshes the empty viewer. Pressing Enter in the id or date fields, or clicking search, runs
' RefreshReport. It checks the id, passes label parameters, fetches records for an optional date
' range and adds the person's photo as a second data source before rendering.
Imports Microsoft.Reporting.WinForms
Imports TorreVo
Imports TorreVo.BRIVIVIAUtilidades
Imports AcsJobDao

Public Class QueryRecordsForm_Reports

    ''' <summary>
    ''' One context instance is handed to every DAO below, so they all work through the same
    ''' AcsContext.
    ''' </summary>
    Private Context As AcsContext

    Private TrecRecordsDao As TrecRecordsDao
    Private TmtnCitiesDao As TmtnCitiesDao
    Private TmtnBranchesDao As TmtnBranchesDao
    ''' <summary>
    ''' Starts as a blank instance and is replaced by the lookup result on each report refresh.
    ''' </summary>
    Private TmtnPerson As TMTN_PERSONS = New TMTN_PERSONS
    Private TmtnPersonsDao As TmtnPersonsDao

    ''' <summary>
    ''' Initialize Form
    ''' </summary>
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.WindowState = FormWindowState.Maximized
        ' Set Form Resources
        Me.SetResources()

        ' Must exist before the DAOs are built, since each constructor receives it.
        Context = New AcsContext

        Me.TrecRecordsDao = New TrecRecordsDao(Context)
        Me.TmtnCitiesDao = New TmtnCitiesDao(Context)
        Me.TmtnBranchesDao = New TmtnBranchesDao(Context)
        Me.TmtnPersonsDao = New TmtnPersonsDao(Context)

    End Sub

    ''' <summary>
    ''' Load Event Form 
    ''' </summary>
    Private Sub QueryRecordsForm_Reports_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            ' Set before anything else in the load path, so later Logger calls write to the
            ' configured directory.
            Logger.Directory = My.Settings.pathlog

            ' Load values form items
            Me.LoadValuesForm()

            ' Runs before any search; the report resource and data sources are only assigned
            ' inside RefreshReport.
            Me.ReportViewer1.RefreshReport()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Load values from form elements
    ''' </summary>
    Private Sub LoadValuesForm()
        ' Pickers start disabled; ChkDates_CheckedChanged enables them when the date filter box is
        ' checked.
        Me.DtpStartDate.Enabled = False
        Me.DtpEndDate.Enabled = False
    End Sub

    ''' <summary>
    ''' Set Form Resources base on Language Resource
    ''' </summary>
    Private Sub SetResources()
        ' The same key also supplies the TitleLbl report parameter, so caption, title and report
        ' heading share one text.
        Me.Text = Util.GetResxMessage("TmtRecordsNameFrm")
        Me.LblTitle.Text = Util.GetResxMessage("TmtRecordsNameFrm")
        Me.BtnSearch.Text = Util.GetResxMessage("AppSearchBtn")
        Me.GrpInformacion.Text = Util.GetResxMessage("AppSearchBtn")
        Me.GrpDate.Text = Util.GetResxMessage("AppDateLbl")
        Me.LblUid.Text = Util.GetResxMessage("AppIdentificationLbl")
        Me.LblStartDate.Text = Util.GetResxMessage("AppDateStartLbl")
        Me.LblEndDate.Text = Util.GetResxMessage("AppDateEndLbl")

    End Sub

    ''' <summary>
    ''' Validate Form Fields
    ''' </summary>
    Private Function Validate_Fields()
        ' Only an exactly empty id is rejected with a message; any other text, including spaces,
        ' passes. With no declared return type, the result comes back as an Object holding a
        ' Boolean.
        Try
            'Validate search uid
            If (Me.TxtUid.Text = String.Empty) Then
                MsgBox("Debe ingresar el numero de Identificación")
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' Refresh Report Records
    Private Sub RefreshReport(Initialize As Boolean)
        Try
            ' When validation fails nothing else runs, but the Finally block still resets the
            ' cursor.
            If Validate_Fields() Then
                ' Set Default Cursor
                Me.Cursor = Cursors.WaitCursor
                ReportViewer1.Visible = True
                ' Set Embedded Resource Report
                ReportViewer1.LocalReport.ReportEmbeddedResource = "ACSControl.Report1.rdlc"

                ' Set Report Parameters, labels
                Dim MyReportParams As List(Of ReportParameter) = New List(Of ReportParameter)

                ' Each parameter name must exist in the embedded report definition, or
                ' SetParameters throws and the Catch below handles it.
                MyReportParams.Add(New ReportParameter("TitleLbl", Util.GetResxMessage("TmtRecordsNameFrm")))
                MyReportParams.Add(New ReportParameter("DateProcessLbl", Util.GetResxMessage("AppDateProcessLbl")))
                MyReportParams.Add(New ReportParameter("HourProcessLbl", Util.GetResxMessage("AppHourProcessLbl")))
                MyReportParams.Add(New ReportParameter("IdentificationLbl", Util.GetResxMessage("AppIdentificationLbl")))
                MyReportParams.Add(New ReportParameter("NameLbl", Util.GetResxMessage("AppNameLbl")))
                MyReportParams.Add(New ReportParameter("CheckInLbl", Util.GetResxMessage("AppCheckInLbl")))
                MyReportParams.Add(New ReportParameter("CheckOutLbl", Util.GetResxMessage("AppCheckOutLbl")))
                MyReportParams.Add(New ReportParameter("VehicleLbl", Util.GetResxMessage("AppVehicleLbl")))
                MyReportParams.Add(New ReportParameter("VisitLbl", Util.GetResxMessage("AppVisitLbl")))
                MyReportParams.Add(New ReportParameter("BranchLbl", Util.GetResxMessage("LoginFrmBranchLbl")))
                MyReportParams.Add(New ReportParameter("CityLbl", Util.GetResxMessage("LoginFrmCititesLbl")))
                MyReportParams.Add(New ReportParameter("RolNameLbl", Util.GetResxMessage("AppRolesLbl")))
                MyReportParams.Add(New ReportParameter("GenderLbl", Util.GetResxMessage("AppGenderLbl")))
                MyReportParams.Add(New ReportParameter("AgeLbl", Util.GetResxMessage("AppAgeLbl")))
                MyReportParams.Add(New ReportParameter("PageNumberLbl", Util.GetResxMessage("DefaultRdclPageNumberLbl")))
                MyReportParams.Add(New ReportParameter("CopyrightLbl", Util.GetResxMessage("DefaultRdclCopyrightLbl")))

                ReportViewer1.LocalReport.SetParameters(MyReportParams.ToArray)

                ' Initialize Start and End date
                Dim ldtpStartDate As DateTime
                Dim ldtpEndDate As DateTime

                ' Validate Date Check an set values date picker
                If (Me.ChkDates.Checked) Then

                    ' Set Date Values From Picker
                    ldtpStartDate = New DateTime(Me.DtpStartDate.Value.Year, Me.DtpStartDate.Value.Month, Me.DtpStartDate.Value.Day)
                    ' The time of day is dropped and one day added, e.g. an end pick of 5 March
                    ' 14:30 becomes 6 March 00:00. That bound lies after every time on the chosen
                    ' end day.
                    ldtpEndDate = New DateTime(Me.DtpEndDate.Value.Year, Me.DtpEndDate.Value.Month, Me.DtpEndDate.Value.Day).AddDays(1)
                Else
                    ' Without the date filter both bounds are DateTime.MinValue when passed to
                    ' GetList_Reports.
                    ldtpStartDate = New DateTime()
                    ldtpEndDate = New DateTime()
                End If

                ' Load Records Data
                Dim Records As List(Of VREC_RECORDS_VO1)
                Records = TrecRecordsDao.GetList_Reports(Me.TxtUid.Text, ldtpStartDate, ldtpEndDate)


                ' Add Records data to datasource named DataSet1 and expose to Report Embedded Resource
                'Create the datasource for report
                ReportViewer1.LocalReport.DataSources.Clear()
                ' "DataSet1" must match the dataset name in the report. The earlier Clear stops
                ' repeated searches from piling up sources.
                Dim DataSource As ReportDataSource = New ReportDataSource("DataSet1", CType(Records, IEnumerable))

                'add datasource to report
                ReportViewer1.LocalReport.DataSources.Add(DataSource)

                Dim lLst_img_datos = New List(Of VREC_RECORDS_VO2)
                Dim gImagen = New VREC_RECORDS_VO2

                ' A second lookup by the same id. Only its photo is used, wrapped as the single
                ' row of DataSet2. A Nothing result would raise at the next line and be handled by
                ' the Catch.
                Me.TmtnPerson = Me.TmtnPersonsDao.GetByUid(Me.TxtUid.Text, Nothing)

                gImagen.PER_PHOTO = Me.TmtnPerson.PER_PHOTO
                lLst_img_datos.Add(gImagen)

                Dim DataSource2 As ReportDataSource = New ReportDataSource("DataSet2", CType(lLst_img_datos, IEnumerable))
                ReportViewer1.LocalReport.DataSources.Add(DataSource2)

                ' Refresh Report Viewer 
                ReportViewer1.LocalReport.Refresh()
                ' LocalReport.Refresh followed by the viewer refresh re-renders the report with
                ' the new parameters and data sources.
                ReportViewer1.RefreshReport()
            End If
        Catch ex As Exception
            ' Errors are logged and shown here and not rethrown, so callers' own Try blocks do not
            ' see them.
            Logger.e("Error: " + ex.Message, True, New StackFrame(True))
            ShowError(ex)
        Finally
            ' Runs on every path, including failed validation and errors.
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    Private Sub Search_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtUid.KeyUp, _
                                                                        DtpEndDate.KeyUp, _
                                                                        DtpStartDate.KeyUp
        ' Enter in any of the three controls runs the same search as the button.
        If (e.KeyCode.Equals(Keys.Enter)) Then
            Me.RefreshReport(True)
        End If
    End Sub


    Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles BtnSearch.Click
        Try
            Me.RefreshReport(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only the enabled state changes here; RefreshReport reads ChkDates.Checked itself to decide
    ''' whether to use the picker dates.
    ''' </summary>
    Private Sub ChkDates_CheckedChanged(sender As Object, e As EventArgs) Handles ChkDates.CheckedChanged
        Try
            If (Me.ChkDates.Checked = True) Then
                Me.DtpStartDate.Enabled = True
                Me.DtpEndDate.Enabled = True
            Else
                Me.DtpStartDate.Enabled = False
                Me.DtpEndDate.Enabled = False

            End If
        Catch ex As Exception
        End Try

    End Sub


End Class
