''' <summary>
''' Carries one person row as auto-properties. The Nullable(Of ...) fields hold Nothing when a value
''' is absent. The two Byte() properties hold raw binary data that this class never parses.
''' </summary>
Public Class VMTN_ENABLED_PERSONS_VO1
    Public Property PER_ID() As Long
    Public Property BRC_ID() As Long
    Public Property PER_NAME() As String
    Public Property EMP_ID() As Nullable(Of Long)
    Public Property EGP_NAME() As String
    Public Property VST_ID() As Nullable(Of Long)
    Public Property ORG_NAME() As String
    Public Property VST_EFFECTIVE_DATE() As Nullable(Of DateTime)
    Public Property REC_ID() As Nullable(Of Long)
    Public Property NMV() As String
    Public Property FGP_FINGERPRINT() As Byte()
    Public Property PER_PHOTO() As Byte()
    ''' <summary>
    ''' This version is a nullable Decimal, unlike the Long versions elsewhere.
    ''' </summary>
    Public Property PER_VERSION() As Nullable(Of Decimal)
End Class
