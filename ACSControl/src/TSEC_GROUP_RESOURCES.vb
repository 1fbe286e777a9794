''' <summary>
''' Grants a resource (GRR_RESOURCE_ID) to a group (GRR_GROUP_ID), with audit columns, a version
''' counter and a string deleted flag.
''' </summary>
Public Class TSEC_GROUP_RESOURCES
    Public Property GRR_ID As Long
    Public Property GRR_GROUP_ID As Long
    Public Property GRR_RESOURCE_ID As Long
    Public Property GRR_CREATED_BY As String
    Public Property GRR_CREATED_ON As Date
    Public Property GRR_MODIFIED_BY As String
    Public Property GRR_MODIFIED_ON As Date
    Public Property GRR_VERSION As Long
    Public Property GRR_DELETED As String
End Class
