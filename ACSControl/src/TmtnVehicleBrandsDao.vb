''' <summary>
''' Data Access Object for table TMTN_VEHICLE_BRANDS.
''' </summary>
Public Class TmtnVehicleBrandsDao

    ''' <summary>
    ''' Context from the constructor; both lists below read through it.
    ''' </summary>
    Dim Context As AcsContext

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    ''' <summary>
    ''' Returns non-deleted brands sorted by VHB_NAME from Z to A.
    ''' </summary>
    Public Function GetList() As List(Of TMTN_VEHICLE_BRANDS)
        Try
            Return (From o As TMTN_VEHICLE_BRANDS In Context.TMTN_VEHICLE_BRANDS
                                                            Where o.VHB_DELETED = "N"
                                                            Select o
                                                   Order By o.VHB_NAME Descending).ToList()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds drop-down choices from brand rows sorted by VHB_NAME in ascending order, mapping
    ''' VHB_ID to Value and VHB_NAME to Display; no VHB_DELETED filter is applied here.
    ''' </summary>
    Public Function GetDropDownList() As List(Of DropDownListItem)
        Try
            Dim ListData = (From o As TMTN_VEHICLE_BRANDS In Context.TMTN_VEHICLE_BRANDS
                            Order By o.VHB_NAME
                            Select New DropDownListItem With {.Value = o.VHB_ID, .Display = o.VHB_NAME})
            Dim List As List(Of DropDownListItem) = New List(Of DropDownListItem)
            ' An entry with Value 0 is placed first, so two brands yield three items, with the
            ' brands following in name order.
            List.Add(New DropDownListItem() With {.Value = 0, .Display = ""})
            For Each o As DropDownListItem In ListData
                List.Add(o)
            Next
            Return List
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
