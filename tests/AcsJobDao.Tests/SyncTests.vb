Imports Xunit

''' <summary>AcsJobDao's jobs: copying rows to a reader database through this machine's sync flow.</summary>
<Collection("db")>
Public Class SyncTests

    <Fact>
    Public Sub LoadPersons_CopiesNewAndChangedPersons()
        ' Each test rebuilds this machine's flows with its own key, so the tests do not depend on
        ' which one ran before.
        Db.SyncFlowTo("CRYPTO_KEY_PLACEHOLDER")
        ' Removing any leftover reader row makes the first load an insert, not an update of an old
        ' row.
        Db.Exec("acsreader", "DELETE FROM TMTN_PERSONS WHERE PER_ID = :P0", 1001)
        Db.Person(1001, "Ana Gomez", 1)
        ' LoadPersons is given the person id (a Long). The machine name passed to the constructor
        ' is what links this Dao to the flows just written.
        Call New TmtnPersonsDao(False, 1, Db.Machine).LoadPersons(1001L)
        Assert.Equal("Ana Gomez", Db.Scalar("acsreader", "SELECT PER_NAME FROM TMTN_PERSONS WHERE PER_ID = :P0", 1001))

        ' The name changes and the version goes from 1 to 2, so the second load has to replace the
        ' row the first load copied.
        Db.Person(1001, "Ana Gomez Ruiz", 2)
        Call New TmtnPersonsDao(False, 1, Db.Machine).LoadPersons(1001L)
        Assert.Equal("Ana Gomez Ruiz", Db.Scalar("acsreader", "SELECT PER_NAME FROM TMTN_PERSONS WHERE PER_ID = :P0", 1001))

        ' Two reader flows: each pass reads its own reader's rows, so the second does not fail on the first's.
        Db.SyncFlowTo("CRYPTO_KEY_PLACEHOLDER", 2)
        ' Version 3 with two flows: the same person is copied once for each flow, and both flows
        ' point at the same acsreader database.
        Db.Person(1001, "Ana Ruiz", 3)
        Call New TmtnPersonsDao(False, 1, Db.Machine).LoadPersons(1001L)
        Assert.Equal("Ana Ruiz", Db.Scalar("acsreader", "SELECT PER_NAME FROM TMTN_PERSONS WHERE PER_ID = :P0", 1001))
    End Sub

    <Fact>
    Public Sub LoadEmployees_CopiesThePersonsEmployees()
        Db.SyncFlowTo("<CRYPTO_KEY>")
        ' The employee is cleared in both databases, so the control row below is the only source
        ' and the reader starts empty.
        Db.Exec("acsreader", "DELETE FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", 2001)
        Db.Exec("acs", "DELETE FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", 2001)
        ' The row is keyed 2001 but belongs to person 1002, the id that LoadEmployees takes. :P2
        ' (1) fills branch, department, group, role and version.
        Db.Exec("acs", "INSERT INTO TMTN_EMPLOYEES (EMP_ID, EMP_PERSON_ID, EMP_BRANCH_ID, EMP_DEPARTMENT_ID, EMP_GROUP_ID, EMP_ROLE_ID, EMP_EMAIL, EMP_ENABLED, EMP_CREATED_ON, EMP_MODIFIED_ON, EMP_VERSION, EMP_DELETED) VALUES (:P0, :P1, :P2, :P2, :P2, :P2, :P3, :P4, NOW(), NOW(), :P2, :P5)", 2001, 1002, 1, "a@b.co", "Y", "N")
        Call New TmtnEmployeesDao(False, 1, Db.Machine).LoadEmployees(1002L)
        Assert.Equal("a@b.co", Db.Scalar("acsreader", "SELECT EMP_EMAIL FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", 2001))

        ' The values bind in order: P0 = 2001, P1 the new email, P2 = 2 as the higher version.
        Db.Exec("acs", "UPDATE TMTN_EMPLOYEES SET EMP_EMAIL = :P1, EMP_VERSION = :P2 WHERE EMP_ID = :P0", 2001, "c@d.co", 2)
        Call New TmtnEmployeesDao(False, 1, Db.Machine).LoadEmployees(1002L)
        Assert.Equal("c@d.co", Db.Scalar("acsreader", "SELECT EMP_EMAIL FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", 2001))

        ' Two flows to one reader database: the version-3 email must still arrive without the
        ' second pass failing.
        Db.SyncFlowTo("<CRYPTO_KEY>", 2)
        Db.Exec("acs", "UPDATE TMTN_EMPLOYEES SET EMP_EMAIL = :P1, EMP_VERSION = :P2 WHERE EMP_ID = :P0", 2001, "e@f.co", 3)
        Call New TmtnEmployeesDao(False, 1, Db.Machine).LoadEmployees(1002L)
        Assert.Equal("e@f.co", Db.Scalar("acsreader", "SELECT EMP_EMAIL FROM TMTN_EMPLOYEES WHERE EMP_ID = :P0", 2001))
    End Sub

    <Fact>
    Public Sub LoadVisits_CopiesThePersonsVisits()
        Db.SyncFlowTo("Crypt0")
        Db.Exec("acsreader", "DELETE FROM TREC_VISITS WHERE VST_ID = :P0", 3001)
        Db.Exec("acs", "DELETE FROM TREC_VISITS WHERE VST_ID = :P0", 3001)
        ' :P1 (1) fills branch, employee and version; the effective and created dates both come
        ' from NOW().
        Db.Exec("acs", "INSERT INTO TREC_VISITS (VST_ID, VST_BRANCH_ID, VST_PERSON_ID, VST_EMPLOYEE_ID, VST_REASON, VST_EFFECTIVE_DATE, VST_CREATED_ON, VST_MODIFIED_ON, VST_VERSION, VST_DELETED) VALUES (:P0, :P1, :P2, :P1, :P3, NOW(), NOW(), NOW(), :P1, :P4)", 3001, 1, 1003, "Reunion", "N")
        ' The visit is found through person 1003, not through its own id 3001.
        Call New TrecVisitsDao(False, 1, Db.Machine).LoadVisits(1003L)
        Assert.Equal("Reunion", Db.Scalar("acsreader", "SELECT VST_REASON FROM TREC_VISITS WHERE VST_ID = :P0", 3001))

        ' The reason and the version change together, here to 2.
        Db.Exec("acs", "UPDATE TREC_VISITS SET VST_REASON = :P1, VST_VERSION = :P2 WHERE VST_ID = :P0", 3001, "Entrega", 2)
        Call New TrecVisitsDao(False, 1, Db.Machine).LoadVisits(1003L)
        Assert.Equal("Entrega", Db.Scalar("acsreader", "SELECT VST_REASON FROM TREC_VISITS WHERE VST_ID = :P0", 3001))

        ' As in the other tests, two flows are set up before the version-3 change.
        Db.SyncFlowTo("Crypt0", 2)
        Db.Exec("acs", "UPDATE TREC_VISITS SET VST_REASON = :P1, VST_VERSION = :P2 WHERE VST_ID = :P0", 3001, "Retiro", 3)
        Call New TrecVisitsDao(False, 1, Db.Machine).LoadVisits(1003L)
        Assert.Equal("Retiro", Db.Scalar("acsreader", "SELECT VST_REASON FROM TREC_VISITS WHERE VST_ID = :P0", 3001))
    End Sub

    <Fact>
    Public Sub LoadFingerPrints_CopiesThePersonsTemplates()
        Db.SyncFlowTo("<encryption-key>")
        Db.Exec("acsreader", "DELETE FROM TMTN_FINGERPRINTS WHERE FGP_ID = :P0", 4001)
        Db.Exec("acs", "DELETE FROM TMTN_FINGERPRINTS WHERE FGP_ID = :P0", 4001)
        ' :P2 (1) is both the device type and the starting version. The template is a three-byte
        ' BLOB.
        Db.Exec("acs", "INSERT INTO TMTN_FINGERPRINTS (FGP_ID, FGP_PERSON_ID, FGP_DEVICETYPE_ID, FGP_FINGERPRINT, FGP_CREATED_ON, FGP_MODIFIED_ON, FGP_VERSION, FGP_DELETED) VALUES (:P0, :P1, :P2, :P3, NOW(), NOW(), :P2, :P4)", 4001, 1004, 1, New Byte() {1, 2, 3}, "N")
        Call New TmtnFingerPrintsDao(False, 1, Db.Machine).LoadFingerPrints(1004L)
        ' The check expects Scalar to return the stored BLOB as a Byte array, compared element by
        ' element.
        Assert.Equal(New Byte() {1, 2, 3}, Db.Scalar("acsreader", "SELECT FGP_FINGERPRINT FROM TMTN_FINGERPRINTS WHERE FGP_ID = :P0", 4001))

        ' The whole template is replaced by one byte, and the version goes to 2.
        Db.Exec("acs", "UPDATE TMTN_FINGERPRINTS SET FGP_FINGERPRINT = :P1, FGP_VERSION = :P2 WHERE FGP_ID = :P0", 4001, New Byte() {9}, 2)
        Call New TmtnFingerPrintsDao(False, 1, Db.Machine).LoadFingerPrints(1004L)
        Assert.Equal(New Byte() {9}, Db.Scalar("acsreader", "SELECT FGP_FINGERPRINT FROM TMTN_FINGERPRINTS WHERE FGP_ID = :P0", 4001))

        Db.SyncFlowTo("<encryption-key>", 2)
        Db.Exec("acs", "UPDATE TMTN_FINGERPRINTS SET FGP_FINGERPRINT = :P1, FGP_VERSION = :P2 WHERE FGP_ID = :P0", 4001, New Byte() {7}, 3)
        Call New TmtnFingerPrintsDao(False, 1, Db.Machine).LoadFingerPrints(1004L)
        Assert.Equal(New Byte() {7}, Db.Scalar("acsreader", "SELECT FGP_FINGERPRINT FROM TMTN_FINGERPRINTS WHERE FGP_ID = :P0", 4001))

        ' Through a reader's connection string: the templates of the persons in FingerPrintsFilter.
        Db.Exec("acs", "UPDATE TMTN_FINGERPRINTS SET FGP_FINGERPRINT = :P1, FGP_VERSION = :P2 WHERE FGP_ID = :P0", 4001, New Byte() {5}, 4)
        ' FingerPrintsFilter is keyed by the person id as a Long; the values are Nothing.
        Dim Dao As New TmtnFingerPrintsDao(False, 1, Db.Machine) With {.FingerPrintsFilter = New Hashtable From {{1004L, Nothing}}}
        ' This overload takes a connection string instead of a person id. The string uses the
        ' ACSREADER account and the plain password that SyncFlowTo stored encrypted.
        Dao.LoadFingerPrints("Data Source=127.0.0.1:13306/acsreader;User Id=ACSREADER;Password=reader_pw")
        Assert.Equal(New Byte() {5}, Db.Scalar("acsreader", "SELECT FGP_FINGERPRINT FROM TMTN_FINGERPRINTS WHERE FGP_ID = :P0", 4001))
    End Sub

End Class
