''' <summary>
''' Reads city rows through the AcsContext supplied at construction and returns them as entities or
''' as drop-down value/display pairs. Two of the queries keep only cities that are not deleted, are
''' enabled and have at least one enabled branch. The plain drop-down only excludes deleted cities.
''' Each drop-down list starts with a blank entry of value 0.
''' </summary>
Public Class TmtnCitiesDao
    Private Context As AcsContext

    Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetList() As List(Of TMTN_CITIES)
        Try

            ' The inner join yields one row per matching enabled branch, so a city with three
            ' enabled branches gives three rows until Distinct reduces them to one, and a city
            ' with no enabled branch is dropped.
            Return (
                From o In Context.TMTN_CITIES
                Join branches In Context.TMTN_BRANCHES On o.CIT_ID Equals branches.BRC_CITY_ID
                Where o.CIT_DELETED = "N" AndAlso o.CIT_ENABLED = "Y" _
                AndAlso branches.BRC_ENABLED = "Y"
                Select o
                Distinct
                Order By o.CIT_NAME
                ).ToList

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetDropDownList() As List(Of DropDownListItem)
        Try

            ' Unlike the other two queries, this keeps disabled cities and cities without
            ' branches, excluding only those with CIT_DELETED "N" not set, and sorts Z to A.
            Dim Query = From o In Context.TMTN_CITIES
                        Where o.CIT_DELETED = "N"
                        Order By o.CIT_NAME Descending
                        Select New With {o.CIT_NAME, o.CIT_ID}

            Dim Result As New List(Of DropDownListItem)
            Result.Add(New DropDownListItem(0, ""))
            For Each item In Query
                Dim I As New DropDownListItem
                I.Value = item.CIT_ID
                I.Display = item.CIT_NAME
                Result.Add(I)
            Next

            Return Result

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetDropDownList_Branches() As List(Of DropDownListItem)
        Try

            ' Uses the same join and filters as GetList, but Distinct works on the (CIT_ID,
            ' CIT_NAME) pair, so duplicate rows from several enabled branches collapse to one
            ' entry per city.
            Dim Query = From o In Context.TMTN_CITIES
                        Join branches In Context.TMTN_BRANCHES On o.CIT_ID Equals branches.BRC_CITY_ID
                        Where o.CIT_DELETED = "N" AndAlso o.CIT_ENABLED = "Y" _
                        AndAlso branches.BRC_ENABLED = "Y"
                        Select o.CIT_ID, o.CIT_NAME
                        Distinct
                        Order By CIT_NAME Descending


            Dim Result As New List(Of DropDownListItem)
            Result.Add(New DropDownListItem(0, ""))
            For Each item In Query
                Dim I As New DropDownListItem
                I.Value = item.CIT_ID
                I.Display = item.CIT_NAME
                Result.Add(I)
            Next

            Return Result

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
