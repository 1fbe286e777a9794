''' <summary>
''' Holds one UID-type record: numeric id, code, name and description, creator and modifier names
''' with dates, a version number and a string deleted flag, with no logic.
''' </summary>
Public Class TMTN_UID_TYPES
    Public Property UIT_ID As Long

    Public Property UIT_CODE As String

    Public Property UIT_NAME As String

    Public Property UIT_DESCRIPTION As String

    Public Property UIT_CREATED_BY As String

    Public Property UIT_CREATED_ON As Date

    Public Property UIT_MODIFIED_BY As String

    Public Property UIT_MODIFIED_ON As Date

    Public Property UIT_VERSION As Long

    Public Property UIT_DELETED As String

End Class
