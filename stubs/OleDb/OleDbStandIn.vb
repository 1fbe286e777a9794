' STAND-IN for the ACE (.xlsx) and Jet (.xls) OLE DB providers through which the import wizard
' (InterfaceItemsIBForm2.loadRangeFromXls) reads its sheet: Windows components, and Mono's System.Data.OleDb
' throws NotImplementedException (from its finalizer too, which ends the program). Its namespace is the
' global OleDb, found before the System.Data import, so `OleDb.OleDbConnection` binds here as written. Only
' the members the wizard calls: the connection keeps the file named by "Data Source"; the adapter fills the
' sheet named in "SELECT * FROM [<sheet>$]" with the served ExcelDataReader, as the provider does with
' HDR=Yes: the first row names the columns, each later row is a DataRow, an empty cell is DBNull.
Imports System.Data
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports ExcelDataReader

Namespace OleDb

    Public Class OleDbConnection
        Friend ReadOnly DataSource As String

        Public Sub New(connectionString As String)
            DataSource = CStr(New DbConnectionStringBuilder With {.ConnectionString = connectionString}("Data Source"))
        End Sub

        ' Fill reads the whole file and keeps nothing open.
        Public Sub Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly SelectCommandText As String
        Private ReadOnly Connection As OleDbConnection

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            Me.SelectCommandText = selectCommandText
            Connection = selectConnection
        End Sub

        ''' <summary>Adds the sheet as the table "Table" and returns its row count.</summary>
        Public Function Fill(dataSet As DataSet) As Integer
            Dim Sheet = Regex.Match(SelectCommandText, "^\s*SELECT \* FROM \[(.+)\$\]\s*$", RegexOptions.IgnoreCase)
            If Not Sheet.Success Then Throw New InvalidOperationException("Not a sheet query: " & SelectCommandText)
            Using Stream = IO.File.OpenRead(Connection.DataSource), Reader = ExcelReaderFactory.CreateReader(Stream)
                Do Until String.Equals(Reader.Name, Sheet.Groups(1).Value, StringComparison.OrdinalIgnoreCase)
                    If Not Reader.NextResult() Then Throw New InvalidOperationException("No sheet '" & Sheet.Groups(1).Value & "' in " & Connection.DataSource)
                Loop
                Dim Table = dataSet.Tables.Add("Table")
                If Not Reader.Read() Then Return 0
                For i = 0 To Reader.FieldCount - 1
                    Dim Name = Convert.ToString(Reader.GetValue(i))
                    Table.Columns.Add(If(Name = "", "F" & (i + 1), Name), GetType(Object))
                Next
                Do While Reader.Read()
                    Dim Row = Table.NewRow()
                    For i = 0 To Table.Columns.Count - 1
                        Row(i) = If(Reader.GetValue(i), DBNull.Value)
                    Next
                    Table.Rows.Add(Row)
                Loop
                Return Table.Rows.Count
            End Using
        End Function
    End Class

End Namespace
