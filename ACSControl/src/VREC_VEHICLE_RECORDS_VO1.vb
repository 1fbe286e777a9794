''' <summary>
''' Carries one vehicle record as plain auto-properties with no logic: each ID (record type, person,
''' city, carrier, vehicle, customer) sits beside its display name or code, unchecked against it.
''' Check-in and check-out may be Nothing; VRC_DATE and VRC_CREATED_ON read Date.MinValue if unset.
''' </summary>
Public Class VREC_VEHICLE_RECORDS_VO1
    Public Property VRC_ID As Long
    Public Property VRC_BRANCH_ID As Long
    Public Property VRC_RECORD_TYPE_ID As Long
    Public Property VRT_NAME As String
    Public Property VRC_PERSON_ID As Long
    Public Property PER_NAME As String
    Public Property VRC_CITY_ID As Long
    Public Property CIT_NAME As String
    Public Property VRC_CARRIER_ID As Long
    Public Property CRR_NAME As String
    Public Property VRC_VEHICLE_ID As Long
    Public Property VHC_CODE As String
    Public Property VHT_NAME As String
    Public Property VRC_CUSTOMER_ID As Long
    Public Property CST_NAME As String
    Public Property VRC_DATE As Date
    Public Property VRC_CHECK_IN As Date?
    Public Property VRC_CHECK_OUT As Date?
    Public Property VRC_SEAL As String
    Public Property VRC_NOTES As String
    Public Property VRC_CREATED_BY As String
    Public Property VRC_CREATED_ON As Date

End Class
