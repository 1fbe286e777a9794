' Reads employee groups not flagged deleted, through an AcsContext supplied by the caller. GetList
' returns full entities in no set order. GetDropDownList maps ids and names into DropDownListItem
' values sorted by name, after a blank entry.
Imports System.Data.Entity

Public Class TmtnEmployeeGroupsDao
    Private Context As AcsContext
    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetList() As List(Of TMTN_EMPLOYEE_GROUPS)
        Try
            ' A group is kept only when EGP_DELETED equals "N".
            Dim Query = From o In Context.TMTN_EMPLOYEE_GROUPS
                        Where o.EGP_DELETED = "N"
                        Select o
            Return Query.ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetDropDownList() As List(Of DropDownListItem)
        Try
            Dim Query = From o In Context.TMTN_EMPLOYEE_GROUPS
                        Where o.EGP_DELETED = "N"
                        Order By o.EGP_NAME
                        Select New With {.EGP_ID = o.EGP_ID, .EGP_NAME = o.EGP_NAME}
            Dim Result As New List(Of DropDownListItem)
            ' The entry with value 0 and empty text is always first; for example, groups B and A
            ' give blank, A, B.
            Result.Add(New DropDownListItem(0, ""))
            For Each Item In Query
                Dim dropDownListItem As New DropDownListItem
                dropDownListItem.Value = Item.EGP_ID
                dropDownListItem.Display = Item.EGP_NAME
                Result.Add(dropDownListItem)
            Next
            Return Result
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
