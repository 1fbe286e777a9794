''' <summary>
''' Fingerprint data held as raw bytes per person and device type, with audit, version and deleted
''' fields. TMTN_PERSONS navigates to the owning person.
''' </summary>
Public Class TMTN_FINGERPRINTS

    Public Property FGP_ID As Long
    Public Property FGP_PERSON_ID As Long
    Public Property FGP_DEVICETYPE_ID As Long
    Public Property FGP_FINGERPRINT As Byte()
    Public Property FGP_CREATED_BY As String
    Public Property FGP_CREATED_ON As Date
    Public Property FGP_MODIFIED_BY As String
    Public Property FGP_MODIFIED_ON As Date
    Public Property FGP_VERSION As Long
    Public Property FGP_DELETED As String

    Public Overridable Property TMTN_PERSONS As TMTN_PERSONS

End Class
