' Holds one error message category record with its code, description and audit values, plus the
' error messages related to it.
Imports System
Imports System.Collections
Imports System.Collections.Generic

Partial Public Class TMTN_ERROR_MESSAGE_CTGRS
    Public Property EMC_ID As Decimal
    Public Property EMC_CODE As String
    Public Property EMC_DESCRIPTION As String
    Public Property EMC_CREATED_BY As String
    Public Property EMC_CREATED_ON As Date
    Public Property EMC_MODIFIED_BY As String
    Public Property EMC_MODIFIED_ON As Date
    Public Property EMC_VERSION As Decimal
    Public Property EMC_DELETED As String

    ''' <summary>
    ''' Starts as an empty HashSet, so it is never Nothing on a new object.
    ''' </summary>
    Public Overridable Property TMTN_ERROR_MESSAGES As ICollection(Of TMTN_ERROR_MESSAGES) = New HashSet(Of TMTN_ERROR_MESSAGES)

End Class
