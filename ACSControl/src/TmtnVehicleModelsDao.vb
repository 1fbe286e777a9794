''' <summary>
''' Reads vehicle models through the AcsContext given at construction, either as all models not
''' flagged deleted, highest VHM_CODE first, or as dropdown items for a single brand's models,
''' ordered by name.
''' </summary>
Public Class TmtnVehicleModelsDao
    Dim Context As AcsContext

    Public Sub New(ByVal Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetList() As List(Of TMTN_VEHICLE_MODELS)
        Try
            ' Any row whose VHM_DELETED holds a value other than "N" is left out.
            Dim Query = From o In Context.TMTN_VEHICLE_MODELS _
                        Where o.VHM_DELETED = "N" _
                        Select o _
                        Order By o.VHM_CODE Descending
            Return Query.ToList()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetDropDownList(ByVal IdBrand As Long) As List(Of DropDownListItem)
        Try
            Dim Query = From o In Context.TMTN_VEHICLE_MODELS _
                        Where o.VHM_BRAND_ID = IdBrand _
                        Order By o.VHM_NAME _
                        Select New With {.VHM_ID = o.VHM_ID, .VHM_NAME = o.VHM_NAME}
            Dim Result As New List(Of DropDownListItem)
            ' The empty entry with value 0 comes first, so even a brand with no models yields a
            ' one-item list.
            Result.Add(New DropDownListItem(0, ""))
            For Each Temp In Query
                Dim Item As New DropDownListItem
                Item.Value = Temp.VHM_ID
                Item.Display = Temp.VHM_NAME
                Result.Add(Item)
            Next
            Return Result
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
