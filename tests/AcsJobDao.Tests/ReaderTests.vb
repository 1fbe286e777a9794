Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Sharing the "db" collection with SyncTests keeps xUnit from running these tests at the same time
''' as those, which use the same databases.
''' </summary>
<Collection("db")>
Public Class ReaderTests

    <Fact>
    Public Sub SchemaValidated_FindsTheReaderAccount()
        Assert.True(New ServiceXESys().SchemaValidated())
    End Sub

    <Fact>
    Public Sub InitializeProperties_StoresTheBranch()
        ' Emptying the table first means the read below can find only the row that
        ' InitializeProperties writes.
        Db.Exec("acsreader", "DELETE FROM DB_PROPERTIES")
        Call New ServiceXESys().InitializeProperties(New Hashtable From {{"BranchId", 7L}})
        ' The Long 7 is read back as the text "7". KEY and VALUE are quoted as identifiers.
        Assert.Equal("7", Db.Scalar("acsreader", "SELECT ""VALUE"" FROM DB_PROPERTIES WHERE ""KEY"" = :P0", "BRANCH_ID"))
    End Sub

    <Fact>
    Public Sub GetBranchId_ReadsTheRegistry()
        ' The test writes a key under HKLM and deletes it again, so it needs rights to both.
        Using k = Registry.LocalMachine.CreateSubKey("SOFTWARE\WOW6432Node\ACSReader")
            k.SetValue("BranchId", 12)
        End Using
        Assert.Equal(12L, Utils.GetBranchId())
        Registry.LocalMachine.DeleteSubKey("SOFTWARE\WOW6432Node\ACSReader")
        Assert.Equal(0L, Utils.GetBranchId())
    End Sub

End Class
