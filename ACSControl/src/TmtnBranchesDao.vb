' Reads branches from an AcsContext supplied by the caller and returns only rows that are not
' flagged deleted and are flagged enabled. GetList filters by city, and GetListByName matches part
' of the name regardless of case. The two GetDropDownList overloads keep only id and name and put
' a blank entry first. Nothing here writes to the context.
Imports System.Data.Entity

Public Class TmtnBranchesDao

    Dim Context As AcsContext


    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetList(CityId As Long) As List(Of TMTN_BRANCHES)

        Try
            Return (
                From o In Context.TMTN_BRANCHES
                Where (o.BRC_CITY_ID = CityId Or CityId = 0) And (o.BRC_DELETED = "N" And o.BRC_ENABLED = "Y")
                Select o
                Order By o.BRC_NAME
                ).ToList

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function GetListByName(Name As String) As List(Of TMTN_BRANCHES)

        Try
            Return (
                From o In Context.TMTN_BRANCHES
                Where o.BRC_DELETED = "N" And o.BRC_ENABLED = "Y" And (o.BRC_NAME.ToLower.Contains(Name.ToLower) Or Name = Nothing)
                Select o
                Order By o.BRC_NAME.ToLower
                ).ToList

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function GetDropDownList(CityId As Long) As List(Of DropDownListItem)

        Try
            Dim list =
                (From o In Context.TMTN_BRANCHES
                 Where o.BRC_DELETED = "N" And o.BRC_ENABLED = "Y" And o.BRC_CITY_ID = CityId
                 Select o.BRC_ID, o.BRC_NAME
                Order By BRC_NAME).ToList


            Dim result = New List(Of DropDownListItem)
            ' The blank entry with value 0 comes before the sorted branches, so a city with no
            ' branches still yields one item.
            result.Add(New DropDownListItem(0, ""))

            For Each o In list
                Dim item As New DropDownListItem

                item.Value = o.BRC_ID
                item.Display = o.BRC_NAME

                result.Add(item)
            Next

            Return result
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Unlike the overload above, this one lists the branches of every city.
    ''' </summary>
    Public Function GetDropDownList() As List(Of DropDownListItem)

        Try

            Dim list =
                (From o In Context.TMTN_BRANCHES
                 Where o.BRC_DELETED = "N" And o.BRC_ENABLED = "Y"
                 Select o.BRC_ID, o.BRC_NAME
                Order By BRC_NAME).ToList


            Dim result = New List(Of DropDownListItem)
            result.Add(New DropDownListItem(0, ""))

            For Each o In list
                Dim item As New DropDownListItem

                item.Value = o.BRC_ID
                item.Display = o.BRC_NAME

                result.Add(item)
            Next

            Return result
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
