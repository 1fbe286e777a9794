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
        SqlExec("acs", "INSERT INTO TMTN_SYNC_FLOW (SFW_ID, SFW_NAME, SFW_LOCALHOST_UID, SFW_HOSTNAME, SFW_PORT, SFW_SERVICE_NAME, SFW_USERNAME, SFW_PASSWORD, SFW_ENABLED, SFW_CREATED_ON, SFW_MODIFIED_ON, SFW_VERSION, SFW_DELETED) VALUES (:P0, :P1, :P2, :P3, :P4, :P5, :P6, :P7, :P8, NOW(), NOW(), :P9, :P10)",
                Id, Name, Machine, "127.0.0.1", "13306", "acsreader", "ACSREADER", Password, "Y", 1, "N")
    End Sub

    ''' <summary>A new person (a visitor) with an id number of its own; gives back its PER_ID.</summary>
    Public Function NewVisitor(Name As String, Optional Photo As Byte() = Nothing) As Long
        Dim Id = CLng(Scalar("SELECT TMTN_PERSONS_SEQ.NEXTVAL FROM DUAL"))
        Scalar("INSERT INTO TMTN_PERSONS (PER_ID, PER_UID_TYPE_ID, PER_UID, PER_NAME, PER_GENDER_ID, PER_PHOTO, PER_ENABLED, PER_CREATED_BY, PER_CREATED_ON, PER_MODIFIED_BY, PER_MODIFIED_ON, PER_VERSION, PER_DELETED) VALUES (:P0, :P1, :P2, :P3, :P4, :P5, :P6, :P7, NOW(), :P8, NOW(), :P9, :P10)",
               Id, 1, "9" & Id, Name, 1, If(Photo, CType(DBNull.Value, Object)), "Y", "admin", "admin", 1, "N")
        Return Id
    End Function

    ''' <summary>A person with no employee (any earlier employee of that id is removed from both databases).</summary>
    Public Sub NewPerson(Id As Long, Uid As String, FirstName As String, LastName As String)
        SqlExec("acs", "DELETE FROM TMTN_PERSONS WHERE PER_ID = :P0 OR PER_UID = :P1", Id, Uid)
        SqlExec("acs", "DELETE FROM TMTN_EMPLOYEES WHERE EMP_PERSON_ID = :P0", Id)
        SqlExec("acsreader", "DELETE FROM TMTN_EMPLOYEES WHERE EMP_PERSON_ID = :P0", Id)
        SqlExec("acs", "INSERT INTO TMTN_PERSONS (PER_ID, PER_UID_TYPE_ID, PER_UID, PER_FIRST_NAME, PER_LAST_NAME, PER_NAME, PER_GENDER_ID, PER_CITY_ID, PER_ENABLED, PER_CREATED_ON, PER_MODIFIED_ON, PER_VERSION, PER_DELETED) VALUES (:P0, :P1, :P2, :P3, :P4, :P5, :P6, :P7, :P8, NOW(), NOW(), :P9, :P10)",
                Id, 1, Uid, FirstName, LastName, FirstName & " " & LastName, 1, 1, "Y", 1, "N")
    End Sub
End Module
