''' <summary>
''' Holds one terminal record as plain properties: a numeric id, code, name, UID and IP address
''' strings, numeric branch and type keys, creator and modifier audit fields, a version number, and
''' string enabled and deleted flags, plus Overridable references to the related branch and
''' terminal-type objects.
''' </summary>
Public Class TMTN_TERMINALS

    Public Property TER_ID As Long

    Public Property TER_CODE As String

    Public Property TER_NAME As String

    Public Property TER_BRANCH_ID As Long

    Public Property TER_TYPE_ID As Long

    Public Property TER_UID As String

    Public Property TER_IPADDRESS As String

    Public Property TER_ENABLED As String

    Public Property TER_CREATED_BY As String

    Public Property TER_CREATED_ON As Date

    Public Property TER_MODIFIED_BY As String

    Public Property TER_MODIFIED_ON As Date

    Public Property TER_VERSION As Long

    Public Property TER_DELETED As String

    Public Overridable Property TMTN_BRANCHES As TMTN_BRANCHES

    Public Overridable Property TMTN_TERMINAL_TYPES As TMTN_TERMINAL_TYPES

End Class
