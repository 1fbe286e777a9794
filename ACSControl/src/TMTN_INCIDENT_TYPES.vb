' Data holder for an incident type: its name, description, an enabled flag stored as a string, a
' decimal sequence value, audit fields, and a collection of TREC_RECORDS objects.
Option Strict On
Option Explicit On

Public Class TMTN_INCIDENT_TYPES

    Public Property TIT_ID As Long

    Public Property TIT_NAME As String

    Public Property TIT_DESCRIPTION As String

    Public Property TIT_ENABLED As String

    Public Property TIT_SEQUENCE As Decimal

    Public Property TIT_CREATED_BY As String

    Public Property TIT_CREATED_ON As Date

    Public Property TIT_MODIFIED_BY As String

    Public Property TIT_MODIFIED_ON As Date

    Public Property TIT_VERSION As Long

    Public Property TIT_DELETED As String

    ''' <summary>
    ''' Starts as an empty HashSet, so records can be added without first checking for Nothing.
    ''' </summary>
    Public Overridable Property TREC_RECORDS As ICollection(Of TREC_RECORDS) = New HashSet(Of TREC_RECORDS)

End Class
