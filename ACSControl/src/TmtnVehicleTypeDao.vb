''' <summary>
''' Reads vehicle types through the AcsContext given to the constructor, with no deleted-flag
''' filter, so every row is included. GetList returns whole rows sorted by VHT_CODE descending.
''' GetDropDownList returns id and name pairs sorted by name.
''' </summary>
Public Class TmtnVehicleTypeDao
    Private Context As AcsContext
    Public Sub New(ByVal Context As AcsContext)
        Me.Context = Context
    End Sub
    Public Function GetList() As List(Of TMTN_VEHICLE_TYPES)
        Try
            Dim Query = From o In Context.TMTN_VEHICLE_TYPES
                Select o Order By o.VHT_CODE Descending
            Return Query.ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetDropDownList() As List(Of DropDownListItem)
        Try
            Dim Query = From o In Context.TMTN_VEHICLE_TYPES Order By o.VHT_NAME Select o.VHT_ID, o.VHT_NAME
            Dim List As New List(Of DropDownListItem)
            ' The leading blank entry with value 0 is added before the query runs, so an empty
            ' table still yields one item.
            List.Add(New DropDownListItem(0, ""))

            For Each Item In Query
                Dim Obj As New DropDownListItem
                Obj.Value = Item.VHT_ID
                Obj.Display = Item.VHT_NAME
                List.Add(Obj)
            Next
            Return List
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
