Imports System.Security.Cryptography
Imports System.Text
Imports Oracle.ManagedDataAccess.Client
Imports Xunit

' The tests share the control database that db/mariadb.sh loads (schema and seed); they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Raw SQL on the control ("acs") and reader ("acsreader") databases, for rows that only the readers write and for checks.</summary>
Module Db
    Public Function SqlValue(Database As String, Sql As String, ParamArray Values() As Object) As Object
        Using c As New OracleConnection($"Data Source=127.0.0.1:13306/{Database};User Id=acs;Password=acs_pw"), cmd As New OracleCommand(Sql, c)
            c.Open()
            For i = 0 To Values.Length - 1
                cmd.Parameters.Add(New OracleParameter("P" & i, Values(i)))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Sub SqlExec(Database As String, Sql As String, ParamArray Values() As Object)
        SqlValue(Database, Sql, Values)
    End Sub

    Public Function Scalar(Sql As String, ParamArray Values() As Object) As Object
        Return SqlValue("acs", Sql, Values)
    End Function

    ''' <summary>
    ''' The one enabled sync flow of a test machine, to the reader database: its password as AcsJobDao.Crypto.Decrypt
    ''' reads it with Key, the key the pushing DAO passes.
    ''' </summary>
    Public Sub SyncFlowTo(Id As Long, Name As String, Machine As String, Key As String)
        Dim Password As String
        Using a = Aes.Create(), sha = SHA256.Create()
            a.Key = sha.ComputeHash(Encoding.UTF8.GetBytes(Key))
            Dim Data = Encoding.UTF8.GetBytes("reader_pw")
            Password = Convert.ToBase64String(a.IV.Concat(a.CreateEncryptor().TransformFinalBlock(Data, 0, Data.Length)).ToArray())
        End Using
        SqlExec("acs", "DELETE FROM TMTN_SYNC_FLOW WHERE SFW_LOCALHOST_UID = :P0", Machine)
        SqlExec("acs", "INSERT INTO TMTN_SYNC_FLOW (SFW_ID, SFW_NAME, SFW_LOCALHOST_UID, SFW_HOSTNAME, SFW_PORT, SFW_SERVICE_NAME, SFW_USERNAME, SFW_PASSWORD, SFW_ENABLED, SFW_CREATED_ON, SFW_MODIFIED_ON, SFW_VERSION, SFW_DELETED) VALUES (:P0, :P1, :P2, '127.0.0.1', '13306', 'acsreader', 'ACSREADER', :P3, 'Y', NOW(), NOW(), 1, 'N')", Id, Name, Machine, Password)
    End Sub
End Module
