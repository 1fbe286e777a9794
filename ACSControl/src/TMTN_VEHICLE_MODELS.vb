''' <summary>
''' Holds one vehicle-model record, whose VHM_BRAND_ID is a numeric key, alongside code, name,
''' description, audit fields, version and a string deleted flag; the constructor sets the vehicle
''' collection to an empty HashSet so it is not Nothing.
''' </summary>
Public Class TMTN_VEHICLE_MODELS

    Public Sub New()
        TMTN_VEHICLES = New HashSet(Of TMTN_VEHICLES)()
    End Sub

    Public Property VHM_ID As Long

    Public Property VHM_CODE As String

    Public Property VHM_NAME As String

    Public Property VHM_DESCRIPTION As String

    Public Property VHM_BRAND_ID As Long

    Public Property VHM_CREATED_BY As String

    Public Property VHM_CREATED_ON As Date

    Public Property VHM_MODIFIED_BY As String

    Public Property VHM_MODIFIED_ON As Date

    Public Property VHM_VERSION As Long

    Public Property VHM_DELETED As String

    Public Overridable Property TMTN_VEHICLES As ICollection(Of TMTN_VEHICLES)

End Class
