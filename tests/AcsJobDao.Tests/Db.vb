Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports Oracle.ManagedDataAccess.Client

''' <summary>Test data in the control ("acs") and reader ("acsreader") databases that db/mariadb.sh loads.</summary>
Module Db
    ''' <summary>
    ''' Every flow row SyncFlowTo writes gets this as SFW_LOCALHOST_UID. Each Dao in the sync tests
    ''' is built with it, so those Daos use exactly the flows set up here.
    ''' </summary>
    Public Const Machine As String = "TEST-MACHINE"

    ''' <summary>
    ''' Each call opens a new connection with the acs account. The caller owns it and must dispose
    ''' it, as Scalar does with Using.
    ''' </summary>
    Public Function Open(Database As String) As OracleConnection
        Dim c As New OracleConnection($"Data Source=127.0.0.1:13306/{Database};User Id=acs;Password=acs_pw")
        c.Open()
        Return c
    End Function

    ''' <summary>
    ''' Values are bound in order as P0, P1, and so on, to match the :P0-style markers in Sql. Each
    ''' call uses its own connection, so no transaction spans two calls. Returns the first column of
    ''' the first row, or Nothing when no row comes back.
    ''' </summary>
    Public Function Scalar(Database As String, Sql As String, ParamArray Values() As Object) As Object
        Using c = Open(Database), cmd As New OracleCommand(Sql, c)
            For i = 0 To Values.Length - 1
                cmd.Parameters.Add(New OracleParameter("P" & i, Values(i)))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    Public Sub Exec(Database As String, Sql As String, ParamArray Values() As Object)
        ' ExecuteScalar runs DELETE, INSERT and UPDATE statements too; the result is dropped.
        Scalar(Database, Sql, Values)
    End Sub

    ''' <summary>Readers sync flows (ids 900 on) for this test machine to the reader database, its password as Crypto.Decrypt(.., Key) reads it.</summary>
    Public Sub SyncFlowTo(Key As String, Optional Readers As Integer = 1)
        ' This machine's flows are cleared first, so a call replaces the flows rather than adding
        ' to them. SyncFlowTo(k, 2) after SyncFlowTo(k) leaves exactly ids 900 and 901.
        Exec("acs", "DELETE FROM TMTN_SYNC_FLOW WHERE SFW_LOCALHOST_UID = :P0", Machine)
        For i = 0 To Readers - 1
            ' Every flow points at the same acsreader database, so with Readers = 2 two flows feed
            ' one database.
            Exec("acs", "INSERT INTO TMTN_SYNC_FLOW (SFW_ID, SFW_NAME, SFW_LOCALHOST_UID, SFW_HOSTNAME, SFW_PORT, SFW_SERVICE_NAME, SFW_USERNAME, SFW_PASSWORD, SFW_ENABLED, SFW_CREATED_ON, SFW_MODIFIED_ON, SFW_VERSION, SFW_DELETED) VALUES (:P0, :P1, :P2, :P3, :P4, :P5, :P6, :P7, :P8, NOW(), NOW(), :P9, :P10)",
             900 + i, "test", Machine, "127.0.0.1", "13306", "acsreader", "ACSREADER", Encrypt("reader_pw", Key), "Y", 1, "N")
        Next
    End Sub

    Private Function Encrypt(Text As String, Key As String) As String
        Using a = Aes.Create(), sha = SHA256.Create()
            ' The AES key is the SHA-256 of the key text (32 bytes), and the random IV goes in
            ' front of the ciphertext. For "reader_pw" (9 bytes, padded to one 16-byte block) that
            ' is 32 bytes, or 44 Base64 characters.
            a.Key = sha.ComputeHash(Encoding.UTF8.GetBytes(Key))
            Dim Data = Encoding.UTF8.GetBytes(Text)
            Return Convert.ToBase64String(a.IV.Concat(a.CreateEncryptor().TransformFinalBlock(Data, 0, Data.Length)).ToArray())
        End Using
    End Function

    Public Sub Person(Id As Long, Name As String, Version As Long)
        Exec("acs", "DELETE FROM TMTN_PERSONS WHERE PER_ID = :P0", Id)
        ' Deleting first lets a test rewrite a person with a higher version. :P1 (1) fills both
        ' the uid type and the gender, and PER_UID is "U" plus the id, e.g. "U1001".
        Exec("acs", "INSERT INTO TMTN_PERSONS (PER_ID, PER_UID_TYPE_ID, PER_UID, PER_NAME, PER_GENDER_ID, PER_ENABLED, PER_CREATED_ON, PER_MODIFIED_ON, PER_VERSION, PER_DELETED) VALUES (:P0, :P1, :P2, :P3, :P1, :P4, NOW(), NOW(), :P5, :P6)", Id, 1, "U" & Id, Name, "Y", Version, "N")
    End Sub
End Module
