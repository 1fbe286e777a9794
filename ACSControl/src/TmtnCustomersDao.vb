' Reads customer rows through an AcsContext supplied by the caller, which this class holds but
' does not create. GetList returns full entities ordered by name from Z to A. GetDropDownList
' returns id and name pairs ordered from A to Z, behind a blank entry.
Imports System.Data.Entity

Public Class TmtnCustomersDao
    Private Context As AcsContext
    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetList() As List(Of TMTN_CUSTOMERS)
        Try
            Dim Query = From o In Context.TMTN_CUSTOMERS
            Select o Order By o.CST_NAME Descending
            Return Query.ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetDropDownList() As List(Of DropDownListItem)
        Try
            Dim Query = From o In Context.TMTN_CUSTOMERS
            Order By o.CST_NAME
            Select New With {.CST_ID = o.CST_ID, .CST_NAME = o.CST_NAME}
            Dim Result As New List(Of DropDownListItem)
            ' Value 0 with empty text comes first, so even an empty table yields one item.
            Result.Add(New DropDownListItem(0, ""))
            For Each Item In Query
                Dim dropDownListItem As New DropDownListItem
                dropDownListItem.Value = Item.CST_ID
                dropDownListItem.Display = Item.CST_NAME
                Result.Add(dropDownListItem)
            Next
            Return Result
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
