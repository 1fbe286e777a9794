' Copies visit rows for selected persons from the ACS context into an XE context. Rows missing
' from XE are inserted, and rows whose version differs are overwritten. Each LoadVisits overload
' fills AcsVisits and XEPersons as maps of visit id to version, then calls ProcessVisits to
' compare them and write through _XEContext. The list overload uses the default XE context once.
' The single-person overload repeats the XE load and ProcessVisits for each enabled sync flow of
' this machine, rebuilding _XEContext from that flow's connection details.
Imports System.IO
Imports Oracle.ManagedDataAccess.Client

Public Class TrecVisitsDao
    Private _sw As StreamWriter = Nothing


    ''' <summary>
    ''' Source side: visits are only read from this context, never written.
    ''' </summary>
    Private _AcsContext As New EntitiesAcsControl
    ''' <summary>
    ''' Target side: ProcessVisits writes here, and the single-person overload replaces this
    ''' instance for each sync flow.
    ''' </summary>
    Private _XEContext As New EntitiesXEControl

    ''' <summary>
    ''' Maps VST_ID to VST_VERSION for non-deleted source visits; ProcessVisits reads it as the set
    ''' of rows to push.
    ''' </summary>
    Public AcsVisits As Hashtable
    ''' <summary>
    ''' Despite its name, this is keyed by visit id (VST_ID to VST_VERSION) from the target context,
    ''' with no deleted filter.
    ''' </summary>
    Public XEPersons As Hashtable

    Public PersonsFilter As Hashtable
    ''' <summary>
    ''' Holds the last entity updated or inserted by ProcessVisits.
    ''' </summary>
    Public PersonsLoad As TREC_VISITS = Nothing
    ''' <summary>
    ''' Filled only by the single-person LoadVisits with the enabled flows whose SFW_LOCALHOST_UID
    ''' equals _MachineId.
    ''' </summary>
    Public SyncFlow As New List(Of TMTN_SYNC_FLOW)

    Dim _EnableLog As Boolean = True
    Dim _BranchId As Long = 0
    Dim _MachineId As String = Nothing

    ''' <summary>
    ''' EnableLog only gates the informational Logger.i calls; error logging passes True regardless.
    ''' </summary>
    Sub New(EnableLog As Boolean, BranchId As Long, MachineId As String)
        _EnableLog = EnableLog
        _BranchId = BranchId
        _MachineId = MachineId
    End Sub

    ''' <summary>
    ''' Loads visits for several persons from the default XE context, then syncs them in one
    ''' ProcessVisits pass.
    ''' </summary>
    Public Sub LoadVisits(PerId As List(Of Long))
        Logger.i("AcsPersons = New Hashtable", _EnableLog, New System.Diagnostics.StackFrame(True))
        AcsVisits = New Hashtable
        Logger.i("XEPersons = New Hashtable", _EnableLog, New System.Diagnostics.StackFrame(True))
        XEPersons = New Hashtable
        Logger.i("PersonsFilter = New Hashtable", _EnableLog, New System.Diagnostics.StackFrame(True))
        PersonsFilter = New Hashtable


        Try

            Logger.i("Consultas generales _AcsContext.TREC_VISITS", _EnableLog, New System.Diagnostics.StackFrame(True))
            ' PerId.Contains becomes a membership test in the query. Hashtable.Add throws if the
            ' same VST_ID comes back twice.
            For Each o In (From v In _AcsContext.TREC_VISITS Where v.VST_DELETED = "N" And PerId.Contains(v.VST_PERSON_ID) Select VST_ID = v.VST_ID, VST_VERSION = v.VST_VERSION)
                AcsVisits.Add(o.VST_ID, o.VST_VERSION)
            Next

            Logger.i("Consultas generales _XEContext.TREC_VISITS", _EnableLog, New System.Diagnostics.StackFrame(True))
            ' Deleted target rows are kept in the map so they still count as existing, and
            ' ProcessVisits updates them instead of inserting a duplicate id.
            For Each o In (From v In _XEContext.TREC_VISITS Where PerId.Contains(v.VST_PERSON_ID) Select VST_ID = v.VST_ID, VST_VERSION = v.VST_VERSION)
                XEPersons.Add(o.VST_ID, o.VST_VERSION)
            Next

            ProcessVisits()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Syncs one person's visits to every XE database listed in the enabled sync flows for this
    ''' machine; with no such flows, nothing is written.
    ''' </summary>
    Public Sub LoadVisits(PerId As Long)
        Dim xecone = New OracleConnection
        Logger.i("AcsPersons = New Hashtable", _EnableLog, New System.Diagnostics.StackFrame(True))
        ' The source map is built once and reused unchanged for every flow in the loop below.
        AcsVisits = New Hashtable

        Try

            Logger.i("Consultas generales _AcsContext.TREC_VISITS", _EnableLog, New System.Diagnostics.StackFrame(True))
            For Each o In (From v In _AcsContext.TREC_VISITS Where v.VST_DELETED = "N" And v.VST_PERSON_ID = PerId Select VST_ID = v.VST_ID, VST_VERSION = v.VST_VERSION)
                AcsVisits.Add(o.VST_ID, o.VST_VERSION)
            Next

            Logger.i("XEPersons = New Hashtable", _EnableLog, New System.Diagnostics.StackFrame(True))
            XEPersons = New Hashtable
            Logger.i("PersonsFilter = New Hashtable", _EnableLog, New System.Diagnostics.StackFrame(True))
            PersonsFilter = New Hashtable

            Logger.i("Consultas generales _AcsContext.TMTN_SYNC_FLOW", _EnableLog, New System.Diagnostics.StackFrame(True))
            ' Both conditions must hold: SFW_ENABLED = "Y" and a machine id match.
            SyncFlow = (From o In _AcsContext.TMTN_SYNC_FLOW Where o.SFW_ENABLED = "Y" And (o.SFW_LOCALHOST_UID = _MachineId) Select o).ToList
            Logger.i("Cantidad de _AcsContext.TMTN_SYNC_FLOW = " & SyncFlow.Count, _EnableLog, New System.Diagnostics.StackFrame(True))
            Dim Password As String = String.Empty
            For Each sy In SyncFlow
                Logger.i("Crypto.Decrypt User Id = " & sy.SFW_USERNAME, _EnableLog, New System.Diagnostics.StackFrame(True))

                ' Each flow stores its password encrypted; it is decrypted here only to build the
                ' connection string.
                Password = Crypto.Decrypt(sy.SFW_PASSWORD, "Crypt0")
                ' Builds an Oracle descriptor from the flow's host, port and service name, so each
                ' flow can target a different server.
                xecone = New OracleConnection("Data Source=(DESCRIPTION=" _
                              & "(ADDRESS_LIST=" _
                               & "(ADDRESS=(PROTOCOL=TCP)(HOST=" & sy.SFW_HOSTNAME & ")(PORT=" & sy.SFW_PORT & ")))" _
                               & "(CONNECT_DATA=" _
                                 & "(SERVER=DEDICATED)" _
                                 & "(SERVICE_NAME=" & sy.SFW_SERVICE_NAME & ")));" _
                                 & "User Id=" & sy.SFW_USERNAME & ";Password=" & Password & "")

                ' Only the data source and user are logged, never the decrypted password.
                Logger.i("Conexión Base de datos: " & xecone.DataSource & ";User Id=" & sy.SFW_USERNAME, _EnableLog, New System.Diagnostics.StackFrame(True))
                ' Disposing and recreating the context drops entities tracked against the previous
                ' flow's database. The connection string must be set before the first query opens
                ' the connection.
                _XEContext.Dispose()
                _XEContext = New EntitiesXEControl
                _XEContext.Database.Connection.ConnectionString = xecone.ConnectionString
                ' Reset for each flow so each target database is compared independently against
                ' the same source map.
                XEPersons = New Hashtable

                Logger.i("Consultas generales _XEContext.TREC_VISITS", _EnableLog, New System.Diagnostics.StackFrame(True))
                ' Any failure while reading the target is rethrown as a fixed connection message,
                ' and the outer handler logs that message.
                Try
                    For Each o In (From v In _XEContext.TREC_VISITS Where v.VST_PERSON_ID = PerId Select VST_ID = v.VST_ID, VST_VERSION = v.VST_VERSION)
                        XEPersons.Add(o.VST_ID, o.VST_VERSION)
                    Next
                Catch ex As Exception
                    Throw New Exception("No se pudo establecer conexión con el equipo remoto (ACSREADER)")
                End Try

                ProcessVisits()
            Next
        Catch ex As Exception
            Logger.e("ERROR", True, ex, New System.Diagnostics.StackFrame(True))
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Compares AcsVisits with XEPersons, updates changed rows, then inserts missing ones. Target
    ''' rows absent from the source are left untouched.
    ''' </summary>
    Private Sub ProcessVisits()
        Try
            Logger.i("Alistar Procesar registros modificados AcsPersons", _EnableLog, New System.Diagnostics.StackFrame(True))
            Dim ModifiedIds As New List(Of Long)
            ' A row counts as modified when both sides have it and the version text differs. For
            ' example, ACS version 3 against XE version 2 is pushed, while 3 against 3 is skipped.
            ' Versions are compared as strings because Hashtable values are Object.
            For Each a As DictionaryEntry In AcsVisits
                If XEPersons.ContainsKey(a.Key) Then
                    If a.Value.ToString <> XEPersons(a.Key).ToString Then
                        ModifiedIds.Add(a.Key)
                    End If
                End If
            Next

            If ModifiedIds.Count > 0 Then
                Logger.i("Alistar Procesar " & ModifiedIds.Count & " registros modificados _AcsContext.TREC_VISITS", _EnableLog, New System.Diagnostics.StackFrame(True))
                PersonsLoad = New TREC_VISITS
                ' Re-reads full source rows for the changed ids; the ids came from the non-deleted
                ' set, so no deleted filter is needed here.
                For Each o In (From v In _AcsContext.TREC_VISITS Where (ModifiedIds.Contains(v.VST_ID)) Select v)
                    ' Find returns the tracked target entity. The property assignments below are
                    ' change-tracked, so SaveChanges issues an update rather than an insert.
                    PersonsLoad = _XEContext.TREC_VISITS.Find(o.VST_ID)
                    PersonsLoad.VST_ID = o.VST_ID
                    PersonsLoad.VST_BRANCH_ID = o.VST_BRANCH_ID
                    PersonsLoad.VST_PERSON_ID = o.VST_PERSON_ID
                    PersonsLoad.VST_ORGANIZATION_ID = o.VST_ORGANIZATION_ID
                    PersonsLoad.VST_EMPLOYEE_ID = o.VST_EMPLOYEE_ID
                    PersonsLoad.VST_REASON = o.VST_REASON
                    PersonsLoad.VST_EFFECTIVE_DATE = o.VST_EFFECTIVE_DATE
                    PersonsLoad.VST_NOTES = o.VST_NOTES
                    PersonsLoad.VST_VEHICLE_ID = o.VST_VEHICLE_ID
                    PersonsLoad.VST_CREATED_BY = o.VST_CREATED_BY
                    PersonsLoad.VST_CREATED_ON = o.VST_CREATED_ON
                    PersonsLoad.VST_MODIFIED_BY = o.VST_MODIFIED_BY
                    PersonsLoad.VST_MODIFIED_ON = o.VST_MODIFIED_ON
                    PersonsLoad.VST_VERSION = o.VST_VERSION
                    PersonsLoad.VST_DELETED = o.VST_DELETED

                    Logger.i("Inicio _XEContext.SaveChanges() TREC_VISITS VST_ID = " & PersonsLoad.VST_ID & "  VST_PERSON_ID = " & o.VST_PERSON_ID & " ", _EnableLog, New System.Diagnostics.StackFrame(True))
                    ' Saving per row means rows already saved stay committed if a later row fails.
                    _XEContext.SaveChanges()
                    Logger.i("Fin _XEContext.SaveChanges() " & PersonsLoad.VST_ID, _EnableLog, New System.Diagnostics.StackFrame(True))
                Next
            End If

            Logger.i("Alistar Procesar registros nuevos AcsPersons", _EnableLog, New System.Diagnostics.StackFrame(True))
            Dim NewIds As New List(Of Long)

            ' Ids present in the source map but absent from the target map are inserted.
            For Each a As DictionaryEntry In AcsVisits
                If Not XEPersons.ContainsKey(a.Key) Then
                    NewIds.Add(a.Key)
                End If
            Next


            'Insertar registros nuevos
            If NewIds.Count > 0 Then
                Logger.i("Procesar " & NewIds.Count & " registros nuevos _AcsContext.TREC_VISITS", _EnableLog, New System.Diagnostics.StackFrame(True))
                For Each o In (From v In _AcsContext.TREC_VISITS Where NewIds.Contains(v.VST_ID) Select v)

                    ' A fresh entity for each row; Add marks it for insert with the source VST_ID,
                    ' so the source and target rows share the same key.
                    PersonsLoad = New TREC_VISITS
                    PersonsLoad.VST_ID = o.VST_ID
                    PersonsLoad.VST_BRANCH_ID = o.VST_BRANCH_ID
                    PersonsLoad.VST_PERSON_ID = o.VST_PERSON_ID
                    PersonsLoad.VST_ORGANIZATION_ID = o.VST_ORGANIZATION_ID
                    PersonsLoad.VST_EMPLOYEE_ID = o.VST_EMPLOYEE_ID
                    PersonsLoad.VST_REASON = o.VST_REASON
                    PersonsLoad.VST_EFFECTIVE_DATE = o.VST_EFFECTIVE_DATE
                    PersonsLoad.VST_NOTES = o.VST_NOTES
                    PersonsLoad.VST_VEHICLE_ID = o.VST_VEHICLE_ID
                    PersonsLoad.VST_CREATED_BY = o.VST_CREATED_BY
                    PersonsLoad.VST_CREATED_ON = o.VST_CREATED_ON
                    PersonsLoad.VST_MODIFIED_BY = o.VST_MODIFIED_BY
                    PersonsLoad.VST_MODIFIED_ON = o.VST_MODIFIED_ON
                    PersonsLoad.VST_VERSION = o.VST_VERSION
                    PersonsLoad.VST_DELETED = o.VST_DELETED

                    _XEContext.TREC_VISITS.Add(PersonsLoad)
                    Logger.i("Inicio _XEContext.SaveChanges() " & " TREC_VISITS VST_ID = " & PersonsLoad.VST_ID & "  VST_PERSON_ID = " & o.VST_PERSON_ID & "", _EnableLog, New System.Diagnostics.StackFrame(True))
                    _XEContext.SaveChanges()
                    Logger.i("Fin _XEContext.SaveChanges() " & PersonsLoad.VST_ID, _EnableLog, New System.Diagnostics.StackFrame(True))
                Next
            End If

            Logger.i("Fin de _XEContext", _EnableLog, New System.Diagnostics.StackFrame(True))

        Catch ex As Exception
            Logger.e("ERROR", True, ex, New System.Diagnostics.StackFrame(True))
            Throw ex
        End Try
    End Sub

End Class
