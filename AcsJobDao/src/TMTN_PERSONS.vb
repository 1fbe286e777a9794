' Holds one person record as plain properties, plus three child collections for fingerprints,
' employee records and visits. Each collection starts as an empty set, so callers can add children
' right away without a null check.
Imports System
Imports System.Collections.Generic

Partial Public Class TMTN_PERSONS
    Public Property PER_ID As Long
    Public Property PER_UID_TYPE_ID As Long
    Public Property PER_UID As String
    Public Property PER_UID_CHECK As String
    Public Property PER_FIRST_NAME As String
    Public Property PER_LAST_NAME As String
    Public Property PER_NAME As String
    Public Property PER_GENDER_ID As Long
    ''' <summary>
    ''' City is the only nullable id here. Nothing means no city is set, while PER_GENDER_ID
    ''' defaults to 0 when unset.
    ''' </summary>
    Public Property PER_CITY_ID As Nullable(Of Long)
    Public Property PER_ADDRESS As String
    Public Property PER_PHONE As String
    Public Property PER_PHOTO As Byte()
    ''' <summary>
    ''' The enabled and deleted flags are Strings, not Booleans, so any test must match the stored
    ''' text exactly.
    ''' </summary>
    Public Property PER_ENABLED As String
    Public Property PER_CREATED_BY As String
    Public Property PER_CREATED_ON As Date
    Public Property PER_MODIFIED_BY As String
    Public Property PER_MODIFIED_ON As Date
    Public Property PER_VERSION As Long
    Public Property PER_DELETED As String

    ''' <summary>
    ''' The collections are created with the object, so a new person has zero children rather than
    ''' Nothing. Adding the same instance twice keeps a single entry.
    ''' </summary>
    Public Overridable Property TMTN_FINGERPRINTS As ICollection(Of TMTN_FINGERPRINTS) = New HashSet(Of TMTN_FINGERPRINTS)
    Public Overridable Property TMTN_EMPLOYEES As ICollection(Of TMTN_EMPLOYEES) = New HashSet(Of TMTN_EMPLOYEES)
    Public Overridable Property TREC_VISITS As ICollection(Of TREC_VISITS) = New HashSet(Of TREC_VISITS)

End Class
