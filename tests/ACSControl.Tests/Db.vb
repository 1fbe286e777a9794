Imports Oracle.ManagedDataAccess.Client
Imports Xunit

' The tests share the control database that db/mariadb.sh loads (schema and seed); they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Raw SQL on the control database, for rows that only the readers write and for checks.</summary>
Module Db
    Public Function Scalar(Sql As String, ParamArray Values() As Object) As Object
        Using c As New OracleConnection("Data Source=127.0.0.1:13306/acs;User Id=acs;Password=acs_pw"), cmd As New OracleCommand(Sql, c)
            c.Open()
            For i = 0 To Values.Length - 1
                cmd.Parameters.Add(New OracleParameter("P" & i, Values(i)))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function
End Module
