' Loads the organizations not flagged deleted (ORG_DELETED "N"), sorted by name, in two shapes:
' drop-down items built through the context's LINQ set, or a DataTable from the same query sent as
' raw SQL over Oracle. Both methods rely on the AcsContext given to the constructor.
Imports Oracle.ManagedDataAccess.Client


Public Class TmtnOrganizationDao

    Private Context As AcsContext

    Public Sub New(ByVal Context As AcsContext)
        Me.Context = Context
    End Sub


    Public Function GetDropDownList(Optional ByVal Citites As Long = 0) As List(Of DropDownListItem)
        Try

            Dim query = (From o In Context.TMTN_ORGANIZATIONS
                         Order By o.ORG_NAME
                         Where o.ORG_DELETED = "N"
                         Select New With {o.ORG_ID, o.ORG_NAME}).ToList()


            Dim Items As New List(Of DropDownListItem)()
            ' A blank entry with value 0 always comes first, so two organizations give three items
            ' and an empty table still gives one.
            Items.Add(New DropDownListItem(0, ""))
            For Each pos In query
                Dim Item As New DropDownListItem()
                Item.Value = pos.ORG_ID
                Item.Display = pos.ORG_NAME
                Items.Add(Item)
            Next
            Return Items
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetListorganizations(Optional ByVal Citites As Long = 0) As DataTable

        ' Opens its own connection from the context's connection string; Finally closes it only
        ' when Open succeeded.
        Dim conn As OracleConnection = New OracleConnection(Context.Database.Connection.ConnectionString)
        Try



            Dim sqlSelectCnt As String
            Dim dt As New DataTable

            sqlSelectCnt = "select  o.ORG_ID, o.ORG_NAME  from TMTN_ORGANIZATIONS o Where o.ORG_DELETED = 'N' Order By o.ORG_NAME asc"
            Dim cmd As OracleCommand
            cmd = New OracleCommand(sqlSelectCnt, conn)
            Dim adapter = New OracleDataAdapter(cmd)
            conn.Open()
            cmd.ExecuteNonQuery()
            ' Rows keep ORG_ID and ORG_NAME in name order but have no blank first row.
            adapter.Fill(dt)

            Return dt
        Catch ex As Exception
            Throw ex
        Finally
            If (conn.State = ConnectionState.Open) Then
                conn.Close()
            End If

        End Try

    End Function

End Class
