''' <summary>
''' Holds one version-control entry: type, application version, enabled flag and repository URL,
''' plus audit stamps, a Short version number and a string deleted flag.
''' </summary>
Public Class TMTN_VERSION_CONTROL

    Public Property VCT_ID As Long
    Public Property VCT_TYPE As String
    Public Property VCT_APP_VERSION As String
    Public Property VCT_ENABLED As String
    Public Property VCT_REPOSITORY_URL As String
    Public Property VCT_CREATED_BY As String
    Public Property VCT_CREATED_ON As Date
    Public Property VCT_MODIED_BY As String
    Public Property VCT_MODIFIED_ON As Date
    Public Property VCT_VERSION As Short
    Public Property VCT_DELETED As String
End Class
