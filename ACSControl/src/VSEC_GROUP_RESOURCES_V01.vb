''' <summary>
''' Flattens one group-to-resource link: the link ids and deleted flag, plus the group's and
''' resource's names, descriptions and deleted flags, each held as String.
''' </summary>
Public Class VSEC_GROUP_RESOURCES_V01
    Public Property GRR_ID As Long
    Public Property GRR_GROUP_ID As Long
    Public Property GRR_RESOURCE_ID As Long
    Public Property GRR_DELETED As String
    Public Property GRP_NAME As String
    Public Property GRP_DESCRIPTION As String
    Public Property GRP_DELETED As String
    Public Property RSC_NAME As String
    Public Property RSC_DESCRIPTION As String
    Public Property RSC_DELETED As String
End Class
