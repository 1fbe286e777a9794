' Holds one person as plain auto-properties with no logic of its own, so callers fill and read
' each field directly.
Imports System.Data.SqlClient
Imports Oracle.ManagedDataAccess

Imports ACSControl.ACSLib
Imports ACSControl.GlobalControls
Public Class VMTN_PERSONS_VO1
    Public Property PER_ID As Int64
    Public Property PER_UID_TYPE_ID As Int64
    Public Property PER_UID As String
    Public Property PER_UID_CHECK As String
    Public Property PER_FIRST_NAME As String
    Public Property PER_LAST_NAME As String
    Public Property PER_NAME As String
    Public Property PER_GENDER_ID As Int64
    ''' <summary>
    ''' Only the city id is nullable, so a person may have no city, while unset numeric ids default
    ''' to zero.
    ''' </summary>
    Public Property PER_CITY_ID As Int64?
    Public Property PER_ADDRESS As String
    Public Property PER_PHONE As String
    ''' <summary>
    ''' Raw image bytes, Nothing until a photo is assigned.
    ''' </summary>
    Public Property PER_PHOTO As Byte()
    Public Property PER_ENABLED As String
    Public Property PER_CREATED_BY As String
    Public Property PER_CREATED_ON As Date
    Public Property PER_MODIFIED_BY As String
    Public Property PER_MODIFIED_ON As Date
    Public Property PER_VERSION As Int64
    Public Property PER_DELETED As String
End Class
