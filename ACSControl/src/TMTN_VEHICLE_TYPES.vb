''' <summary>
''' Holds one vehicle-type record: id, code, name, description, audit fields, version and a string
''' deleted flag; the constructor gives the Overridable vehicle collection an empty HashSet, so
''' adding to it needs no null check first.
''' </summary>
Public Class TMTN_VEHICLE_TYPES

    Public Sub New()
        TMTN_VEHICLES = New HashSet(Of TMTN_VEHICLES)()
    End Sub

    Public Property VHT_ID As Long

    Public Property VHT_CODE As String

    Public Property VHT_NAME As String

    Public Property VHT_DESCRIPTION As String

    Public Property VHT_CREATED_BY As String

    Public Property VHT_CREATED_ON As Date

    Public Property VHT_MODIFIED_BY As String

    Public Property VHT_MODIFIED_ON As Date

    Public Property VHT_VERSION As Long

    Public Property VHT_DELETED As String

    Public Overridable Property TMTN_VEHICLES As ICollection(Of TMTN_VEHICLES)

End Class
