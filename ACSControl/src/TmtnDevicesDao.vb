' Lists the non-deleted devices of one device type, highest DEV_ID first, through an AcsContext
' held from the constructor.
Imports System.Data.Entity

Public Class TmtnDevicesDao
    Private Context As AcsContext
    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetList(DeviceTypeId As Long) As List(Of TMTN_DEVICES)
        Try
            ' Include fills each device's TMTN_DEVICE_TYPES relation in the same query, so reading
            ' it later needs no further database trip.
            Dim Query = From g In Context.TMTN_DEVICES.Include("TMTN_DEVICE_TYPES")
                        Where g.DEV_DELETED = "N" _
                        And g.DEV_TYPE_ID = DeviceTypeId
                        Order By g.DEV_ID Descending Select g
            Return Query.ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
