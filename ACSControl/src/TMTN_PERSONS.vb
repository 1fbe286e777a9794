''' <summary>
''' Holds one person's record as plain properties, plus a reference to a related city and gender and
''' collections of related employees, fingerprints, records, vehicle records and visits. The
''' constructor fills every collection property with an empty HashSet, so callers can add items at
''' once without a null check. The single references TMTN_CITIES and TMTN_GENDERS get no value there
''' and start as Nothing.
''' </summary>
Public Class TMTN_PERSONS
    Public Sub New()
        Me.TMTN_EMPLOYEES = New HashSet(Of TMTN_EMPLOYEES)
        Me.TMTN_FINGERPRINTS = New HashSet(Of TMTN_FINGERPRINTS)
        Me.TREC_RECORDS = New HashSet(Of TREC_RECORDS)
        Me.TREC_VEHICLE_RECORDS = New HashSet(Of TREC_VEHICLE_RECORDS)
        Me.TREC_VISITS = New HashSet(Of TREC_VISITS)
    End Sub

    Public Property PER_ID As Long
    Public Property PER_UID_TYPE_ID As Long
    Public Property PER_UID As String
    Public Property PER_UID_CHECK As String
    Public Property PER_FIRST_NAME As String
    Public Property PER_LAST_NAME As String
    Public Property PER_NAME As String
    Public Property PER_GENDER_ID As Long
    ''' <summary>
    ''' PER_CITY_ID is the only Nullable property here, so a person may have no city, while
    ''' PER_GENDER_ID is a plain Long that reads 0 until it is set.
    ''' </summary>
    Public Property PER_CITY_ID As Nullable(Of Long)
    Public Property PER_ADDRESS As String
    Public Property PER_PHONE As String
    Public Property PER_PHOTO As Byte()
    Public Property PER_ENABLED As String
    Public Property PER_CREATED_BY As String
    Public Property PER_CREATED_ON As Date
    Public Property PER_MODIFIED_BY As String
    Public Property PER_MODIFIED_ON As Date
    Public Property PER_VERSION As Long
    Public Property PER_DELETED As String

    Public Overridable Property TMTN_CITIES As TMTN_CITIES
    Public Overridable Property TMTN_EMPLOYEES As ICollection(Of TMTN_EMPLOYEES)
    Public Overridable Property TMTN_FINGERPRINTS As ICollection(Of TMTN_FINGERPRINTS)
    Public Overridable Property TMTN_GENDERS As TMTN_GENDERS
    Public Overridable Property TREC_RECORDS As ICollection(Of TREC_RECORDS)
    Public Overridable Property TREC_VEHICLE_RECORDS As ICollection(Of TREC_VEHICLE_RECORDS)
    Public Overridable Property TREC_VISITS As ICollection(Of TREC_VISITS)

End Class
