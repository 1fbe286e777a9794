''' <summary>
''' Copies person rows from the ACS database into a reader database, writing only those that are
''' missing there or whose version differs. Each LoadPersons overload fills AcsPersons and XEPersons
''' with PER_ID to PER_VERSION maps for the requested ids that are not marked deleted, then calls
''' ProcessPersons, which compares the maps and saves through _XEContext. The list overload works
''' against whatever database _XEContext already targets. The single-id overload reads enabled
''' TMTN_SYNC_FLOW rows for _MachineId and repeats the compare and save once per flow, repointing
''' _XEContext each pass. The maps and contexts are instance state, so ProcessPersons relies on a
''' load having just filled them.
''' </summary>
Public Class TmtnPersonsDao

    Private _sw As System.IO.StreamWriter = Nothing
    ''' <summary>
    ''' _AcsContext is the source on every path; _XEContext is the only target written by
    ''' ProcessPersons and is replaced per flow in LoadPersons(Long).
    ''' </summary>
    Private _AcsContext As EntitiesAcsControl = New EntitiesAcsControl()
    Private _XEContext As EntitiesXEControl = New EntitiesXEControl()

    ''' <summary>
    ''' Keyed by PER_ID with PER_VERSION as value; ProcessPersons compares the values of the two
    ''' maps, so a version of 3 on one side and 4 on the other marks that person as modified.
    ''' </summary>
    Public AcsPersons As Hashtable
    Public XEPersons As Hashtable
    Public PersonsFilter As Hashtable
    Public PersonsLoad As TMTN_PERSONS = Nothing
    ''' <summary>
    ''' Filled only by LoadPersons(Long); each row supplies host, port, service name, user and
    ''' encrypted password for one reader database.
    ''' </summary>
    Public SyncFlow As List(Of TMTN_SYNC_FLOW) = New List(Of TMTN_SYNC_FLOW)
    Private _EnableLog As Boolean = True
    Private _BranchId As Long = 0
    Private _MachineId As String = Nothing

    Public Sub New(EnableLog As Boolean, BranchId As Long, MachineId As String)
        _EnableLog = EnableLog
        _BranchId = BranchId
        _MachineId = MachineId
    End Sub

    ''' <summary>
    ''' Loads both maps in one pass and syncs once. An empty PerId list yields empty maps, so
    ''' ProcessPersons finds nothing to write.
    ''' </summary>
    Public Sub LoadPersons(PerId As List(Of Long))
        Logger.i("AcsPersons = New Hashtable", _EnableLog, New StackFrame(True))
        AcsPersons = New Hashtable()

        Logger.i("XEPersons = New Hashtable", _EnableLog, New StackFrame(True))
        XEPersons = New Hashtable()

        Logger.i("PersonsFilter = New Hashtable", _EnableLog, New StackFrame(True))
        PersonsFilter = New Hashtable()

        Try

            'cargando el modelo
            Logger.i("Consultas generales _AcsContext.TMTN_PERSONS", _EnableLog, New StackFrame(True))
            ' PerId.Contains becomes a server-side id filter; rows whose PER_DELETED is not "N"
            ' are left out on both sides.
            Dim queryAcs = From o In _AcsContext.TMTN_PERSONS
                           Where o.PER_DELETED = "N" And PerId.Contains(o.PER_ID)
                           Select PER_ID = o.PER_ID, PER_VERSION = o.PER_VERSION

            For Each o In queryAcs
                ' Hashtable.Add throws ArgumentException if the same PER_ID comes back twice.
                AcsPersons.Add(o.PER_ID, o.PER_VERSION)
            Next

            'cargando el modelo
            Logger.i("Consultas generales _XEContext.TMTN_PERSONS", _EnableLog, New StackFrame(True))
            Dim queryXe = From o In _XEContext.TMTN_PERSONS
                          Where o.PER_DELETED = "N" And PerId.Contains(o.PER_ID)
                          Select PER_ID = o.PER_ID, PER_VERSION = o.PER_VERSION

            For Each o In queryXe
                XEPersons.Add(o.PER_ID, o.PER_VERSION)
            Next

            ProcessPersons()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Syncs one person to every enabled flow registered for _MachineId. AcsPersons is filled once
    ''' and reused on each pass, while XEPersons is rebuilt per flow. With no matching flow rows the
    ''' loop body never runs and nothing is written.
    ''' </summary>
    Public Sub LoadPersons(PerId As Long)
        ' Only the ConnectionString of this object is used, to configure _XEContext; the
        ' connection itself is not opened here.
        Dim DbXE As New Oracle.ManagedDataAccess.Client.OracleConnection

        Logger.i("AcsPersons = New Hashtable", _EnableLog, New StackFrame(True))
        AcsPersons = New Hashtable()

        Try
            'cargando el modelo
            Logger.i("Consultas generales _AcsContext.TMTN_PERSONS", _EnableLog, New StackFrame(True))
            Dim queryAcs = From o In _AcsContext.TMTN_PERSONS
                           Where o.PER_DELETED = "N" And o.PER_ID = PerId
                           Select PER_ID = o.PER_ID, PER_VERSION = o.PER_VERSION

            For Each o In queryAcs
                AcsPersons.Add(o.PER_ID, o.PER_VERSION)
            Next

            Logger.i("XEPersons = New Hashtable", _EnableLog, New StackFrame(True))
            XEPersons = New Hashtable()

            Logger.i("PersonsFilter = New Hashtable", _EnableLog, New StackFrame(True))
            PersonsFilter = New Hashtable()

            Logger.i("Consultas generales _AcsContext.TMTN_SYNC_FLOW", _EnableLog, New StackFrame(True))
            Dim querySyncFlow = From o In _AcsContext.TMTN_SYNC_FLOW
                                Where o.SFW_ENABLED = "Y" And o.SFW_LOCALHOST_UID = _MachineId
                                Select o

            SyncFlow = querySyncFlow.ToList()
            Logger.i("Cantidad de _AcsContext.TMTN_SYNC_FLOW = " & SyncFlow.Count, _EnableLog, New StackFrame(True))

            Dim Clave As String = String.Empty
            For Each s In SyncFlow

                Logger.i("Crypto.Decrypt", _EnableLog, New StackFrame(True))
                ' The stored password is decrypted with a fixed key before being placed into the
                ' connection string.
                Clave = Crypto.Decrypt(s.SFW_PASSWORD, "CRYPTO_KEY_PLACEHOLDER")

                ' Builds an Oracle connect descriptor from the flow row's fields exactly as
                ' stored.
                DbXE = New Oracle.ManagedDataAccess.Client.OracleConnection("Data Source=(DESCRIPTION=" &
                                   "(ADDRESS_LIST=(ADDRESS=(PROTOCOL=TCP)(HOST=" & s.SFW_HOSTNAME & ")(PORT=" & s.SFW_PORT & ")))" &
                                   "(CONNECT_DATA=(SERVER=DEDICATED)(SERVICE_NAME=" & s.SFW_SERVICE_NAME & ")));" &
                                   "User Id=" & s.SFW_USERNAME & ";Password=" & Clave & "")

                Logger.i("Conexión Base de datos: " & s.SFW_HOSTNAME & ":" & s.SFW_PORT & "/" & s.SFW_SERVICE_NAME, _EnableLog, New StackFrame(True))
                ' Each pass gives _XEContext a fresh context pointed at the reader database described by the
                ' flow row. The query and the ProcessPersons call that follow then work against
                ' that database.
                XEPersons.Clear()
                _XEContext.Dispose()
                _XEContext = New EntitiesXEControl()
                ' Disposing the old context drops entities tracked from the previous database, so
                ' Find cannot return a cached row from another flow; setting the connection string
                ' before any query makes the first query open against this flow's database.
                _XEContext.Database.Connection.ConnectionString = DbXE.ConnectionString

                Logger.i("Consultas generales _XEContext.TMTN_PERSONS", _EnableLog, New StackFrame(True))

                Try

                    Dim queryXe = From o In _XEContext.TMTN_PERSONS
                                  Where o.PER_DELETED = "N" And o.PER_ID = PerId
                                  Select PER_ID = o.PER_ID, PER_VERSION = o.PER_VERSION

                    For Each o In queryXe
                        XEPersons.Add(o.PER_ID, o.PER_VERSION)
                    Next

                Catch ex As Exception
                    ' Any exception raised while reading this flow's persons surfaces with this
                    ' message; the outer Catch then logs and rethrows it, ending the remaining
                    ' flows.
                    Throw New Exception("No se pudo establecer conexión con el equipo remoto (ACSREADER)")
                End Try

                ProcessPersons()
            Next

        Catch ex As Exception
            Logger.e("ERROR", True, ex, New StackFrame(True))
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Works in two passes over AcsPersons: ids present in both maps with different versions are
    ''' updated, then ids absent from XEPersons are inserted or updated. Example: AcsPersons {5:2,
    ''' 7:1} and XEPersons {5:1} update 5 in the first pass and write 7 in the second. Each row is
    ''' saved with its own SaveChanges, so rows saved before a failure stay committed.
    ''' </summary>
    Private Sub ProcessPersons()

        Try
            Logger.i("Alistar Procesar registros modificados AcsPersons", _EnableLog, New StackFrame(True))
            Dim PER_ID = New List(Of Long)
            For Each kvp As DictionaryEntry In AcsPersons
                If XEPersons.ContainsKey(kvp.Key) Then
                    ' Values are compared as text, so any difference in PER_VERSION, higher or
                    ' lower, triggers an update; equal versions are skipped.
                    If kvp.Value.ToString() <> XEPersons(kvp.Key).ToString() Then
                        PER_ID.Add(CType(kvp.Key, Long))
                    End If
                End If
            Next


            If PER_ID.Count > 0 Then
                Logger.i("Alistar Procesar " & PER_ID.Count & " registros modificados _AcsContext.TMTN_PERSONS", _EnableLog, New StackFrame(True))
                PersonsLoad = New TMTN_PERSONS

                'cargando el modelo
                Dim query = _AcsContext.TMTN_PERSONS.Where(Function(o) PER_ID.Contains(o.PER_ID)).Select(Function(o) o)

                For Each o In query

                    ' Find returns the reader row already tracked or loaded by this context; the
                    ' assignments below overwrite its fields and SaveChanges issues an update.
                    PersonsLoad = _XEContext.TMTN_PERSONS.Find(o.PER_ID)
                    PersonsLoad.PER_ID = o.PER_ID
                    PersonsLoad.PER_UID_TYPE_ID = o.PER_UID_TYPE_ID
                    PersonsLoad.PER_UID = o.PER_UID
                    PersonsLoad.PER_UID_CHECK = o.PER_UID_CHECK
                    PersonsLoad.PER_FIRST_NAME = o.PER_FIRST_NAME
                    PersonsLoad.PER_LAST_NAME = o.PER_LAST_NAME
                    PersonsLoad.PER_NAME = o.PER_NAME
                    PersonsLoad.PER_GENDER_ID = o.PER_GENDER_ID
                    PersonsLoad.PER_CITY_ID = o.PER_CITY_ID
                    PersonsLoad.PER_ADDRESS = o.PER_ADDRESS
                    PersonsLoad.PER_PHONE = o.PER_PHONE
                    PersonsLoad.PER_PHOTO = o.PER_PHOTO
                    PersonsLoad.PER_ENABLED = o.PER_ENABLED
                    PersonsLoad.PER_CREATED_BY = o.PER_CREATED_BY
                    PersonsLoad.PER_CREATED_ON = o.PER_CREATED_ON
                    PersonsLoad.PER_MODIFIED_BY = o.PER_MODIFIED_BY
                    PersonsLoad.PER_MODIFIED_ON = o.PER_MODIFIED_ON
                    PersonsLoad.PER_VERSION = o.PER_VERSION
                    PersonsLoad.PER_DELETED = o.PER_DELETED

                    Logger.i("Inicio _XEContext.SaveChanges() TMTN_PERSONS " & PersonsLoad.PER_ID & " " & o.PER_FIRST_NAME & " " & o.PER_LAST_NAME, _EnableLog, New StackFrame(True))
                    ' Called once per person, so each update is its own transaction.
                    _XEContext.SaveChanges()
                    Logger.i("Fin _XEContext.SaveChanges() " & PersonsLoad.PER_ID, _EnableLog, New StackFrame(True))

                Next

            End If

            ' Ids present in ACS but not among the reader's non-deleted rows are handled here.
            Logger.i("Alistar Procesar registros nuevos AcsPersons", _EnableLog, New StackFrame(True))
            Dim PER_ID_2 = New List(Of Long)
            For Each kvp As DictionaryEntry In AcsPersons
                ' Only keys absent from XEPersons are written here. XEPersons holds only reader rows
                ' with PER_DELETED = "N", so a reader row marked deleted is updated in place.
                If Not XEPersons.ContainsKey(kvp.Key) Then
                    PER_ID_2.Add(CType(kvp.Key, Long))
                End If
            Next

            If PER_ID_2.Count > 0 Then
                Logger.i("Procesar " & PER_ID_2.Count & " registros nuevos _AcsContext.TMTN_PERSONS", _EnableLog, New StackFrame(True))

                'cargando el modelo
                Dim query = _AcsContext.TMTN_PERSONS.Where(Function(o) PER_ID_2.Contains(o.PER_ID)).Select(Function(o) o)

                For Each o In query

                    PersonsLoad = _XEContext.TMTN_PERSONS.Find(o.PER_ID)
                    ' EsNuevo separates insert from update: only when Find returns Nothing is a
                    ' new entity created and added, which keeps an existing reader row from being
                    ' inserted a second time.
                    Dim EsNuevo As Boolean = PersonsLoad Is Nothing
                    If EsNuevo Then PersonsLoad = New TMTN_PERSONS
                    PersonsLoad.PER_ID = o.PER_ID
                    PersonsLoad.PER_UID_TYPE_ID = o.PER_UID_TYPE_ID
                    PersonsLoad.PER_UID = o.PER_UID
                    PersonsLoad.PER_UID_CHECK = o.PER_UID_CHECK
                    PersonsLoad.PER_FIRST_NAME = o.PER_FIRST_NAME
                    PersonsLoad.PER_LAST_NAME = o.PER_LAST_NAME
                    PersonsLoad.PER_NAME = o.PER_NAME
                    PersonsLoad.PER_GENDER_ID = o.PER_GENDER_ID
                    PersonsLoad.PER_CITY_ID = o.PER_CITY_ID
                    PersonsLoad.PER_ADDRESS = o.PER_ADDRESS
                    PersonsLoad.PER_PHONE = o.PER_PHONE
                    PersonsLoad.PER_PHOTO = o.PER_PHOTO
                    PersonsLoad.PER_ENABLED = o.PER_ENABLED
                    PersonsLoad.PER_CREATED_BY = o.PER_CREATED_BY
                    PersonsLoad.PER_CREATED_ON = o.PER_CREATED_ON
                    PersonsLoad.PER_MODIFIED_BY = o.PER_MODIFIED_BY
                    PersonsLoad.PER_MODIFIED_ON = o.PER_MODIFIED_ON
                    PersonsLoad.PER_VERSION = o.PER_VERSION
                    PersonsLoad.PER_DELETED = o.PER_DELETED
                    If EsNuevo Then _XEContext.TMTN_PERSONS.Add(PersonsLoad)

                    Logger.i("Inicio _XEContext.SaveChanges()  TMTN_PERSONS " & PersonsLoad.PER_ID & " " & o.PER_FIRST_NAME & " " & o.PER_LAST_NAME, _EnableLog, New StackFrame(True))
                    ' Commits either the insert or the update of this one person before moving to
                    ' the next.
                    _XEContext.SaveChanges()
                    Logger.i("Fin _XEContext.SaveChanges() " & PersonsLoad.PER_ID, _EnableLog, New StackFrame(True))

                Next

            End If

            Logger.i("Fin de _XEContext", _EnableLog, New StackFrame(True))

        Catch ex As Exception
            Logger.e("ERROR", True, ex, New StackFrame(True))
            ' Errors are logged and rethrown, so the caller's LoadPersons also logs and rethrows
            ' them.
            Throw ex
        End Try

    End Sub

End Class
