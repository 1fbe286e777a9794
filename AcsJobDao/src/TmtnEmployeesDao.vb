' Copies employee rows from the ACS database to remote databases, using EMP_VERSION per EMP_ID to
' decide what to send. Both LoadEmployees overloads fill AcsEmployees and XEPersons with EMP_ID to
' EMP_VERSION maps, then call ProcessEmployees. ProcessEmployees updates remote rows whose version
' differs and inserts rows the remote lacks, saving after each row. The single-id overload reads
' this machine's enabled sync flow rows and, for each one, repoints _XEContext at that row's
' database before reading and processing again. ProcessEmployees reads only the hashtables and
' _XEContext, so a load must fill them first.
Imports Oracle.ManagedDataAccess.Client

Public Class TmtnEmployeesDao

    Private _sw As System.IO.StreamWriter = Nothing

    ''' <summary>
    ''' Both contexts are created with the DAO. The single-id overload replaces _XEContext for every
    ''' sync flow, so afterwards it stays pointed at the last remote processed.
    ''' </summary>
    Private _AcsContext As New EntitiesAcsControl
    Private _XEContext As New EntitiesXEControl

    ''' <summary>
    ''' Maps EMP_ID to EMP_VERSION for non-deleted ACS rows of the requested persons. Hashtable.Add
    ''' throws if an EMP_ID appears twice.
    ''' </summary>
    Public AcsEmployees As Hashtable = Nothing

    ''' <summary>
    ''' Same EMP_ID to EMP_VERSION map for the remote side; ProcessEmployees compares it key by key
    ''' against AcsEmployees.
    ''' </summary>
    Public XEPersons As Hashtable

    Public PersonsFilter As Hashtable

    ''' <summary>
    ''' Holds the entity most recently written to the remote context.
    ''' </summary>
    Public PersonsLoad As TMTN_EMPLOYEES = Nothing

    Public SyncFlow As New List(Of TMTN_SYNC_FLOW)

    Private _EnableLog As Boolean = True
    Private _BranchId As Long = 0
    Private _MachineId As String = Nothing
    ''' <summary>
    ''' MachineId is matched against SFW_LOCALHOST_UID to choose which sync flows this instance
    ''' serves.
    ''' </summary>
    Public Sub New(EnableLog As Boolean, BranchId As Long, MachineId As String)
        _EnableLog = EnableLog
        _BranchId = BranchId
        _MachineId = MachineId


    End Sub

    ''' <summary>
    ''' Reads the remote through whatever connection the context already has, with no sync flow
    ''' loop; an empty id list loads nothing and ProcessEmployees changes nothing.
    ''' </summary>
    Public Sub LoadEmployees(ByVal PerId As List(Of Long))
        Try
            Logger.i("AcsPersons = New Hashtable", _EnableLog, New StackFrame(True))
            AcsEmployees = New Hashtable()
            Logger.i("XEPersons = New Hashtable", _EnableLog, New StackFrame(True))
            XEPersons = New Hashtable()
            Logger.i("PersonsFilter = New Hashtable", _EnableLog, New StackFrame(True))
            PersonsFilter = New Hashtable()
            'Consultas generales
            Logger.i("Consultas generales _AcsContext.TMTN_EMPLOYEES", _EnableLog, New StackFrame(True))
            For Each o In
                    (From x In _AcsContext.TMTN_EMPLOYEES
                            Where
                                x.EMP_DELETED = "N" And
                                PerId.Contains(x.EMP_PERSON_ID)
                            Select x.EMP_ID, x.EMP_VERSION
                    )
                AcsEmployees.Add(o.EMP_ID, o.EMP_VERSION)
            Next
            Logger.i("Consultas generales _XEContext.TMTN_EMPLOYEES", _EnableLog, New StackFrame(True))
            For Each o In
                   (From x In _XEContext.TMTN_EMPLOYEES
                           Where
                               x.EMP_DELETED = "N" And
                               PerId.Contains(x.EMP_PERSON_ID)
                           Select x.EMP_ID, x.EMP_VERSION
                   )
                XEPersons.Add(o.EMP_ID, o.EMP_VERSION)
            Next
            ProcessEmployees()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Sub LoadEmployees(ByVal PerId As Long)
        Try
            ' Only its connection string is used later; this object is replaced for each sync flow
            ' row and is not opened here.
            Dim _XEConnection As New OracleConnection
            Logger.i("AcsPersons = New Hashtable", _EnableLog, New StackFrame(True))
            AcsEmployees = New Hashtable()
            'Consultas generales
            Logger.i("Consultas generales _AcsContext.TMTN_EMPLOYEES", _EnableLog, New StackFrame(True))
            ' The ACS set is read once and reused unchanged for every sync flow below.
            For Each o In
                    (From x In _AcsContext.TMTN_EMPLOYEES
                            Where
                                x.EMP_DELETED = "N" And
                                x.EMP_PERSON_ID = PerId
                            Select x.EMP_ID, x.EMP_VERSION
                    )
                AcsEmployees.Add(o.EMP_ID, o.EMP_VERSION)
            Next
            'Consultas generales
            Logger.i("XEPersons = New Hashtable", _EnableLog, New StackFrame(True))
            XEPersons = New Hashtable()
            Logger.i("PersonsFilter = New Hashtable", _EnableLog, New StackFrame(True))
            PersonsFilter = New Hashtable()
            'Consultas generales
            Logger.i("Consultas generales _AcsContext.TMTN_SYNC_FLOW", _EnableLog, New StackFrame(True))
            ' If no enabled flow matches this machine, the loop does not run and no remote is read
            ' or written, though AcsEmployees is still filled.
            SyncFlow = (From o In _AcsContext.TMTN_SYNC_FLOW
                        Where o.SFW_ENABLED = "Y" And o.SFW_LOCALHOST_UID = _MachineId
                        Select o).ToList
            Logger.i($"Cantidad de _AcsContext.TMTN_SYNC_FLOW = {SyncFlow.Count}", _EnableLog, New StackFrame(True))
            Dim Password As String = String.Empty
            For Each s In SyncFlow
                ' Only the user name is logged; the decrypted password is not.
                Logger.i($"Crypto.Decrypt = {s.SFW_USERNAME}", _EnableLog, New StackFrame(True))
                Password = Crypto.Decrypt(s.SFW_PASSWORD, "<CRYPTO_KEY>")
                ' Built from the row's host, port, service name and user, plus the password
                ' decrypted just above.
                _XEConnection = New OracleConnection($"Data Source=(DESCRIPTION=(ADDRESS_LIST=(ADDRESS=(PROTOCOL=TCP)(HOST={s.SFW_HOSTNAME})(PORT={s.SFW_PORT})))(CONNECT_DATA=(SERVER=DEDICATED)(SERVICE_NAME={s.SFW_SERVICE_NAME})));User Id={s.SFW_USERNAME};Password={Password}")
                Logger.i($"Conexión Base de datos: {s.SFW_HOSTNAME}:{s.SFW_PORT}/{s.SFW_SERVICE_NAME} User Id={s.SFW_USERNAME}", _EnableLog, New StackFrame(True))
                ' A fresh remote context is created for every sync flow row; setting its
                ' connection string points the following queries and SaveChanges at this row's
                ' reader database.
                _XEContext.Dispose()
                _XEContext = New EntitiesXEControl
                _XEContext.Database.Connection.ConnectionString = _XEConnection.ConnectionString
                ' Reset for each remote so one database's versions never mix with another's.
                XEPersons = New Hashtable()
                Logger.i("Consultas generales _XEContext.TMTN_EMPLOYEES", _EnableLog, New StackFrame(True))
                Try
                    ' This remote query has no EMP_DELETED filter. A remote row marked deleted
                    ' still counts as present, so it is compared and updated rather than inserted
                    ' again with the same EMP_ID.
                    For Each o In
                            (From x In _XEContext.TMTN_EMPLOYEES
                                    Where
                                        x.EMP_PERSON_ID = PerId
                                    Select x.EMP_ID, x.EMP_VERSION
                            )
                        XEPersons.Add(o.EMP_ID, o.EMP_VERSION)
                    Next
                Catch ex As Exception
                    ' Any failure while reading this remote is replaced with a generic message.
                    ' The loop ends there, so later sync flow rows are not processed; the outer
                    ' handler logs it and rethrows.
                    Throw New Exception($"No se pudo establecer conexión con el equipo remoto (ACSREADER)")
                End Try
                ' Runs once per remote, each time against that remote's XEPersons and the shared
                ' AcsEmployees.
                ProcessEmployees()
            Next
            'Consultas generales
        Catch ex As Exception
            ' Errors are logged even when _EnableLog is False, because True is passed here.
            Logger.e("ERROR", True, ex, New StackFrame(True))
            Throw ex
        End Try
    End Sub

    Private Sub ProcessEmployees()
        Try
            'Revisa persons que se modificaron
            Logger.i("Alistar Procesar registros modificados AcsPersons", _EnableLog, New StackFrame(True))
            Dim modEmployees = New List(Of Long)
            ' An id counts as modified only when it exists on both sides with different versions.
            ' The values are compared as strings, so any difference triggers an update, including
            ' when the remote is ahead. Example: ACS 3 and remote 2 give "3" <> "2", so the id is
            ' added; remote 5 is also overwritten back to 3.
            For Each Person As DictionaryEntry In AcsEmployees
                If XEPersons.ContainsKey(Person.Key) Then
                    If Person.Value.ToString() <> XEPersons.Item(Person.Key).ToString() Then
                        modEmployees.Add(Person.Key)
                    End If
                End If
            Next
            If modEmployees.Count > 0 Then
                'Carga las modificadas desde AcsContext
                Logger.i($"Alistar Procesar {modEmployees.Count} registros modificados _AcsContext.TMTN_EMPLOYEES", _EnableLog, New StackFrame(True))
                PersonsLoad = New TMTN_EMPLOYEES
                ' Loads the full ACS rows for the modified ids. EMP_DELETED is not filtered here,
                ' but the ids already came from the filtered non-deleted set.
                For Each o In
                        (From x In _AcsContext.TMTN_EMPLOYEES
                                  Where modEmployees.Contains(x.EMP_ID)
                                  Select x)
                    'Actualiza las modificadas en XEContext
                    PersonsLoad = _XEContext.TMTN_EMPLOYEES.Find(o.EMP_ID)

                    PersonsLoad.EMP_ID = o.EMP_ID
                    PersonsLoad.EMP_PERSON_ID = o.EMP_PERSON_ID
                    PersonsLoad.EMP_BRANCH_ID = o.EMP_BRANCH_ID
                    PersonsLoad.EMP_DEPARTMENT_ID = o.EMP_DEPARTMENT_ID
                    PersonsLoad.EMP_GROUP_ID = o.EMP_GROUP_ID
                    PersonsLoad.EMP_ROLE_ID = o.EMP_ROLE_ID
                    PersonsLoad.EMP_REPORT_TO = o.EMP_REPORT_TO
                    PersonsLoad.EMP_EMAIL = o.EMP_EMAIL
                    PersonsLoad.EMP_PHONE = o.EMP_PHONE
                    PersonsLoad.EMP_BIRTH_DATE = o.EMP_BIRTH_DATE
                    PersonsLoad.EMP_CONTRACT_ID = o.EMP_CONTRACT_ID
                    PersonsLoad.EMP_SALARY = o.EMP_SALARY
                    PersonsLoad.EMP_HIRE_DATE = o.EMP_HIRE_DATE
                    PersonsLoad.EMP_ENABLED = o.EMP_ENABLED
                    PersonsLoad.EMP_CREATED_BY = o.EMP_CREATED_BY
                    PersonsLoad.EMP_CREATED_ON = o.EMP_CREATED_ON
                    PersonsLoad.EMP_MODIFIED_BY = o.EMP_MODIFIED_BY
                    PersonsLoad.EMP_MODIFIED_ON = o.EMP_MODIFIED_ON
                    PersonsLoad.EMP_VERSION = o.EMP_VERSION
                    PersonsLoad.EMP_DELETED = o.EMP_DELETED

                    Logger.i($"Inicio _XEContext.SaveChanges() TMTN_EMPLOYEES EMP_ID = {PersonsLoad.EMP_ID}  EMP_PERSON_ID = {o.EMP_PERSON_ID} ", _EnableLog, New StackFrame(True))
                    ' Saving after each row means a failure partway leaves earlier rows already
                    ' written to the remote.
                    _XEContext.SaveChanges()
                    Logger.i($"Fin _XEContext.SaveChanges() {PersonsLoad.EMP_ID}", _EnableLog, New StackFrame(True))
                Next
            End If


            Logger.i("Alistar Procesar registros nuevos AcsPersons", _EnableLog, New StackFrame(True))
            Dim newEmployees = New List(Of Long)
            ' Any ACS id absent from the remote map is treated as new. Ids that exist only on the
            ' remote are left untouched.
            For Each Person As DictionaryEntry In AcsEmployees
                If Not XEPersons.ContainsKey(Person.Key) Then
                    newEmployees.Add(Person.Key)
                End If
            Next
            If newEmployees.Count > 0 Then
                Logger.i($"Procesar {newEmployees.Count} registros nuevos _AcsContext.TMTN_EMPLOYEES", _EnableLog, New StackFrame(True))
                'Carga las nuevas en XEContext
                For Each o In
                        (From x In _AcsContext.TMTN_EMPLOYEES
                                  Where newEmployees.Contains(x.EMP_ID)
                                  Select x)
                    ' A fresh entity is needed for each insert, because the previous one is
                    ' already tracked by the context after it was saved.
                    PersonsLoad = New TMTN_EMPLOYEES
                    PersonsLoad.EMP_ID = o.EMP_ID
                    PersonsLoad.EMP_PERSON_ID = o.EMP_PERSON_ID
                    PersonsLoad.EMP_BRANCH_ID = o.EMP_BRANCH_ID
                    PersonsLoad.EMP_DEPARTMENT_ID = o.EMP_DEPARTMENT_ID
                    PersonsLoad.EMP_GROUP_ID = o.EMP_GROUP_ID
                    PersonsLoad.EMP_ROLE_ID = o.EMP_ROLE_ID
                    PersonsLoad.EMP_REPORT_TO = o.EMP_REPORT_TO
                    PersonsLoad.EMP_EMAIL = o.EMP_EMAIL
                    PersonsLoad.EMP_PHONE = o.EMP_PHONE
                    PersonsLoad.EMP_BIRTH_DATE = o.EMP_BIRTH_DATE
                    PersonsLoad.EMP_CONTRACT_ID = o.EMP_CONTRACT_ID
                    PersonsLoad.EMP_SALARY = o.EMP_SALARY
                    PersonsLoad.EMP_HIRE_DATE = o.EMP_HIRE_DATE
                    PersonsLoad.EMP_ENABLED = o.EMP_ENABLED
                    PersonsLoad.EMP_CREATED_BY = o.EMP_CREATED_BY
                    PersonsLoad.EMP_CREATED_ON = o.EMP_CREATED_ON
                    PersonsLoad.EMP_MODIFIED_BY = o.EMP_MODIFIED_BY
                    PersonsLoad.EMP_MODIFIED_ON = o.EMP_MODIFIED_ON
                    PersonsLoad.EMP_VERSION = o.EMP_VERSION
                    PersonsLoad.EMP_DELETED = o.EMP_DELETED

                    ' Add marks the entity for insert, and the SaveChanges below issues it for
                    ' this single row.
                    _XEContext.TMTN_EMPLOYEES.Add(PersonsLoad)
                    Logger.i($"Inicio _XEContext.SaveChanges()  TMTN_EMPLOYEES EMP_ID = {PersonsLoad.EMP_ID}  EMP_PERSON_ID = {o.EMP_PERSON_ID}" & "", _EnableLog, New StackFrame(True))
                    _XEContext.SaveChanges()
                    Logger.i($"Fin _XEContext.SaveChanges() {PersonsLoad.EMP_ID}", _EnableLog, New StackFrame(True))
                Next
            End If
            Logger.i($"Fin de _XEContext", _EnableLog, New StackFrame(True))
        Catch ex As Exception
            Logger.e("ERROR", True, ex, New StackFrame(True))
            Throw ex
        End Try
    End Sub

End Class
