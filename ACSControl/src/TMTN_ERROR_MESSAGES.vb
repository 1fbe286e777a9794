' Data holder for one error message: its code, text, type and category IDs, audit fields and
' version, plus references to a TMTN_ERROR_MESSAGE_CTGRS and a TMTN_ERROR_MESSAGE_TYPES object.
Option Strict On
Option Explicit On

Public Class TMTN_ERROR_MESSAGES

    Public Property ERR_CODE As String

    Public Property ERR_DESCRIPTION As String

    Public Property ERR_TYPE_ID As Long

    Public Property ERR_CATEGORY_ID As Decimal

    Public Property ERR_CREATED_BY As String

    Public Property ERR_CREATED_ON As Date

    Public Property ERR_MODIFIED_BY As String

    Public Property ERR_MODIFIED_ON As Date

    Public Property ERR_VERSION As Decimal

    Public Property ERR_DELETED As String


    ''' <summary>
    ''' Both references start as Nothing, and nothing here fills them from the ID fields.
    ''' </summary>
    Public Overridable Property TMTN_ERROR_MESSAGE_CTGRS As TMTN_ERROR_MESSAGE_CTGRS

    Public Overridable Property TMTN_ERROR_MESSAGE_TYPES As TMTN_ERROR_MESSAGE_TYPES

End Class
