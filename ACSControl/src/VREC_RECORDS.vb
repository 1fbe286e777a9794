' Defines two flat shapes for record rows, each only auto-properties. The first carries check-in,
' optional check-out, and incidence, vehicle and visit ids. The second adds person type, photo,
' department and group names.
Imports System.Data.SqlClient
Imports Oracle.ManagedDataAccess

Imports ACSControl.ACSLib
Imports ACSControl.GlobalControls
Public Class VREC_RECORDS_VO1
    Public Property REC_ID As Int64
    Public Property REC_BRANCH_ID As Int64
    Public Property BRC_NAME As String
    Public Property CIT_NAME As String
    Public Property PER_UID As String
    Public Property PER_NAME As String
    Public Property REC_DATE As Date
    Public Property REC_CHECK_IN As Date
    ''' <summary>
    ''' Nullable, so a record can hold a check-in with no check-out.
    ''' </summary>
    Public Property REC_CHECK_OUT As Date?
    Public Property REC_INCIDENCE_TYPE_ID As Int64?
    Public Property REC_VEHICLE_ID As Int64?
    Public Property VHC_CODE As String
    Public Property REC_VISIT_ID As Int64?
    Public Property ROL_NAME As String
    Public Property GEN_NAME As String
    ''' <summary>
    ''' A nullable Decimal, so an age may be missing or fractional.
    ''' </summary>
    Public Property EMP_AGE As Decimal?
End Class

''' <summary>
''' Unlike the first shape, it has no record date, check-out time or incidence id.
''' </summary>
Public Class VREC_RECORDS_VO2
    Public Property REC_ID As Int64
    Public Property REC_BRANCH_ID As Int64
    Public Property BRC_NAME As String
    Public Property CIT_NAME As String
    Public Property PER_UID As String
    Public Property PER_TYPE As String
    Public Property PER_NAME As String
    ''' <summary>
    ''' Raw image bytes, Nothing until assigned.
    ''' </summary>
    Public Property PER_PHOTO As Byte()
    Public Property DEP_NAME As String
    Public Property EGP_NAME As String
    Public Property ROL_NAME As String
    Public Property REC_CHECK_IN As Date
    Public Property REC_VISIT_ID As Int64?
    Public Property VHC_CODE As String
End Class
