' Holds one vehicle, with its type, brand and model ids beside their display names, as plain
' auto-properties with no logic.
Imports System.Data.SqlClient
Imports Oracle.ManagedDataAccess

Imports ACSControl.ACSLib
Imports ACSControl.GlobalControls
Public Class VMTN_VEHICLES_VO1
    Public Property VHC_ID As Int64
    Public Property VHC_CODE As String
    Public Property VHC_NAME As String
    Public Property VHC_DESCRIPTION As String
    Public Property VHC_VEHICLE_TYPE_ID As Int64
    Public Property VHT_NAME As String
    Public Property VHC_VEHICLE_BRAND_ID As Int64
    Public Property VHB_NAME As String
    ''' <summary>
    ''' Only the model id is nullable, so a vehicle may lack a model.
    ''' </summary>
    Public Property VHC_VEHICLE_MODEL_ID As Int64?
    Public Property VHM_NAME As String
    ''' <summary>
    ''' The year is kept as text, so no numeric range is enforced.
    ''' </summary>
    Public Property VHC_YEAR As String
    Public Property VHC_NOTES As String
End Class
