' Data holder for one stored fingerprint: its raw bytes, the person and device type IDs, and audit
' fields, plus references to a TMTN_PERSONS and a TMTN_DEVICE_TYPES object.
Option Strict On
Option Explicit On

Public Class TMTN_FINGERPRINTS

    Public Property FGP_ID As Long

    Public Property FGP_PERSON_ID As Long

    Public Property FGP_DEVICETYPE_ID As Long

    ''' <summary>
    ''' The byte array is Nothing until it is assigned.
    ''' </summary>
    Public Property FGP_FINGERPRINT As Byte()

    Public Property FGP_CREATED_BY As String

    Public Property FGP_CREATED_ON As Date

    Public Property FGP_MODIFIED_BY As String

    Public Property FGP_MODIFIED_ON As Date

    Public Property FGP_VERSION As Long

    Public Property FGP_DELETED As String

    Public Overridable Property TMTN_DEVICE_TYPES As TMTN_DEVICE_TYPES

    Public Overridable Property TMTN_PERSONS As TMTN_PERSONS

End Class
