''' <summary>
''' A reader database that this machine (SFW_LOCALHOST_UID) pushes persons, employees and visits to.
''' </summary>
Public Class TMTN_SYNC_FLOW
    Public Property SFW_ID As Long
    Public Property SFW_NAME As String
    Public Property SFW_LOCALHOST_UID As String
    Public Property SFW_HOSTNAME As String
    Public Property SFW_PORT As String
    Public Property SFW_SERVICE_NAME As String
    Public Property SFW_USERNAME As String
    Public Property SFW_PASSWORD As String
    Public Property SFW_ENABLED As String
    Public Property SFW_CREATED_BY As String
    Public Property SFW_CREATED_ON As Date
    Public Property SFW_MODIFIED_BY As String
    Public Property SFW_MODIFIED_ON As Date
    Public Property SFW_VERSION As Long
    Public Property SFW_DELETED As String
End Class
