Imports AcsJobDao

''' <summary>
''' Example of AcsJobDao on the databases of App.config (control "acs", reader "acsreader"):
'''   init                       SchemaValidated, then InitializeProperties with the branch of Utils.GetBranchId
'''   sync MACHINE_ID PERSON_ID  LoadPersons, LoadEmployees, LoadVisits and LoadFingerPrints of the person through
'''                              the machine's sync flows, each followed by what it left in the reader for the person
''' </summary>
Module Program

    Function Main(args() As String) As Integer
        If args.Length = 1 AndAlso args(0) = "init" Then
            Dim service As New ServiceXESys
            Console.WriteLine("SchemaValidated: " & service.SchemaValidated())
            Dim branchId As Long = Utils.GetBranchId()
            Try
                service.InitializeProperties(New Hashtable From {{"BranchId", branchId}})
                Console.WriteLine("InitializeProperties: BRANCH_ID " & branchId & " stored in the reader")
            Catch ex As Exception
                Console.WriteLine("InitializeProperties: " & ex.GetBaseException().Message)
                Return 1
            End Try
            Return 0
        ElseIf args.Length = 3 AndAlso args(0) = "sync" Then
            Dim machineId As String = args(1), perId As Long = CLng(args(2)), branchId As Long = Utils.GetBranchId()
            Dim ok As Boolean =
                Job("LoadPersons", Sub() Call New TmtnPersonsDao(False, branchId, machineId).LoadPersons(perId),
                    Function(xe) xe.TMTN_PERSONS.Where(Function(o) o.PER_ID = perId).ToList().Select(Function(o) $"person {o.PER_ID} '{o.PER_NAME}' version {o.PER_VERSION}")) And
                Job("LoadEmployees", Sub() Call New TmtnEmployeesDao(False, branchId, machineId).LoadEmployees(perId),
                    Function(xe) xe.TMTN_EMPLOYEES.Where(Function(o) o.EMP_PERSON_ID = perId).ToList().Select(Function(o) $"employee {o.EMP_ID} '{o.EMP_EMAIL}' version {o.EMP_VERSION}")) And
                Job("LoadVisits", Sub() Call New TrecVisitsDao(False, branchId, machineId).LoadVisits(perId),
                    Function(xe) xe.TREC_VISITS.Where(Function(o) o.VST_PERSON_ID = perId).ToList().Select(Function(o) $"visit {o.VST_ID} '{o.VST_REASON}' version {o.VST_VERSION}")) And
                Job("LoadFingerPrints", Sub() Call New TmtnFingerPrintsDao(False, branchId, machineId).LoadFingerPrints(perId),
                    Function(xe) xe.TMTN_FINGERPRINTS.Where(Function(o) o.FGP_PERSON_ID = perId).ToList().Select(Function(o) $"fingerprint {o.FGP_ID} of {o.FGP_FINGERPRINT?.Length} bytes version {o.FGP_VERSION}"))
            Return If(ok, 0, 1)
        End If
        Console.WriteLine("usage: AcsJobDaoExample.exe init | sync MACHINE_ID PERSON_ID")
        Return 2
    End Function

    ''' <summary>Runs one DAO job and prints the person's rows in the reader afterwards (EntitiesXEControl), or the job's error.</summary>
    Function Job(name As String, load As Action, rows As Func(Of EntitiesXEControl, IEnumerable(Of String))) As Boolean
        Try
            load()
            Using xe As New EntitiesXEControl
                Dim left As List(Of String) = rows(xe).ToList()
                Console.WriteLine(name & ": " & If(left.Count = 0, "nothing in the reader", String.Join("; ", left)))
            End Using
            Return True
        Catch ex As Exception
            Console.WriteLine(name & ": " & ex.GetBaseException().Message)
            Return False
        End Try
    End Function

End Module
