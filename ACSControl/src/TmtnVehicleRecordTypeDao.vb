''' <summary>
''' Reads vehicle record types through the AcsContext given to the constructor, keeping only rows
''' whose VRT_DELETED is "N". GetList returns the whole rows sorted by VRT_CODE descending.
''' GetDropDownList returns id and name pairs sorted by name for a picker. Neither method writes to
''' the context.
''' </summary>
Public Class TmtnVehicleRecordTypeDao
    Private Context As AcsContext
    Public Sub New(ByVal Context As AcsContext)
        Me.Context = Context
    End Sub
    Public Function GetList() As List(Of TREC_VEHICLE_RECORD_TYPES)
        Try
            Dim Query = From o In Context.TREC_VEHICLE_RECORD_TYPES
                Where o.VRT_DELETED = "N"
                Select o Order By o.VRT_CODE Descending
            Return Query.ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetDropDownList() As List(Of DropDownListItem)
        Try
            Dim Query = From o In Context.TREC_VEHICLE_RECORD_TYPES Where o.VRT_DELETED = "N" Order By o.VRT_NAME Select o.VRT_ID, o.VRT_NAME
            Dim List As New List(Of DropDownListItem)
            ' A blank entry with value 0 always comes first, so when no row matches the list still
            ' holds exactly this one item.
            List.Add(New DropDownListItem(0, ""))

            For Each Item In Query
                Dim Obj As New DropDownListItem
                ' Each row maps VRT_ID to Value and VRT_NAME to Display; rows sharing a name each
                ' get their own entry.
                Obj.Value = Item.VRT_ID
                Obj.Display = Item.VRT_NAME
                List.Add(Obj)
            Next
            Return List
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
