Imports ACSControl
Imports Xunit

''' <summary>The query screens' DAOs: sequences, soft deletes, paging with the grid's sort, empty filter boxes.</summary>
Public Class QueryTests

    <Fact>
    Public Sub AMenuItemTakesItsIdFromTheSequenceAndADeleteOnlyMarksIt()
        Using Context As New AcsContext
            Dim Dao As New TmtnMenuItemsDao(Context)
            Dim Item As New TMTN_MENU_ITEMS With {.MIT_NAME = "Prueba " & DateTime.Now.Ticks, .MIT_OBJECT_NAME = "QueryVisitsForm", .MIT_OBJECT_TYPE = "WF",
                                                 .MIT_ROOT_ID = 2, .MIT_TYPE_ID = 1, .MIT_SEQUENCE = 299, .MIT_SHOWDIALOG = "N"}
            Dao.Create(Item, "admin")
            Context.SaveChanges()
            Assert.True(Item.MIT_ID >= 10000)
            Assert.Equal(1, Dao.GetListCount(Item.MIT_NAME, Nothing, "", 0))

            Dao.Delete(Item.MIT_ID, "admin")
            Context.SaveChanges()
            Assert.Equal(0, Dao.GetListCount(Item.MIT_NAME, Nothing, "", 0))
            Assert.Equal("Y", Db.Scalar("SELECT MIT_DELETED FROM TMTN_MENU_ITEMS WHERE MIT_ID = :P0", Item.MIT_ID))
        End Using
    End Sub

    <Fact>
    Public Sub TheMenuItemsPageFollowsTheGridsSortAndEmptyBoxesFilterNothing()
        Using Context As New AcsContext
            Dim Dao As New TmtnMenuItemsDao(Context)
            Dim All = Dao.GetList_ctl("", Nothing, "", 0, 0, 0, "MIT_NAME Asc,MIT_ID Desc")
            Assert.Equal(Dao.GetListCount("", Nothing, "", 0), All.Count)
            Assert.True(All.Count >= 18)
            ' Same name: the higher id first (the "Empleados" entry 5 and its item 51).
            Assert.Equal({51L, 5L}, All.Take(2).Select(Function(i) i.MIT_ID))

            Dim Page = Dao.GetList_ctl("", Nothing, "", 0, 2, 5, "MIT_NAME Asc,MIT_ID Desc")
            Assert.Equal(All.Skip(2).Take(5).Select(Function(i) i.MIT_ID), Page.Select(Function(i) i.MIT_ID))

            ' No sort chosen in the grid: by the first column.
            Assert.Equal({1L, 2L, 3L}, Dao.GetList_ctl("", Nothing, "", 0, 0, 3, "").Select(Function(i) i.MIT_ID))
            Assert.Equal(2, Dao.GetListCount("Visitas", Nothing, "", 0))
        End Using
    End Sub

    <Fact>
    Public Sub RecordsFilterByTheFilledBoxesOnly()
        Using Context As New AcsContext
            Dim Dao As New TrecRecordsDao(Context)
            Dim All = Dao.GetListCount(0, 0, "", "", Nothing, Nothing)
            Assert.True(All >= 6)
            Assert.Equal(All, Dao.GetList(0, 0, "", "", Nothing, Nothing, 0, 0, "").Count)
            Assert.Equal(2, Dao.GetListCount(0, 1, "52100200", "", Nothing, Nothing))
            Assert.Equal(1, Dao.GetListCount(2, 0, "", "pérez", Nothing, Nothing))
            Assert.Equal(2, Dao.GetList_Vo4(1, 0, "52100200", "", Date.Today.AddDays(-1), Date.Today, 0, 0, "").Count)
        End Using
    End Sub

    <Fact>
    Public Sub AManualExitClosesTheOpenRecordOnce()
        Db.Scalar("DELETE FROM TREC_RECORDS WHERE REC_ID = :P0", 9001L)
        Db.Scalar("INSERT INTO TREC_RECORDS (REC_ID, REC_BRANCH_ID, REC_PERSON_ID, REC_DATE, REC_CHECK_IN) VALUES (:P0, 3, 1, CURDATE(), NOW())", 9001L)
        Using Context As New AcsContext
            Dim Dao As New TrecRecordsDao(Context)
            Assert.Contains(Dao.GetList_VO3(3, "E", 0, 0, Nothing), Function(r) r.REC_ID = 9001)

            Dao.Update(9001, New TREC_RECORDS With {.REC_INCIDENCE_TYPE_ID = 2}, "admin")
            Assert.DoesNotContain(Dao.GetList_VO3(3, Nothing, 0, 0, Nothing), Function(r) r.REC_ID = 9001)
            Dim Closed = Dao.GetList_Reports("52100200", Nothing, Nothing).Single(Function(r) r.REC_ID = 9001)
            Assert.Equal(2L, Closed.REC_INCIDENCE_TYPE_ID)
            Assert.NotNull(Closed.REC_CHECK_OUT)

            Assert.Contains("ya tiene salida", Assert.Throws(Of Exception)(Sub() Dao.Update(9001, New TREC_RECORDS, "admin")).Message)
        End Using
    End Sub

    <Fact>
    Public Sub AVisitSavedWithItsPersonTakesThePersonsId()
        Using Context As New AcsContext
            Dim Dao As New TmtnVisitsDao(Context)
            Dim Visit As New TREC_VISITS With {.VST_BRANCH_ID = 1, .VST_EMPLOYEE_ID = 1, .VST_ORGANIZATION_ID = 1, .VST_REASON = "Auditoría",
                                              .VST_EFFECTIVE_DATE = Date.Today.AddDays(2)}
            Visit.TMTN_PERSONS = New TmtnPersonsDao(Context).GetByUid("1020304050", Nothing)
            Dao.Create(Visit, "admin")
            Context.SaveChanges()
            Assert.Equal(3L, Visit.VST_PERSON_ID)
            Assert.Equal("Ana Torres", Dao.GetByKey_ToPrint(Visit.VST_ID).PER_NAME)
            ' The same row through AcsJobDao's own model, in the same process (the visit is then pushed to the readers).
            Using Job As New AcsJobDao.EntitiesAcsControl
                Assert.Equal(3L, Job.TREC_VISITS.Find(Visit.VST_ID).VST_PERSON_ID)
            End Using

            Dao.Delete(Visit.VST_ID, "admin")
            Context.SaveChanges()
            Assert.Null(Dao.GetByKey(Visit.VST_ID))
        End Using
    End Sub

End Class
