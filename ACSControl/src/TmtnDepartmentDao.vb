' Reads department rows that are not flagged deleted, using an AcsContext passed in by the caller.
' GetList returns the entities in no set order. GetDropDownList turns their ids and names into
' DropDownListItem values sorted by name, with a blank entry first.
Imports System.Data.Entity

Public Class TmtnDepartmentDao
    Private Context As AcsContext
    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetList(Optional Citites As Long = 0) As List(Of TMTN_DEPARTMENTS)
        Try
            ' Only rows whose DEP_DELETED is exactly "N" pass; any other value, including null, is
            ' excluded.
            Dim Query = From o In Context.TMTN_DEPARTMENTS
                        Where o.DEP_DELETED = "N"
                        Select o
            Return Query.ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetDropDownList() As List(Of DropDownListItem)
        Try
            Dim Query = From o In Context.TMTN_DEPARTMENTS
                        Where o.DEP_DELETED = "N"
                        Order By o.DEP_NAME
                        Select New With {.DEP_ID = o.DEP_ID, .DEP_NAME = o.DEP_NAME}
            Dim Result As New List(Of DropDownListItem)
            ' A placeholder with value 0 and empty text precedes the departments.
            Result.Add(New DropDownListItem(0, ""))
            For Each Item In Query
                Dim dropDownListItem As New DropDownListItem
                dropDownListItem.Value = Item.DEP_ID
                dropDownListItem.Display = Item.DEP_NAME
                Result.Add(dropDownListItem)
            Next
            Return Result
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
