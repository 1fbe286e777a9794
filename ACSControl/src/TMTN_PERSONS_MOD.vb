''' <summary>
''' Carries the same person fields as TMTN_PERSONS, with the same names and types, but has no city,
''' gender or collection properties and no constructor, so it holds only one person's flat values.
''' </summary>
Public Class TMTN_PERSONS_MOD

    Public Property PER_ID As Long
    Public Property PER_UID_TYPE_ID As Long
    Public Property PER_UID As String
    Public Property PER_UID_CHECK As String
    Public Property PER_FIRST_NAME As String
    Public Property PER_LAST_NAME As String
    Public Property PER_NAME As String
    Public Property PER_GENDER_ID As Long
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

End Class
