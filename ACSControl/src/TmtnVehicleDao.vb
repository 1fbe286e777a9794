''' <summary>
''' Data Access Object for table TMTN_VEHICLES. A vehicle is known by its plate (VHC_CODE).
''' </summary>
Public Class TmtnVehicleDao

    ''' <summary>
    ''' The caller's context; Create and Delete only stage changes on it, while Update saves it.
    ''' </summary>
    Dim Context As AcsContext

    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    ''' <summary>
    ''' Returns one page of the filtered vehicles, sorted by SortExpression through Util.OrderBy
    ''' when one is given.
    ''' </summary>
    Public Function GetList(ByVal Code As String, ByVal TypeId As Long, ByVal BrandId As Long, ByVal ModelId As Long, ByVal Year As String,
                            ByVal Skip As Long, ByVal Take As Long, ByVal SortExpression As String) As List(Of VMTN_VEHICLES_VO1)
        Try
            Dim Query = Filter(Code, TypeId, BrandId, ModelId, Year)
            If SortExpression IsNot Nothing Then Query = Util.OrderBy(Query, SortExpression)
            ' Skip and Take both 0 mean no paging, so the whole filtered list comes back. With
            ' Skip 20 and Take 10, rows 21 to 30 come back; Take 0 with a non-zero Skip gives an
            ' empty list.
            If Take = 0 AndAlso Skip = 0 Then
                Return Query.ToList()
            End If
            Return Query.Skip(Skip).Take(Take).ToList()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts with the same filter and no sorting or paging, so a pager can work out the number of
    ''' pages for the same inputs as GetList.
    ''' </summary>
    Public Function GetListCount(ByVal Code As String, ByVal TypeId As Long, ByVal BrandId As Long, ByVal ModelId As Long, ByVal Year As String) As Integer
        Return Filter(Code, TypeId, BrandId, ModelId, Year).Count()
    End Function

    ''' <summary>
    ''' An empty or 0 value leaves its filter off.
    ''' </summary>
    Private Function Filter(ByVal Code As String, ByVal TypeId As Long, ByVal BrandId As Long, ByVal ModelId As Long, ByVal Year As String) As IQueryable(Of VMTN_VEHICLES_VO1)
        ' Empty strings become Nothing so the checks below drop those filters, as 0 does for the
        ' ids; e.g. Code "" with TypeId 3 and the rest empty or 0 returns every vehicle of type 3.
        If Code = "" Then Code = Nothing
        If Year = "" Then Year = Nothing
        ' Returns a query that has not run yet; GetList and GetListCount add sorting, paging or
        ' Count before it goes to the database.
        Return From o In Context.VMTN_VEHICLES_VO1
               Where (o.VHC_CODE = Code Or Code = Nothing) AndAlso
                     (o.VHC_VEHICLE_TYPE_ID = TypeId Or TypeId = 0) AndAlso
                     (o.VHC_VEHICLE_BRAND_ID = BrandId Or BrandId = 0) AndAlso
                     (o.VHC_VEHICLE_MODEL_ID = ModelId Or ModelId = 0) AndAlso
                     (o.VHC_YEAR = Year Or Year = Nothing)
    End Function

    ''' <summary>
    ''' The vehicle with this plate, or Nothing.
    ''' </summary>
    Public Function GetByKey(ByVal Key As String) As TMTN_VEHICLES
        ' Deleted vehicles are left out, so a deleted plate gives Nothing; if two live rows share
        ' a plate, an arbitrary one comes back.
        Return (From o In Context.TMTN_VEHICLES
                Where o.VHC_CODE = Key AndAlso o.VHC_DELETED = "N"
                Select o).FirstOrDefault()
    End Function

    ''' <summary>
    ''' Plates (Display) and ids (Value) of every vehicle, by plate.
    ''' </summary>
    Public Function GetDropDownList() As List(Of DropDownListItem)
        ' Unlike TmtnEmployeesDao.GetDropDownList, no blank entry is added for no selection.
        Return (From o In Context.TMTN_VEHICLES
                Where o.VHC_DELETED = "N"
                Order By o.VHC_CODE
                Select New DropDownListItem With {.Value = o.VHC_ID, .Display = o.VHC_CODE}).ToList()
    End Function

    ''' <summary>
    ''' Only adds the vehicle to the context; the caller saves.
    ''' </summary>
    Public Function Create(ByRef o As TMTN_VEHICLES, ByVal UName As String) As TMTN_VEHICLES
        o.VHC_CREATED_BY = UName
        o.VHC_CREATED_ON = DateTime.Now
        o.VHC_MODIFIED_BY = UName
        o.VHC_MODIFIED_ON = DateTime.Now
        o.VHC_VERSION = 1
        o.VHC_DELETED = "N"
        ' The id is taken from the database sequence before Add, so the key is already set when
        ' the entity is tracked.
        o.VHC_ID = Util.GetSequence("TMTN_VEHICLES_SEQ", Context)
        Context.TMTN_VEHICLES.Add(o)
        Return o
    End Function

    ''' <summary>
    ''' Copies the editable fields onto the stored vehicle and saves.
    ''' </summary>
    Public Function Update(ByRef o As TMTN_VEHICLES, ByVal UName As String) As TMTN_VEHICLES
        ' Find returns the tracked or stored row; an unknown VHC_ID gives Nothing and the next
        ' line throws.
        Dim v = Context.TMTN_VEHICLES.Find(o.VHC_ID)
        v.VHC_CODE = o.VHC_CODE
        v.VHC_NAME = o.VHC_NAME
        v.VHC_DESCRIPTION = o.VHC_DESCRIPTION
        v.VHC_VEHICLE_TYPE_ID = o.VHC_VEHICLE_TYPE_ID
        v.VHC_VEHICLE_BRAND_ID = o.VHC_VEHICLE_BRAND_ID
        v.VHC_VEHICLE_MODEL_ID = o.VHC_VEHICLE_MODEL_ID
        v.VHC_YEAR = o.VHC_YEAR
        v.VHC_NOTES = o.VHC_NOTES
        v.VHC_MODIFIED_BY = UName
        v.VHC_MODIFIED_ON = DateTime.Now
        ' The version grows from the stored value, not from the caller's copy, e.g. stored 4
        ' becomes 5.
        v.VHC_VERSION += 1
        ' SaveChanges writes every pending change on the shared context, including rows staged by
        ' Create or Delete.
        Context.SaveChanges()
        Return v
    End Function

    ''' <summary>
    ''' Soft delete; the caller saves.
    ''' </summary>
    Public Sub Delete(ByVal Id As Long, ByVal UName As String)
        ' The row stays in the table with VHC_DELETED "Y", which GetByKey and GetDropDownList then
        ' skip; an unknown Id makes the next line throw.
        Dim v = Context.TMTN_VEHICLES.Find(Id)
        v.VHC_DELETED = "Y"
        v.VHC_MODIFIED_BY = UName
        v.VHC_MODIFIED_ON = DateTime.Now
        v.VHC_VERSION += 1
    End Sub

End Class
