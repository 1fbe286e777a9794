' Holds one vehicle's data: its identifiers, descriptive text, the type, brand and model it
' belongs to, audit stamps, a version number and a string deleted flag. It also links to the
' related brand, model and type objects and to its records, vehicle records and visits.
Imports System
Imports System.Collections.Generic

Public Class TMTN_VEHICLES
    Public Property VHC_ID As Long
    Public Property VHC_CODE As String
    Public Property VHC_NAME As String
    Public Property VHC_DESCRIPTION As String
    Public Property VHC_VEHICLE_TYPE_ID As Long
    Public Property VHC_VEHICLE_BRAND_ID As Long
    ''' <summary>
    ''' Unlike the type and brand IDs, the model ID can be Nothing, so a vehicle may have no model.
    ''' </summary>
    Public Property VHC_VEHICLE_MODEL_ID As Nullable(Of Long)
    Public Property VHC_YEAR As String
    Public Property VHC_NOTES As String
    Public Property VHC_CREATED_BY As String
    Public Property VHC_CREATED_ON As Date
    Public Property VHC_MODIFIED_BY As String
    Public Property VHC_MODIFIED_ON As Date
    Public Property VHC_VERSION As Long
    Public Property VHC_DELETED As String

    Public Overridable Property TMTN_VEHICLE_BRANDS As TMTN_VEHICLE_BRANDS
    Public Overridable Property TMTN_VEHICLE_MODELS As TMTN_VEHICLE_MODELS
    Public Overridable Property TMTN_VEHICLE_TYPES As TMTN_VEHICLE_TYPES
    ''' <summary>
    ''' Each collection starts as an empty HashSet, so items can be added to a new vehicle without a
    ''' null check.
    ''' </summary>
    Public Overridable Property TREC_RECORDS As ICollection(Of TREC_RECORDS) = New HashSet(Of TREC_RECORDS)
    Public Overridable Property TREC_VEHICLE_RECORDS As ICollection(Of TREC_VEHICLE_RECORDS) = New HashSet(Of TREC_VEHICLE_RECORDS)
    Public Overridable Property TREC_VISITS As ICollection(Of TREC_VISITS) = New HashSet(Of TREC_VISITS)
End Class
