' Runs filtered, sorted and paged queries over four record views through an AcsContext handed in
' by the caller, and sends a single update through a stored procedure. Most list methods have a
' count method with the same Where clause, so a caller can fetch a page with one and the total row
' count with the other. The two clauses must stay identical or the totals will not match the
' pages. Each query stays composable until ToList or Count, so filtering, sorting and paging all
' run in the database as one query.
Imports System.Data.Entity
Imports System.Data.Entity.Core.Objects
Imports Oracle.ManagedDataAccess.Client
Imports System.Data
Imports Oracle.ManagedDataAccess.Types

Public Class TrecRecordsDao
    ''' <summary>
    ''' Shared by every method. This class neither creates nor disposes it, so its lifetime belongs
    ''' to the caller.
    ''' </summary>
    Private Context As AcsContext

    Public Sub New(ByVal Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetList(ByVal BranchId As Long, ByVal CityId As Long, ByVal RecUid As String,
                        ByVal Name As String, ByVal RecDateStart As Date, ByVal RecDateEnd As Date,
                        ByVal Skip As Long, ByVal Take As Long, ByVal SortExpression As String) As List(Of VREC_RECORDS_VO1)

        Dim _Result As List(Of VREC_RECORDS_VO1)
        Try
            ' Each Or clause turns its filter off when the argument is empty: RecUid or Name as
            ' Nothing, CityId or BranchId as 0, or RecDateStart left at the default Date value.
            ' For example, CityId = 5 with BranchId = 0 returns every branch in city 5. The date
            ' range includes both ends. RecDateEnd is ignored when RecDateStart is the default.
            ' The inner join drops records whose branch id has no TMTN_BRANCHES row, even when
            ' CityId is 0.
            Dim _Query = From o In Context.VREC_RECORDS_VO1
                         Join b In Context.TMTN_BRANCHES
                     On o.REC_BRANCH_ID Equals b.BRC_ID
                         Where (o.PER_UID = RecUid Or RecUid = Nothing) AndAlso (b.BRC_CITY_ID = CityId Or CityId = 0) _
                         AndAlso (o.REC_BRANCH_ID = BranchId Or BranchId = 0) AndAlso
                         (o.PER_NAME.ToUpper.Contains(Name.ToUpper) Or Name = Nothing) _
                         AndAlso ((o.REC_DATE >= RecDateStart And o.REC_DATE <= RecDateEnd) Or RecDateStart = Nothing)
                         Select o
            ' Util.OrderBy takes the query and the sort text and returns a reordered query. LINQ
            ' to Entities only supports Skip on sorted input, so a caller that pages must also
            ' pass a SortExpression.
            If SortExpression IsNot Nothing Then
                _Query = Util.OrderBy(_Query, SortExpression)
            End If
            ' Skip = 0 and Take = 0 together mean "all rows". Skip = 20 with Take = 10 returns
            ' rows 21 to 30. Skip = 20 with Take = 0 takes the Else branch, and Take(0) returns an
            ' empty list.
            If Take = 0 AndAlso Skip = 0 Then
                _Result = _Query.ToList
            Else
                _Result = _Query.Skip(Skip).Take(Take).ToList
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return _Result
    End Function

    Public Function GetListCount(ByVal BranchId As Long, ByVal CityId As Long, ByVal RecUid As String,
                          ByVal Name As String, ByVal RecDateStart As Date, ByVal RecDateEnd As Date) As Integer

        Dim _Result As Integer
        Try
            ' Must mirror the Where clause in GetList so that the count matches the rows being
            ' paged.
            Dim _Query = From o In Context.VREC_RECORDS_VO1
                         Join b In Context.TMTN_BRANCHES
                     On o.REC_BRANCH_ID Equals b.BRC_ID
                         Where (o.PER_UID = RecUid Or RecUid = Nothing) AndAlso (b.BRC_CITY_ID = CityId Or CityId = 0) _
                         AndAlso (o.REC_BRANCH_ID = BranchId Or BranchId = 0) AndAlso
                         (o.PER_NAME.ToUpper.Contains(Name.ToUpper) Or Name = Nothing) _
                         AndAlso ((o.REC_DATE >= RecDateStart And o.REC_DATE <= RecDateEnd) Or RecDateStart = Nothing)
                         Select o

            ' Count runs as a single aggregate query, so no rows are loaded.
            _Result = _Query.Count
        Catch ex As Exception
            Throw
        End Try
        Return _Result
    End Function


    Public Function GetList_VO2(ByVal BranchId As Long, ByVal PerType As String,
                        ByVal Skip As Long, ByVal Take As Long, ByVal SortExpression As String) As List(Of VREC_RECORDS_VO2)

        Dim _Result As List(Of VREC_RECORDS_VO2)
        Try
            ' Unlike GetList, BranchId has no zero wildcard, so only that branch's rows come back.
            ' A PerType of Nothing matches all types.
            Dim _Query = From o In Context.VREC_RECORDS_VO2
                         Where o.REC_BRANCH_ID = BranchId AndAlso (o.PER_TYPE = PerType Or PerType = Nothing)
                         Select o

            If SortExpression IsNot Nothing Then
                _Query = Util.OrderBy(_Query, SortExpression)
            End If
            ' Same paging rule as GetList: both zero returns everything, and paging needs a
            ' SortExpression.
            If Take = 0 AndAlso Skip = 0 Then
                _Result = _Query.ToList
            Else
                _Result = _Query.Skip(Skip).Take(Take).ToList
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return _Result
    End Function

    Public Function GetListCount_VO2(ByVal BranchId As Long, ByVal PerType As String) As Integer

        Dim _Result As Integer
        Try
            Dim _Query = From o In Context.VREC_RECORDS_VO2
                         Where o.REC_BRANCH_ID = BranchId AndAlso (o.PER_TYPE = PerType Or PerType = Nothing)
                         Select o
            _Result = _Query.Count
        Catch ex As Exception
            Throw
        End Try
        Return _Result
    End Function

    Public Function GetList_VO3(ByVal BranchId As Long, ByVal PerType As String,
                        ByVal Skip As Long, ByVal Take As Long, ByVal SortExpression As String) As List(Of VREC_RECORDS_VO3)

        Dim _Result As List(Of VREC_RECORDS_VO3)
        Try
            ' Same filter and paging rules as GetList_VO2, applied to the VREC_RECORDS_VO3 view.
            Dim _Query = From o In Context.VREC_RECORDS_VO3
                         Where o.REC_BRANCH_ID = BranchId AndAlso (o.PER_TYPE = PerType Or PerType = Nothing)
                         Select o

            If SortExpression IsNot Nothing Then
                _Query = Util.OrderBy(_Query, SortExpression)
            End If
            If Take = 0 AndAlso Skip = 0 Then
                _Result = _Query.ToList
            Else
                _Result = _Query.Skip(Skip).Take(Take).ToList
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return _Result
    End Function

    Public Function GetListCount_VO3(ByVal BranchId As Long, ByVal PerType As String) As Integer

        Dim _Result As Integer
        Try
            Dim _Query = From o In Context.VREC_RECORDS_VO3
                         Where o.REC_BRANCH_ID = BranchId AndAlso (o.PER_TYPE = PerType Or PerType = Nothing)
                         Select o
            _Result = _Query.Count
        Catch ex As Exception
            Throw
        End Try
        Return _Result
    End Function

    Public Sub Update(ByVal Id As Long, ByVal o As TREC_RECORDS, ByVal UName As String)

        Try
            ' Output parameter for the procedure's status message. Its empty initial value sets
            ' the parameter's type to String.
            Dim _Result As New ObjectParameter("p_msg", "")
            ' Only REC_INCIDENCE_TYPE_ID is read from o. The other fields of the entity are not
            ' passed to the procedure.
            Context.SP_RECORD_CHECK_OUT(Id, o.REC_INCIDENCE_TYPE_ID, UName, _Result)
            ' Any message other than EXIT_SUCCESS becomes the text of the thrown exception, so the
            ' procedure's own error reaches the caller.
            If _Result.Value <> "EXIT_SUCCESS" Then
                Throw New Exception(_Result.Value)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    Public Function GetList_Reports(ByVal RecUid As String,
                        ByVal RecDateStart As Date, ByVal RecDateEnd As Date) As List(Of VREC_RECORDS_VO1)

        Dim _Result As List(Of VREC_RECORDS_VO1)
        Try
            ' RecUid is required here and has no Nothing wildcard. The date filter follows the
            ' same rule as in GetList.
            Dim _Query = From o In Context.VREC_RECORDS_VO1
                         Where (o.PER_UID = RecUid) AndAlso
                         ((o.REC_DATE >= RecDateStart And o.REC_DATE <= RecDateEnd) Or RecDateStart = Nothing)
                         Select o
            ' Newest REC_ID first. This method does no paging, so every matching row is loaded.
            _Query = _Query.OrderByDescending(Function(o) o.REC_ID)
            _Result = _Query.ToList
        Catch ex As Exception
            Throw ex
        End Try
        Return _Result
    End Function

    Public Function GetList_Vo4(ByVal BranchId As Long, ByVal CityId As Long, ByVal RecUid As String,
                        ByVal Name As String, ByVal RecDateStart As Date, ByVal RecDateEnd As Date,
                        ByVal Skip As Long, ByVal Take As Long, ByVal SortExpression As String) As List(Of VREC_RECORDS_VO4)

        Dim _Result As List(Of VREC_RECORDS_VO4)
        Try
            ' Same filters, join and paging rules as GetList, run against the VREC_RECORDS_VO4
            ' view.
            Dim _Query = From o In Context.VREC_RECORDS_VO4
                         Join b In Context.TMTN_BRANCHES
                     On o.REC_BRANCH_ID Equals b.BRC_ID
                         Where (o.PER_UID = RecUid Or RecUid = Nothing) AndAlso (b.BRC_CITY_ID = CityId Or CityId = 0) _
                         AndAlso (o.REC_BRANCH_ID = BranchId Or BranchId = 0) AndAlso
                         (o.PER_NAME.ToUpper.Contains(Name.ToUpper) Or Name = Nothing) _
                         AndAlso ((o.REC_DATE >= RecDateStart And o.REC_DATE <= RecDateEnd) Or RecDateStart = Nothing)
                         Select o
            If SortExpression IsNot Nothing Then
                _Query = Util.OrderBy(_Query, SortExpression)
            End If
            If Take = 0 AndAlso Skip = 0 Then
                _Result = _Query.ToList
            Else
                _Result = _Query.Skip(Skip).Take(Take).ToList
            End If
        Catch ex As Exception
            Throw ex
        End Try
        Return _Result
    End Function

    Public Function GetListCount_VO4(ByVal BranchId As Long, ByVal CityId As Long, ByVal RecUid As String,
                          ByVal Name As String, ByVal RecDateStart As Date, ByVal RecDateEnd As Date) As Integer

        Dim _Result As Integer
        Try
            ' Must mirror the Where clause in GetList_Vo4 so that the count matches its pages.
            Dim _Query = From o In Context.VREC_RECORDS_VO4
                         Join b In Context.TMTN_BRANCHES
                     On o.REC_BRANCH_ID Equals b.BRC_ID
                         Where (o.PER_UID = RecUid Or RecUid = Nothing) AndAlso (b.BRC_CITY_ID = CityId Or CityId = 0) _
                         AndAlso (o.REC_BRANCH_ID = BranchId Or BranchId = 0) AndAlso
                         (o.PER_NAME.ToUpper.Contains(Name.ToUpper) Or Name = Nothing) _
                         AndAlso ((o.REC_DATE >= RecDateStart And o.REC_DATE <= RecDateEnd) Or RecDateStart = Nothing)
                         Select o

            _Result = _Query.Count
        Catch ex As Exception
            Throw
        End Try
        Return _Result
    End Function
End Class
