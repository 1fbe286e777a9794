''' <summary>
''' Holds one vehicle-brand record: id, code, name, description, audit fields, version and a string
''' deleted flag; the constructor starts the vehicle collection as an empty HashSet, so a new brand
''' never begins with Nothing there.
''' </summary>
Public Class TMTN_VEHICLE_BRANDS

    Public Sub New()
        TMTN_VEHICLES = New HashSet(Of TMTN_VEHICLES)()
    End Sub

    Public Property VHB_ID As Long

    Public Property VHB_CODE As String

    Public Property VHB_NAME As String

    Public Property VHB_DESCRIPTION As String

    Public Property VHB_CREATED_BY As String

    Public Property VHB_CREATED_ON As Date

    Public Property VHB_MODIFIED_BY As String

    Public Property VHB_MODIFIED_ON As Date

    Public Property VHB_VERSION As Long

    Public Property VHB_DELETED As String

    Public Overridable Property TMTN_VEHICLES As ICollection(Of TMTN_VEHICLES)

End Class
