''' <summary>
''' Reads carrier rows through the AcsContext supplied at construction, either as full entities
''' sorted by name from Z to A or as value/display pairs sorted A to Z for a drop-down list.
''' </summary>
Public Class TmtnCarriersDao
    Private Context As AcsContext

    Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetList() As List(Of TMTN_CARRIERS)
        Try

            Dim Result = (
                From o In Context.TMTN_CARRIERS
                Order By o.CRR_NAME Descending
                Select o
                ).ToList

            Return Result

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetDropDownList() As List(Of DropDownListItem)
        Try

            Dim Query = From o In Context.TMTN_CARRIERS
                        Order By o.CRR_NAME
                        Select New With {o.CRR_ID, o.CRR_NAME}

            Dim Result As New List(Of DropDownListItem)
            ' A blank entry with value 0 always heads the list, ahead of the carriers, so a table
            ' with no carriers still yields one item.
            Result.Add(New DropDownListItem(0, ""))
            For Each item In Query
                Dim I As New DropDownListItem
                I.Value = item.CRR_ID
                I.Display = item.CRR_NAME
                Result.Add(I)
            Next

            Return Result

        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
