' Data holder for an error message type, with its code, name, description and audit fields, and a
' collection of TMTN_ERROR_MESSAGES objects.
Option Strict On
Option Explicit On

Public Class TMTN_ERROR_MESSAGE_TYPES
    Public Property EMT_ID As Long

    Public Property EMT_CODE As String

    Public Property EMT_NAME As String

    Public Property EMT_DESCRIPTION As String

    Public Property EMT_CREATED_BY As String

    Public Property EMT_CREATED_ON As Date

    Public Property EMT_MODIFIED_BY As String

    Public Property EMT_MODIFIED_ON As Date

    Public Property EMT_VERSION As Long

    Public Property EMT_DELETED As String


    ''' <summary>
    ''' Starts as an empty HashSet, so Add works at once, and the same instance added twice is kept
    ''' only once.
    ''' </summary>
    Public Overridable Property TMTN_ERROR_MESSAGES As ICollection(Of TMTN_ERROR_MESSAGES) = New HashSet(Of TMTN_ERROR_MESSAGES)

End Class
