''' <summary>
''' A vehicle's entry or exit at a branch: driver, city, carrier, customer and seal. Check-in and
''' check-out stay Nothing until they are recorded.
''' </summary>
Public Class TREC_VEHICLE_RECORDS
    ''' <summary>
    ''' Key of the record; each of the other id columns except the branch has a matching navigation
    ''' property below.
    ''' </summary>
    Public Property VRC_ID As Long
    Public Property VRC_BRANCH_ID As Long
    Public Property VRC_RECORD_TYPE_ID As Long
    Public Property VRC_PERSON_ID As Long
    Public Property VRC_CITY_ID As Long
    Public Property VRC_CARRIER_ID As Long
    Public Property VRC_VEHICLE_ID As Long
    Public Property VRC_CUSTOMER_ID As Long
    ''' <summary>
    ''' VRC_DATE is not nullable, unlike the check-in and check-out times, so every record carries a
    ''' date.
    ''' </summary>
    Public Property VRC_DATE As Date
    Public Property VRC_CHECK_IN As Nullable(Of Date)
    Public Property VRC_CHECK_OUT As Nullable(Of Date)
    Public Property VRC_SEAL As String
    Public Property VRC_NOTES As String
    Public Property VRC_CREATED_BY As String
    Public Property VRC_CREATED_ON As Date
    Public Property VRC_MODIFIED_BY As String
    Public Property VRC_MODIFIED_ON As Date
    ''' <summary>
    ''' Deleted flag is kept as a string, like the other entities' deleted columns, not as a
    ''' Boolean.
    ''' </summary>
    Public Property VRC_DELETED As String

    ''' <summary>
    ''' Overridable so Entity Framework can supply lazy-loading proxies for these navigation
    ''' properties.
    ''' </summary>
    Public Overridable Property TMTN_PERSONS As TMTN_PERSONS
    Public Overridable Property TMTN_VEHICLES As TMTN_VEHICLES
    Public Overridable Property TREC_VEHICLE_RECORD_TYPES As TREC_VEHICLE_RECORD_TYPES
    Public Overridable Property TMTN_CITIES As TMTN_CITIES
    Public Overridable Property TMTN_CUSTOMERS As TMTN_CUSTOMERS
    Public Overridable Property TMTN_CARRIERS As TMTN_CARRIERS
End Class
