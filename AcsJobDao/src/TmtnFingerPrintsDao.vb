' Copies fingerprint template rows from _AcsContext into one or more target databases reached
' through _XEContext. Each LoadFingerPrints overload fills AcsFingerPrints and XEFingerPrints with
' FGP_ID to FGP_VERSION pairs and then calls ProcessFingerPrints. ProcessFingerPrints updates ids
' found on both sides with different versions, and inserts ids found only in AcsFingerPrints. The
' Int64 overload loops over enabled TMTN_SYNC_FLOW rows for _MachineId and rebuilds _XEContext and
' XEFingerPrints for each target before processing. The connection-string overload reads
' FingerPrintsFilter, so the caller must fill it first, and every overload leaves it as a new
' empty Hashtable.
Imports Oracle.ManagedDataAccess.Client
Public Class TmtnFingerPrintsDao

    Dim _sw As System.IO.StreamWriter = Nothing

    ''' <summary>
    ''' Both contexts live as long as the instance. Only the Int64 overload swaps _XEContext per
    ''' target, and ProcessFingerPrints always writes through whichever _XEContext is current.
    ''' </summary>
    Dim _AcsContext As New EntitiesAcsControl
    Dim _XEContext As New EntitiesXEControl

    ''' <summary>
    ''' Datos de las tablas del Sistema Control de Accesos
    ''' </summary>
    ''' <remarks></remarks>
    Public AcsFingerPrints As Hashtable

    ''' <summary>
    ''' Datos de las tablas del Sistema XEngine
    ''' </summary>
    ''' <remarks></remarks>
    Public XEFingerPrints As Hashtable

    ''' <summary>
    ''' Datos traidos del Sistema de control de accesos para
    ''' validar si ya existen en XEngine
    ''' </summary>
    ''' <remarks></remarks>
    Public FingerPrintsFilter As Hashtable

    ''' <summary>
    ''' Datos que se desean insertar o modificar en XEngine
    ''' </summary>
    ''' <remarks></remarks>
    Public FingerPrintsLoad As TMTN_FINGERPRINTS = Nothing
    ''' <summary>
    ''' Passed to every Logger call. The True default is always overwritten by the constructor.
    ''' </summary>
    Dim _EnableLog As Boolean = True
    ''' <summary>
    ''' Only the Int64 overload replaces this list, with the sync targets it is about to visit. The
    ''' other overloads leave it as it was.
    ''' </summary>
    Public SyncFlow As New List(Of TMTN_SYNC_FLOW)

    Dim _BranchId As Int64 = Nothing
    ''' <summary>
    ''' Matched against SFW_LOCALHOST_UID to choose which TMTN_SYNC_FLOW rows this machine pushes
    ''' to.
    ''' </summary>
    Dim _MachineId As String = Nothing

    Sub New(EnableLog As Boolean, BranchId As Int64, MachineId As String)
        _EnableLog = EnableLog
        _BranchId = BranchId
        _MachineId = MachineId
    End Sub

    ''' <summary>
    ''' Carga las huellas digitales desde SoftKey y XEngine para
    ''' realizar validaciones
    ''' </summary>
    ''' <param name="ConnectionString"></param>
    ''' <remarks></remarks>
    Sub LoadFingerPrints(ConnectionString As String)

        Dim OracleCon As New OracleConnection
        ' Recreated on each call so that ids from an earlier run cannot reach ProcessFingerPrints.
        AcsFingerPrints = New Hashtable

        Try
            '-------------------------------------------------------------------------------------
            Logger.i("Inicio de TMTN_FINGERPRINTS", _EnableLog, New System.Diagnostics.StackFrame(True))
            '-------------------------------------------------------------------------------------

            Logger.i("Consultas generales _AcsContext.TMTN_FINGERPRINTS", _EnableLog, New System.Diagnostics.StackFrame(True))
            ' The persons whose templates are loaded are the keys the caller put in FingerPrintsFilter.
            Dim FingerPrintsFilterSK As New List(Of Long)
            ' FingerPrintsFilter must be set before this call, or the loop throws and the catch
            ' logs and rethrows. Only the keys are used, converted to Long, and the values are
            ' ignored.
            For Each entry As DictionaryEntry In Me.FingerPrintsFilter
                FingerPrintsFilterSK.Add(entry.Key)
            Next

            ' Matches templates by FGP_PERSON_ID. For example, filter keys {10, 11} load only the
            ' live templates of persons 10 and 11. The query runs when the loop below enumerates
            ' it.
            Dim AcsLoadFingerPrintsQuery = From o In _AcsContext.TMTN_FINGERPRINTS
                                           Where o.FGP_DELETED = "N" And FingerPrintsFilterSK.Contains(o.FGP_PERSON_ID)
                                           Select New With {Key o.FGP_ID, Key o.FGP_VERSION}

            For Each o In AcsLoadFingerPrintsQuery
                ' Hashtable.Add throws on a repeated key, so each FGP_ID must appear once in the
                ' query result.
                AcsFingerPrints.Add(o.FGP_ID, o.FGP_VERSION)
            Next

            '-------------------------------------------------------------------------------------
            Logger.i("XEFingerPrints = New Hashtable", _EnableLog, New System.Diagnostics.StackFrame(True))
            '-------------------------------------------------------------------------------------
            XEFingerPrints = New Hashtable

            '-------------------------------------------------------------------------------------
            Logger.i("FingerPrintsFilter = New Hashtable", _EnableLog, New System.Diagnostics.StackFrame(True))
            '-------------------------------------------------------------------------------------
            FingerPrintsFilter = New Hashtable

            ' This object is never opened. It only carries the given string to _XEContext and
            ' supplies DataSource for the log line.
            OracleCon = New Oracle.ManagedDataAccess.Client.OracleConnection(ConnectionString)
            '-------------------------------------------------------------------------------------
            Logger.i($"Conexión Base de datos: {OracleCon.DataSource}", _EnableLog, New System.Diagnostics.StackFrame(True))
            '-------------------------------------------------------------------------------------

            _XEContext.Database.Connection.ConnectionString = OracleCon.ConnectionString
            '-------------------------------------------------------------------------------------
            Logger.i("Consultas generales _XEContext.TMTN_FINGERPRINTS", _EnableLog, New System.Diagnostics.StackFrame(True))
            '-------------------------------------------------------------------------------------
            Dim XeLoadFingerPrintsQuery = From o In _XEContext.TMTN_FINGERPRINTS
                                          Where o.FGP_DELETED = "N"
                                          Select New With {Key o.FGP_ID, Key o.FGP_VERSION}

            ' This side is not filtered by person, so every live target row is loaded.
            ' ProcessFingerPrints acts only on ids in AcsFingerPrints, so extra target rows are
            ' left untouched and never deleted.
            For Each o In XeLoadFingerPrintsQuery
                XEFingerPrints.Add(o.FGP_ID, o.FGP_VERSION)
            Next

            ' Runs once, against the single target configured above.
            ProcessFingerPrints()

        Catch ex As Exception
            '---------------------------------------------------------------------------------
            Logger.e(ex.Message, _EnableLog, Nothing)
            '---------------------------------------------------------------------------------
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Carga las huellas digitales desde SoftKey y XEngine para
    ''' realizar validaciones
    ''' </summary>
    ''' <param name="PerId"></param>
    ''' <remarks></remarks>
    Sub LoadFingerPrints(PerId As List(Of Long))

        ' All three tables are reset before querying, so nothing from an earlier call is compared.
        AcsFingerPrints = New Hashtable
        XEFingerPrints = New Hashtable
        FingerPrintsFilter = New Hashtable

        Try

            '-------------------------------------------------------------------------------------
            Logger.i("Consultas generales _AcsContext.TMTN_FINGERPRINTS", _EnableLog, New System.Diagnostics.StackFrame(True))
            '-------------------------------------------------------------------------------------

            Dim AcsLoadFingerPrintsQuery = From o In _AcsContext.TMTN_FINGERPRINTS
                                           Where o.FGP_DELETED = "N" And PerId.Contains(o.FGP_ID)
                                           Select New With {Key o.FGP_ID, Key o.FGP_VERSION}

            ' In this overload the PerId values are compared with FGP_ID, while the other two
            ' overloads select by FGP_PERSON_ID.
            For Each o In AcsLoadFingerPrintsQuery
                AcsFingerPrints.Add(o.FGP_ID, o.FGP_VERSION)
            Next
            '-------------------------------------------------------------------------------------
            Logger.i("Consultas generales _XEContext.TMTN_FINGERPRINTS", _EnableLog, New System.Diagnostics.StackFrame(True))
            '-------------------------------------------------------------------------------------
            Dim XeLoadFingerPrintsQuery = From o In _XEContext.TMTN_FINGERPRINTS
                                          Where o.FGP_DELETED = "N" And PerId.Contains(o.FGP_ID)
                                          Select New With {Key o.FGP_ID, Key o.FGP_VERSION}

            ' Both sides use the same id list and FGP_DELETED = "N". _XEContext keeps whatever
            ' connection string it already has.
            For Each o In XeLoadFingerPrintsQuery
                XEFingerPrints.Add(o.FGP_ID, o.FGP_VERSION)
            Next

            ProcessFingerPrints()

        Catch ex As Exception
            ' Unlike the connection-string overload, this one rethrows without logging.
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Carga las huellas digitales desde SoftKey y XEngine para
    ''' realizar validaciones
    ''' </summary>
    ''' <param name="PerId"></param>
    ''' <remarks></remarks>
    Sub LoadFingerPrints(PerId As Int64)

        Dim OracleCon As New OracleConnection
        ' Filled once and reused unchanged for every sync target in the loop below.
        AcsFingerPrints = New Hashtable

        Try

            '-------------------------------------------------------------------------------------
            Logger.i("Consultas generales _AcsContext.TMTN_FINGERPRINTS", _EnableLog, New System.Diagnostics.StackFrame(True))
            '-------------------------------------------------------------------------------------

            Dim AcsLoadFingerPrintsQuery = From o In _AcsContext.TMTN_FINGERPRINTS
                                           Where o.FGP_DELETED = "N" And o.FGP_PERSON_ID = PerId
                                           Select New With {Key o.FGP_ID, Key o.FGP_VERSION}

            For Each o In AcsLoadFingerPrintsQuery
                AcsFingerPrints.Add(o.FGP_ID, o.FGP_VERSION)
            Next

            '-------------------------------------------------------------------------------------
            Logger.i("XEFingerPrints = New Hashtable", _EnableLog, New System.Diagnostics.StackFrame(True))
            '-------------------------------------------------------------------------------------
            XEFingerPrints = New Hashtable

            '-------------------------------------------------------------------------------------
            Logger.i("FingerPrintsFilter = New Hashtable", _EnableLog, New System.Diagnostics.StackFrame(True))
            '-------------------------------------------------------------------------------------
            FingerPrintsFilter = New Hashtable

            '---------------------------------------------------------------------------------
            Logger.i("Consultas generales _AcsContext.TMTN_SYNC_FLOW", _EnableLog, New System.Diagnostics.StackFrame(True))
            '---------------------------------------------------------------------------------
            Dim SyncFlowQuery = From o In _AcsContext.TMTN_SYNC_FLOW
                                Where o.SFW_ENABLED = "Y" And o.SFW_LOCALHOST_UID = _MachineId
                                Select o
            ' ToList materializes the targets so their count can be logged. With zero enabled rows
            ' the loop does not run and ProcessFingerPrints is never called.
            SyncFlow = SyncFlowQuery.ToList
            '-------------------------------------------------------------------------------------------
            Logger.i($"Cantidad de _AcsContext.TMTN_SYNC_FLOW = {SyncFlow.Count}", _EnableLog, New System.Diagnostics.StackFrame(True))
            '-------------------------------------------------------------------------------------------

            Dim Password As String = String.Empty
            For Each CONNECTION In SyncFlow
                Logger.i("Crypto.Decrypt", _EnableLog, New System.Diagnostics.StackFrame(True))
                ' Each target stores its own encrypted SFW_PASSWORD, which is decrypted here only
                ' to build the connection string below.
                Password = Crypto.Decrypt(CONNECTION.SFW_PASSWORD, "<encryption-key>")

                ' Builds an Oracle connect descriptor from the host, port and service name stored
                ' in the sync-flow row.
                OracleCon = New Oracle.ManagedDataAccess.Client.OracleConnection($"Data Source=(DESCRIPTION=(ADDRESS_LIST=(ADDRESS=(PROTOCOL=TCP)(HOST={CONNECTION.SFW_HOSTNAME})(PORT={CONNECTION.SFW_PORT})))(CONNECT_DATA=(SERVER=DEDICATED)(SERVICE_NAME={CONNECTION.SFW_SERVICE_NAME})));User Id={CONNECTION.SFW_USERNAME};Password={Password}" & "")

                '-------------------------------------------------------------------------------------
                Logger.i($"Conexión Base de datos: {OracleCon.DataSource}", _EnableLog, New System.Diagnostics.StackFrame(True))
                '-------------------------------------------------------------------------------------

                XEFingerPrints = New Hashtable
                ' The old context is discarded because Find in ProcessFingerPrints checks the
                ' context's tracked entities first. A reused context could hand back an entity
                ' loaded from the previous target's database.
                _XEContext.Dispose()
                _XEContext = New EntitiesXEControl
                ' Must be set before the first query, since the new context opens its connection
                ' only when the query is enumerated.
                _XEContext.Database.Connection.ConnectionString = OracleCon.ConnectionString
                '-------------------------------------------------------------------------------------
                Logger.i("Consultas generales _XEContext.TMTN_FINGERPRINTS", _EnableLog, New System.Diagnostics.StackFrame(True))
                '-------------------------------------------------------------------------------------
                Try

                    ' Unlike the Acs query, this one has no FGP_DELETED filter. An id already on
                    ' the target, even one marked deleted, therefore goes to the update branch
                    ' instead of being inserted a second time.
                    Dim XeLoadFingerPrintsQuery = From o In _XEContext.TMTN_FINGERPRINTS
                                                  Where o.FGP_PERSON_ID = PerId
                                                  Select New With {Key o.FGP_ID, Key o.FGP_VERSION}

                    For Each o In XeLoadFingerPrintsQuery
                        ' Hashtable.Add throws if an FGP_ID is already in XEFingerPrints, and
                        ' XEFingerPrints is created again for each reader.
                        XEFingerPrints.Add(o.FGP_ID, o.FGP_VERSION)
                    Next

                Catch ex As Exception

                    ' Any failure while reading this target is replaced by this message, including
                    ' a duplicate key in XEFingerPrints. The outer catch rethrows it, which stops
                    ' the loop, so later targets are not processed.
                    Throw New Exception("No se pudo establecer conexión con el equipo remoto (ACSREADER)")

                End Try

                '------------------------------------------------------------------------------

                ProcessFingerPrints()
            Next

        Catch ex As Exception
            ' Exceptions from any target, or from ProcessFingerPrints, end the whole loop.
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Compara las huellas digitales de SoftKey con las de XEngine y determina 
    ''' si se modifican, se insertan o se mantienen iguales
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcessFingerPrints()

        Try


            '***************************************************************************************
            '***************************************************************************************
            '***************************************************************************************
            '***************************************************************************************
            Logger.i("Alistar Procesar registros modificados AcsFingerPrints", _EnableLog, New System.Diagnostics.StackFrame(True))
            ' Changed ids are collected first, so the full rows, including FGP_FINGERPRINT, are
            ' fetched only for templates whose versions differ.
            Dim FingerPrintsAux As New List(Of Long)

            For Each entry As DictionaryEntry In Me.AcsFingerPrints
                If Me.XEFingerPrints.ContainsKey(entry.Key) Then
                    ' Versions are compared as text. For example, Acs version 4 against target
                    ' version 3 gives "4" <> "3", so the id is queued, while equal versions are
                    ' skipped.
                    If entry.Value.ToString <> Me.XEFingerPrints(entry.Key).ToString Then


                        FingerPrintsAux.Add(entry.Key)
                    End If
                End If
            Next
            ' When nothing changed, no query is sent.
            If FingerPrintsAux.Count > 0 Then
                Logger.i($"Procesar {FingerPrintsAux.Count} registros modificados _AcsContext.TMTN_FINGERPRINTS", _EnableLog, New System.Diagnostics.StackFrame(True))
                FingerPrintsLoad = New TMTN_FINGERPRINTS
                ' No FGP_DELETED filter here, but the ids come from AcsFingerPrints, which held
                ' only rows that were live at load time.
                Dim AcsLoadFingerPrintsQuery = From o In _AcsContext.TMTN_FINGERPRINTS
                                               Where FingerPrintsAux.Contains(o.FGP_ID)
                                               Select o

                ' SaveChanges runs once per row, so each update commits on its own. A failure part
                ' way leaves the earlier rows already saved on the target.
                For Each o In AcsLoadFingerPrintsQuery
                    ' The key was taken from XEFingerPrints, which holds the reader's rows for the
                    ' person, a row marked deleted too. Find returns the entity the context tracks,
                    ' so the field copies below become an update on SaveChanges.
                    FingerPrintsLoad = _XEContext.TMTN_FINGERPRINTS.Find(o.FGP_ID)
                    ' FGP_ID is copied even though Find already matched on it. Only the other
                    ' columns can actually change.
                    FingerPrintsLoad.FGP_ID = o.FGP_ID
                    FingerPrintsLoad.FGP_PERSON_ID = o.FGP_PERSON_ID
                    FingerPrintsLoad.FGP_DEVICETYPE_ID = o.FGP_DEVICETYPE_ID
                    FingerPrintsLoad.FGP_FINGERPRINT = o.FGP_FINGERPRINT
                    FingerPrintsLoad.FGP_CREATED_BY = o.FGP_CREATED_BY
                    FingerPrintsLoad.FGP_CREATED_ON = o.FGP_CREATED_ON
                    FingerPrintsLoad.FGP_MODIFIED_BY = o.FGP_MODIFIED_BY
                    FingerPrintsLoad.FGP_MODIFIED_ON = o.FGP_MODIFIED_ON
                    FingerPrintsLoad.FGP_VERSION = o.FGP_VERSION
                    ' Copying FGP_DELETED means a target row marked deleted becomes live again
                    ' when the Acs row is live.
                    FingerPrintsLoad.FGP_DELETED = o.FGP_DELETED

                    '-------------------------------------------------------------------------------------
                    Logger.i($"Inicio _XEContext.SaveChanges() TMTN_FINGERPRINTS {FingerPrintsLoad.FGP_ID}", _EnableLog, New System.Diagnostics.StackFrame(True))
                    '-------------------------------------------------------------------------------------
                    _XEContext.SaveChanges()
                    '-------------------------------------------------------------------------------------
                    Logger.i($"Fin _XEContext.SaveChanges() TMTN_FINGERPRINTS {FingerPrintsLoad.FGP_ID}", _EnableLog, New System.Diagnostics.StackFrame(True))
                    '-------------------------------------------------------------------------------------

                Next
            End If
            '***************************************************************************************
            '***************************************************************************************
            '***************************************************************************************
            '***************************************************************************************
            Logger.i("Alistar Procesar registros nuevos AcsFingerPrints", _EnableLog, New System.Diagnostics.StackFrame(True))
            ' Ids in AcsFingerPrints with no entry in XEFingerPrints are new. For example, Acs
            ' {1:v2, 2:v1} against target {1:v1} gives an update for 1 and an insert for 2.
            Dim FingerPrintsAddAux As New List(Of Long)
            For Each entry As DictionaryEntry In Me.AcsFingerPrints
                If Not Me.XEFingerPrints.ContainsKey(entry.Key) Then
                    FingerPrintsAddAux.Add(entry.Key)
                End If
            Next
            ' When every Acs id already exists on the target, the insert query is skipped.
            If FingerPrintsAddAux.Count > 0 Then
                Logger.i($"Procesar {FingerPrintsAddAux.Count} registros nuevos AcsFingerPrints", _EnableLog, New System.Diagnostics.StackFrame(True))
                ' Reloads the complete Acs rows for the new ids, since AcsFingerPrints holds only
                ' id and version.
                Dim FingerPrintsAddQuery = From o In _AcsContext.TMTN_FINGERPRINTS
                                           Where FingerPrintsAddAux.Contains(o.FGP_ID)
                                           Select o

                For Each o In FingerPrintsAddQuery

                    ' A fresh entity is needed for each row, because reusing one instance would
                    ' re-add an already tracked object instead of a new row.
                    FingerPrintsLoad = New TMTN_FINGERPRINTS
                    FingerPrintsLoad.FGP_ID = o.FGP_ID
                    FingerPrintsLoad.FGP_PERSON_ID = o.FGP_PERSON_ID
                    FingerPrintsLoad.FGP_DEVICETYPE_ID = o.FGP_DEVICETYPE_ID
                    FingerPrintsLoad.FGP_FINGERPRINT = o.FGP_FINGERPRINT
                    FingerPrintsLoad.FGP_CREATED_BY = o.FGP_CREATED_BY
                    FingerPrintsLoad.FGP_CREATED_ON = o.FGP_CREATED_ON
                    FingerPrintsLoad.FGP_MODIFIED_BY = o.FGP_MODIFIED_BY
                    FingerPrintsLoad.FGP_MODIFIED_ON = o.FGP_MODIFIED_ON
                    FingerPrintsLoad.FGP_VERSION = o.FGP_VERSION
                    FingerPrintsLoad.FGP_DELETED = o.FGP_DELETED

                    ' Add marks the entity for insert, and the SaveChanges that follows writes it
                    ' at once, so each insert also commits separately.
                    _XEContext.TMTN_FINGERPRINTS.Add(FingerPrintsLoad)
                    '-------------------------------------------------------------------------------------
                    Logger.i($"Inicio _XEContext.SaveChanges() TMTN_FINGERPRINTS {FingerPrintsLoad.FGP_ID}", _EnableLog, New System.Diagnostics.StackFrame(True))
                    '-------------------------------------------------------------------------------------
                    _XEContext.SaveChanges()
                    '-------------------------------------------------------------------------------------
                    Logger.i($"Fin _XEContext.SaveChanges() TMTN_FINGERPRINTS {FingerPrintsLoad.FGP_ID}", _EnableLog, New System.Diagnostics.StackFrame(True))
                    '-------------------------------------------------------------------------------------

                Next
            End If
            '***************************************************************************************
            '***************************************************************************************
            '***************************************************************************************
            '***************************************************************************************
            '---------------------------------------------------------------------------------
            Logger.i("Fin de TMTN_FINGERPRINTS", _EnableLog, New System.Diagnostics.StackFrame(True))
            '---------------------------------------------------------------------------------
        Catch ex As Exception
            ' Any failure in either pass reaches the calling LoadFingerPrints overload, which
            ' rethrows it again.
            Throw ex
        End Try

    End Sub

End Class
