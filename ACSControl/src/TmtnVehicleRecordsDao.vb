' Reads and writes vehicle records through one Entity Framework context supplied by the caller.
' Lists and counts query the VREC_VEHICLE_RECORDS_VO1 set, while lookups and changes use the
' TREC_VEHICLE_RECORDS table, where deleting only sets a flag. Each list method has a count method
' with the same filter, so a caller can page the list and still show the total. Update, Check_In
' and Check_Out save at once, but Create and Delete only stage their changes.
Imports System.Data.Entity
Public Class TmtnVehicleRecordsDao

    ''' <summary>
    ''' Every method uses this context, so a SaveChanges run by Update or a check method also writes
    ''' anything Create or Delete staged earlier.
    ''' </summary>
    Dim Context As AcsContext

    Public Sub New(ByVal Context As AcsContext)
        Me.Context = Context
    End Sub

    ''' <summary>
    ''' Branch is always required; any other filter id of zero matches every value, so RecordType 0
    ''' with VehicleId 7 returns all record types for vehicle 7 in that branch.
    ''' </summary>
    Public Function GetList(ByVal BranchId As Long, ByVal RecordType As Long, ByVal Cityid As Long, ByVal CarrierId As Long, ByVal CustomerId As Long,
                            ByVal VehicleId As Long, ByVal Skip As Long, ByVal Take As Long, ByVal SortExpression As String) As List(Of VREC_VEHICLE_RECORDS_VO1)

        Try

            Dim query = (From o As VREC_VEHICLE_RECORDS_VO1 In Context.VREC_VEHICLE_RECORDS_VO1
                Where o.VRC_BRANCH_ID = BranchId AndAlso
                      (o.VRC_RECORD_TYPE_ID = RecordType Or RecordType = 0) AndAlso
                      (o.VRC_CITY_ID = Cityid Or Cityid = 0) AndAlso
                      (o.VRC_CARRIER_ID = CarrierId Or CarrierId = 0) AndAlso
                      (o.VRC_CUSTOMER_ID = CustomerId Or CustomerId = 0) AndAlso
                      (o.VRC_VEHICLE_ID = VehicleId Or VehicleId = 0)
                Select o)

            If SortExpression IsNot Nothing Then
                query = Util.OrderBy(query, SortExpression)
            End If


            ' A Long compared with Nothing is compared with zero, so paging is bypassed only when
            ' both are zero; Skip 40 and Take 20 returns rows 41 to 60.
            If Take = Nothing AndAlso Skip = Nothing Then
                Return query.ToList
            Else
                Return query.Skip(Skip).Take(Take).ToList
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Uses the same filter as GetList, so the total matches the unpaged list.
    ''' </summary>
    Public Function GetListCount(ByVal BranchId As Long, ByVal RecordType As Long, ByVal Cityid As Long, ByVal CarrierId As Long, ByVal CustomerId As Long,
                               ByVal VehicleId As Long) As Integer
        Dim count As Integer

        Try

            Dim query = (From o As VREC_VEHICLE_RECORDS_VO1 In Context.VREC_VEHICLE_RECORDS_VO1
                Where o.VRC_BRANCH_ID = BranchId AndAlso
                      (o.VRC_RECORD_TYPE_ID = RecordType Or RecordType = 0) AndAlso
                      (o.VRC_CITY_ID = Cityid Or Cityid = 0) AndAlso
                      (o.VRC_CARRIER_ID = CarrierId Or CarrierId = 0) AndAlso
                      (o.VRC_CUSTOMER_ID = CustomerId Or CustomerId = 0) AndAlso
                      (o.VRC_VEHICLE_ID = VehicleId Or VehicleId = 0)
                Select o)

            count = query.Count
            Return count

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the related person, vehicle, record type, city, customer and carrier in the same
    ''' query; returns Nothing for an unknown id or a record flagged deleted.
    ''' </summary>
    Public Function GetByKey(ByVal Key As Long) As TREC_VEHICLE_RECORDS
        Try
            Return (From o In Context.TREC_VEHICLE_RECORDS.Include("TMTN_PERSONS").Include("TMTN_VEHICLES").Include("TREC_VEHICLE_RECORD_TYPES").Include("TMTN_CITIES").Include("TMTN_CUSTOMERS").Include("TMTN_CARRIERS")
                       Where o.VRC_DELETED = "N" AndAlso
                            o.VRC_ID = Key
                        Select o).FirstOrDefault
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Stamps the audit fields and the flag, and takes the id from the TREC_VEHICLE_RECORDS_SEQ
    ''' sequence; the row is inserted only when SaveChanges runs on the context.
    ''' </summary>
    Public Function Create(ByRef o As TREC_VEHICLE_RECORDS, ByVal UName As String) As TREC_VEHICLE_RECORDS
        Try
            'Recuperar la Secuencia
            o.VRC_MODIFIED_BY = UName
            o.VRC_MODIFIED_ON = DateTime.Now
            o.VRC_CREATED_BY = UName
            o.VRC_CREATED_ON = DateTime.Now
            o.VRC_DELETED = "N"
            o.VRC_ID = Util.GetSequence("TREC_VEHICLE_RECORDS_SEQ", Context)

            Context.TREC_VEHICLE_RECORDS.Add(o)
            Return o
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Update(ByRef o As TREC_VEHICLE_RECORDS, ByVal UName As String) As TREC_VEHICLE_RECORDS
        Try
            ' Find returns the tracked entity, so copying the editable fields onto it lets
            ' SaveChanges write them, while the creation fields keep their stored values; an
            ' unknown id makes tbl Nothing and the next line throws.
            Dim tbl = Context.TREC_VEHICLE_RECORDS.Find(o.VRC_ID)
            tbl.VRC_BRANCH_ID = o.VRC_BRANCH_ID
            tbl.VRC_RECORD_TYPE_ID = o.VRC_RECORD_TYPE_ID
            tbl.VRC_PERSON_ID = o.VRC_PERSON_ID
            tbl.VRC_CITY_ID = o.VRC_CITY_ID
            tbl.VRC_CARRIER_ID = o.VRC_CARRIER_ID
            tbl.VRC_VEHICLE_ID = o.VRC_VEHICLE_ID
            tbl.VRC_CUSTOMER_ID = o.VRC_CUSTOMER_ID
            tbl.VRC_SEAL = o.VRC_SEAL
            tbl.VRC_NOTES = o.VRC_NOTES
            tbl.VRC_MODIFIED_BY = UName
            tbl.VRC_MODIFIED_ON = DateTime.Now
            Context.SaveChanges()
            Return tbl
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Soft delete: once saved, the "Y" flag hides the record from GetByKey.
    ''' </summary>
    Public Function Delete(ByRef Id As Long, ByVal UName As String)
        Try
            Dim tbl = Context.TREC_VEHICLE_RECORDS.Find(Id)
            tbl.VRC_MODIFIED_BY = UName
            tbl.VRC_DELETED = "Y"
            Return tbl
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Lists the branch's records with no check-out time, so a record leaves this list after
    ''' Check_Out; paging works as in GetList.
    ''' </summary>
    Public Function GetList_VO2(ByVal BranchId As Long, ByVal Skip As Long, ByVal Take As Long, ByVal SortExpression As String) As List(Of VREC_VEHICLE_RECORDS_VO1)

        Try

            Dim query = (From o As VREC_VEHICLE_RECORDS_VO1 In Context.VREC_VEHICLE_RECORDS_VO1
                Where o.VRC_BRANCH_ID = BranchId AndAlso
                      o.VRC_CHECK_OUT Is Nothing
                Select o)

            If SortExpression IsNot Nothing Then
                query = Util.OrderBy(query, SortExpression)
            End If


            If Take = Nothing AndAlso Skip = Nothing Then
                Return query.ToList
            Else
                Return query.Skip(Skip).Take(Take).ToList
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function GetListCount_VO2(ByVal BranchId As Long) As Integer
        Dim count As Integer

        Try

            Dim query = (From o As VREC_VEHICLE_RECORDS_VO1 In Context.VREC_VEHICLE_RECORDS_VO1
                Where o.VRC_BRANCH_ID = BranchId AndAlso
                      o.VRC_CHECK_OUT Is Nothing
                Select o)

            count = query.Count
            Return count

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stamps the current local time as the check-in and saves at once.
    ''' </summary>
    Public Function Check_In(ByRef VehicleRecordId As Long, ByVal UName As String) As TREC_VEHICLE_RECORDS
        Try
            Dim Record = Context.TREC_VEHICLE_RECORDS.Find(VehicleRecordId)
            Record.VRC_CHECK_IN = Now
            Record.VRC_MODIFIED_BY = UName
            Context.SaveChanges()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stamps the check-out time and saves, which drops the record from GetList_VO2 and its count.
    ''' </summary>
    Public Function Check_Out(ByRef VehicleRecordId As Long, ByVal UName As String) As TREC_VEHICLE_RECORDS
        Try
            Dim Record = Context.TREC_VEHICLE_RECORDS.Find(VehicleRecordId)
            Record.VRC_CHECK_OUT = Now
            Record.VRC_MODIFIED_BY = UName
            Context.SaveChanges()
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
