''' <summary>
''' Reads and writes visit records through one shared AcsContext. Filtered, sorted and paged lists
''' and their counts come from the VREC_VISIT_VO2 view, while create, edit and soft delete go
''' through the TREC_VISITS set. Only Update calls SaveChanges, so changes made by Create and Delete
''' persist only when SaveChanges later runs on the same context. Deleting sets VST_DELETED to "Y"
''' instead of removing the row, and GetByKey skips such rows. Other lookups serve printing, a menu
''' item type drop-down and a person's latest visit date.
''' </summary>
Public Class TmtnVisitsDao
    Private Context As AcsContext

    Sub New(ByVal Context As AcsContext)
        Me.Context = Context
    End Sub
   ''' <summary>
   ''' A zero organization, employee or vehicle id turns that filter off. An unset effective date or
   ''' RecDateStart (Nothing, the default Date) turns its date filter off.
   ''' </summary>
   Public Function GetList(ByVal BranchId As String,
                            ByVal OrganizationId As Long,
                            ByVal EmployeeId As Long,
                            ByVal Reason As String,
                            ByVal EfectiveDate As Date,
                            ByVal VehicleId As Long,
                            ByVal RecDateStart As Date,
                            ByVal RecDateEnd As Date,
                            ByVal Skip As Long,
                            ByVal Take As Long,
                            ByVal SortExpression As String) As List(Of VREC_VISIT_VO2)
        Try
            ' A visit matches the record range only if it both checks in and checks out inside it.
            ' With the range 1 March to 31 March, a visit in on 30 March and out on 2 April is
            ' excluded.
            Dim Query = (From o In Context.VREC_VISIT_VO2
                                Where o.VST_BRANCH_ID = BranchId And
                                    (o.VST_ORGANIZATION_ID = OrganizationId Or OrganizationId = 0) And
                                    (o.VST_EMPLOYEE_ID = EmployeeId Or EmployeeId = 0) And
                                    (o.VST_VEHICLE_ID = VehicleId Or VehicleId = 0) And
                                    (o.VST_EFFECTIVE_DATE >= EfectiveDate Or EfectiveDate = Nothing) And
                                    ((o.REC_CHECK_IN >= RecDateStart And o.REC_CHECK_OUT <= RecDateEnd) Or
                                    RecDateStart = Nothing))

            ' Sorting is applied before Skip/Take, so each page follows the requested order.
            If SortExpression IsNot Nothing Then Query = Util.OrderBy(Query, SortExpression)

            ' For a Long, Nothing equals 0, so the full unpaged list comes back only when both
            ' Skip and Take are 0. Take 0 with Skip 5 reaches Take(0) and returns an empty list.
            If Take = Nothing And Skip = Nothing Then
                Return Query.ToList
            End If

            ' With Skip 20 and Take 10, this returns rows 21 to 30 of the filtered, sorted query.
            Return Query.Skip(Skip).Take(Take).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Uses the same filter as GetList, and comparing a Long to Nothing means comparing it to 0, so
    ''' the count equals the unpaged total for the same arguments.
    ''' </summary>
    Public Function GetListCount(ByVal BranchId As String,
                            ByVal OrganizationId As Long,
                            ByVal EmployeeId As Long,
                            ByVal Reason As String,
                            ByVal EfectiveDate As Date,
                            ByVal VehicleId As Long,
                            ByVal RecDateStart As Date,
                            ByVal RecDateEnd As Date) As Integer
        Try
            Dim Query = (From o In Context.VREC_VISIT_VO2
                                Where o.VST_BRANCH_ID = BranchId And
                                    (o.VST_ORGANIZATION_ID = OrganizationId Or OrganizationId = Nothing) And
                                    (o.VST_EMPLOYEE_ID = EmployeeId Or EmployeeId = Nothing) And
                                    (o.VST_VEHICLE_ID = VehicleId Or VehicleId = Nothing) And
                                    (o.VST_EFFECTIVE_DATE >= EfectiveDate Or EfectiveDate = Nothing) And
                                    ((o.REC_CHECK_IN >= RecDateStart And o.REC_CHECK_OUT <= RecDateEnd) Or
                                    RecDateStart = Nothing))
            Return Query.Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills the audit fields, sets version 1 and the not-deleted flag, then adds the entity to the
    ''' context without saving it.
    ''' </summary>
    Public Function Create(ByRef o As TREC_VISITS, UName As String) As TREC_VISITS
        Try
            o.VST_MODIFIED_ON = DateTime.Now
            o.VST_MODIFIED_BY = UName
            o.VST_CREATED_ON = DateTime.Now
            o.VST_CREATED_BY = UName
            o.VST_VERSION = 1
            o.VST_DELETED = "N"
            ' The key is taken from the TREC_VISITS_SEQ sequence before Add, so the returned
            ' object already carries its id.
            o.VST_ID = Util.GetSequence("TREC_VISITS_SEQ", Context)
            Context.TREC_VISITS.Add(o)
            Return o
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Update(ByRef o As TREC_VISITS, UName As String) As TREC_VISITS
        Try
            ' Find returns the tracked entity. If the id does not exist, EditObj is Nothing and
            ' the next line throws.
            Dim EditObj = Context.TREC_VISITS.Find(o.VST_ID)
            EditObj.VST_BRANCH_ID = o.VST_BRANCH_ID
            EditObj.VST_PERSON_ID = o.VST_PERSON_ID
            EditObj.VST_EFFECTIVE_DATE = o.VST_EFFECTIVE_DATE
            EditObj.VST_EMPLOYEE_ID = o.VST_EMPLOYEE_ID
            EditObj.VST_NOTES = o.VST_NOTES
            EditObj.VST_ORGANIZATION_ID = o.VST_ORGANIZATION_ID
            EditObj.VST_REASON = o.VST_REASON
            EditObj.VST_VEHICLE_ID = o.VST_VEHICLE_ID
            ' The new version comes from the caller's copy: an incoming version of 3 is stored as
            ' 4. The creation fields are left as they were.
            EditObj.VST_VERSION = o.VST_VERSION + 1
            EditObj.VST_MODIFIED_BY = UName
            EditObj.VST_MODIFIED_ON = DateTime.Now
            Context.SaveChanges()
            Return EditObj
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' A soft delete: the row is only flagged and returned, and nothing is saved here.
    ''' </summary>
    Public Function Delete(ByRef Id As Long, UName As String)
        Try
            Dim Deleted = Context.TREC_VISITS.Find(Id)
            Deleted.VST_MODIFIED_BY = UName
            Deleted.VST_DELETED = "Y"
            Return Deleted
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function TypeGetCmbList() As List(Of DropDownListItem)
        Try
            ' Only non-deleted types are read, sorted by name, and only the id and name are
            ' projected.
            Dim Query = (From o In Context.TMTN_MENUITEM_TYPES
                              Where o.MIT_DELETED = "N").OrderBy(Function(o) o.MIT_NAME).
                              Select(Function(o) New With {.MIT_ID = o.MIT_ID, .MIT_NAME = o.MIT_NAME})

            Dim ObjList = New List(Of DropDownListItem)
            ' A "-" entry with value 0 always heads the list, ahead of the real types.
            ObjList.Add(New DropDownListItem(0, "-"))

            For Each itm In Query
                Dim Field = New DropDownListItem
                Field.Value = itm.MIT_ID
                Field.Display = itm.MIT_NAME
                ObjList.Add(Field)
            Next

            Return ObjList

        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function GetByKey(ByVal Key As Long) As TREC_VISITS
        Try
            ' The Include calls load the person, vehicle and organization together with the visit.
            ' A deleted or unknown key yields Nothing.
            Dim Query = (From o In Context.TREC_VISITS.Include("TMTN_PERSONS").Include("TMTN_VEHICLES").Include("TMTN_ORGANIZATIONS")
                            Where o.VST_DELETED = "N" And _
                                o.VST_ID = Key
                            Select o)
            Return Query.FirstOrDefault
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the print view by id with no deleted-flag filter.
    ''' </summary>
    Public Function GetByKey_ToPrint(ByVal Key As Long) As VREC_VISITS_VO1
        Try
            Dim Query = (From o In Context.VREC_VISITS_VO1
                         Where o.VST_ID = Key
                         Select o)
            Return Query.FirstOrDefault
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Key is matched against PER_UID. With the default ExceptId of 0, no visit is left out unless
    ''' one has id 0.
    ''' </summary>
    Public Function GetActivateVisit(Key As String, Optional ExceptId As Long = 0) As Nullable(Of Date)
        Try
            Dim Objvisit = New VREC_VISITS_VO1
            ' This takes the person's latest visit by effective date, leaving out ExceptId. With none,
            ' the function returns Nothing.
            Objvisit = (From o In Context.VREC_VISITS_VO1
                                         Where o.PER_UID = Key And o.VST_ID <> ExceptId).OrderByDescending(Function(o) o.VST_EFFECTIVE_DATE).Select(Function(o) o).FirstOrDefault
            ' With no match, control reaches End Function and the Nullable result is Nothing.
            If Objvisit IsNot Nothing Then
                Return Objvisit.VST_EFFECTIVE_DATE
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
