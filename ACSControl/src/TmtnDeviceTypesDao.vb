' Returns device types not flagged deleted, highest id first, through an AcsContext held from the
' constructor.
Imports System.Data.Entity

Public Class TmtnDeviceTypesDao

    Private Context As AcsContext
    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetList() As List(Of TMTN_DEVICE_TYPES)
        Try
            ' The sort runs in the database query before ToList, so ids 2, 7, 4 come back as 7, 4,
            ' 2.
            Dim Query = (From o In Context.TMTN_DEVICE_TYPES
                        Where o.DVT_DELETED = "N"
                        Select o).OrderByDescending(Function(o) o.DVT_ID)
            Return Query.ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
