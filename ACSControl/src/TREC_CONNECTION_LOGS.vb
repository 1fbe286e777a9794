''' <summary>
''' Records one connection log entry: branch, user, terminal identifier, date, log type and
''' application version, plus creation audit fields, version, deleted flag and the linked branch.
''' </summary>
Public Class TREC_CONNECTION_LOGS

    Public Property LOG_ID As Long
    Public Property LOG_BRANCH_ID As Long
    Public Property LOG_USER_NAME As String
    Public Property LOG_TERMINAL_UID As String
    Public Property LOG_DATE As Date
    Public Property LOG_LOG_TYPE As String
    Public Property LOG_APP_VERSION As String
    Public Property LOG_CREATED_BY As String
    Public Property LOG_CREATED_ON As Date
    Public Property LOG_VERSION As Long
    Public Property LOG_DELETED As String

    Public Overridable Property TMTN_BRANCHES As TMTN_BRANCHES

End Class
