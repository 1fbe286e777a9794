' Data holder for a gender lookup entry, with its code, name, description and audit fields, and a
' collection of TMTN_PERSONS objects.
Option Strict On
Option Explicit On

Public Class TMTN_GENDERS

    Public Property GEN_ID As Long

    Public Property GEN_CODE As String

    Public Property GEN_NAME As String

    Public Property GEN_DESCRIPTION As String

    Public Property GEN_CREATED_BY As String

    ''' <summary>
    ''' An unset Date holds Date.MinValue rather than Nothing, so test against that value to spot a
    ''' missing timestamp.
    ''' </summary>
    Public Property GEN_CREATED_ON As Date

    Public Property GEN_MODIFIED_BY As String

    Public Property GEN_MODIFIED_ON As Date

    Public Property GEN_VERSION As Long

    Public Property GEN_DELETED As String

    Public Overridable Property TMTN_PERSONS As ICollection(Of TMTN_PERSONS) = New HashSet(Of TMTN_PERSONS)
End Class
