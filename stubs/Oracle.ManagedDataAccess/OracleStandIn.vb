' STAND-IN for Oracle's managed ADO.NET client (Oracle.ManagedDataAccess) and its Entity Framework 6
' provider. There is no Oracle server nor a .NET Framework Oracle client here: every class below hands
' on to MySql.Data 6.9 and MySql.Data.Entity over the MariaDB server that db/mariadb.sh starts with
' sql_mode=ORACLE. It takes the Oracle connection strings the code builds ("host:port/service" and the
' "(DESCRIPTION=...)" form with User Id and Password) and ":NAME" binds.
Imports System.Data.Common
Imports System.Data.Entity.Core.Common
Imports System.Data.Entity.Core.Common.CommandTrees
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient

Namespace Oracle.ManagedDataAccess.Client

    Public NotInheritable Class OracleClientFactory
        Inherits DbProviderFactory
        Public Shared ReadOnly Instance As New OracleClientFactory
        Public Overrides Function CreateConnection() As DbConnection
            Return New OracleConnection
        End Function
        Public Overrides Function CreateCommand() As DbCommand
            Return New OracleCommand
        End Function
        Public Overrides Function CreateParameter() As DbParameter
            Return New OracleParameter
        End Function
        Public Overrides Function CreateDataAdapter() As DbDataAdapter
            Return New OracleDataAdapter
        End Function
    End Class

    Public Class OracleConnection
        Inherits DbConnection
        Friend ReadOnly Inner As New MySqlConnection
        Private _given As String = ""

        Public Sub New()
            AddHandler Inner.StateChange, Sub(sender, e) OnStateChange(e)
        End Sub
        Public Sub New(connectionString As String)
            Me.New()
            Me.ConnectionString = connectionString
        End Sub

        ''' <summary>Returns the string as it was given; MariaDB gets its own translation.</summary>
        Public Overrides Property ConnectionString As String
            Get
                Return _given
            End Get
            Set(value As String)
                _given = If(value, "")
                Inner.ConnectionString = ToMySql(_given)
            End Set
        End Property

        Friend Shared Function ToMySql(s As String) As String
            If s.Trim() = "" Then Return ""
            Dim b As New DbConnectionStringBuilder With {.ConnectionString = s}
            Dim ds As String = If(b.ContainsKey("Data Source"), CStr(b("Data Source")), Nothing)
            If ds IsNot Nothing Then
                b.Remove("Data Source")
                Dim m = Regex.Match(ds, "HOST=([^)]+).*PORT=([^)]+).*SERVICE_NAME=([^)]+)", RegexOptions.IgnoreCase)
                If Not m.Success Then m = Regex.Match(ds, "^([^:/]+):?(\d*)/?(.*)$")
                b("server") = m.Groups(1).Value.Trim()
                If m.Groups(2).Value <> "" Then b("port") = m.Groups(2).Value.Trim()
                If m.Groups(3).Value <> "" Then b("database") = m.Groups(3).Value.Trim()
            End If
            b("commandinterceptors") = GetType(MariaDbCompat).FullName & "," & GetType(MariaDbCompat).Assembly.GetName().Name
            If Not b.ContainsKey("characterset") Then b("characterset") = "utf8mb4"
            Return b.ConnectionString
        End Function

        Public Overrides ReadOnly Property Database As String
            Get
                Return Inner.Database
            End Get
        End Property
        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Inner.DataSource
            End Get
        End Property
        Public Overrides ReadOnly Property ServerVersion As String
            Get
                ' This is the MariaDB server's version string, not an Oracle database version as
                ' Oracle's client reports.
                Return Inner.ServerVersion
            End Get
        End Property
        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property
        Protected Overrides ReadOnly Property DbProviderFactory As DbProviderFactory
            Get
                Return OracleClientFactory.Instance
            End Get
        End Property
        Public Overrides Sub Open()
            Inner.Open()
        End Sub
        Public Overrides Sub Close()
            Inner.Close()
        End Sub
        Public Overrides Sub ChangeDatabase(databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub
        ''' <summary>
        ''' The transaction that comes back is a MySqlTransaction rather than an OracleTransaction.
        ''' Any isolation level is passed on to MySQL, whereas Oracle's client accepts only
        ''' ReadCommitted and Serializable.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            ' Unspecified would send its "BEGIN" past the interceptor.
            Return If(isolationLevel = IsolationLevel.Unspecified, Inner.BeginTransaction(), Inner.BeginTransaction(isolationLevel))
        End Function
        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OracleCommand With {.Connection = Me}
        End Function
        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Wraps a MySqlCommand, or a command EF's MySQL provider made; rewrites ":NAME" binds.</summary>
    Public Class OracleCommand
        Inherits DbCommand
        Friend ReadOnly Inner As DbCommand
        Private _conn As OracleConnection
        Private _params As OracleParameterCollection

        Public Sub New()
            Me.New(New MySqlCommand)
        End Sub
        Public Sub New(commandText As String, connection As OracleConnection)
            Me.New(New MySqlCommand)
            Me.CommandText = commandText
            Me.Connection = connection
        End Sub
        Friend Sub New(inner As DbCommand)
            Me.Inner = inner
            _params = New OracleParameterCollection(inner.Parameters)
        End Sub

        Public Overrides Property CommandText As String
        Public Overrides Property CommandTimeout As Integer
            Get
                Return Inner.CommandTimeout
            End Get
            Set(value As Integer)
                Inner.CommandTimeout = value
            End Set
        End Property
        Public Overrides Property CommandType As CommandType
            Get
                Return Inner.CommandType
            End Get
            Set(value As CommandType)
                Inner.CommandType = value
            End Set
        End Property
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource
            Get
                Return Inner.UpdatedRowSource
            End Get
            Set(value As UpdateRowSource)
                Inner.UpdatedRowSource = value
            End Set
        End Property
        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _conn
            End Get
            Set(value As DbConnection)
                _conn = DirectCast(value, OracleConnection)
                Inner.Connection = If(_conn Is Nothing, Nothing, _conn.Inner)
            End Set
        End Property
        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _params
            End Get
        End Property
        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return Inner.Transaction
            End Get
            Set(value As DbTransaction)
                Inner.Transaction = value
            End Set
        End Property

        ''' <summary>
        ''' ":NAME" becomes "@NAME" outside quotes. MySql.Data.Entity's own slips are undone here: the
        ''' "SET SESSION sql_mode='ANSI';" it puts before identity inserts, and LIKE patterns that hold
        ''' a parameter's name instead of its value.
        ''' </summary>
        Friend Shared Function Translate(sql As String) As String
            If sql Is Nothing Then Return sql
            sql = Regex.Replace(sql, "SET SESSION sql_mode\s*=\s*'ANSI'\s*;", "", RegexOptions.IgnoreCase)
            ' An empty value is bound as NULL (below); Oracle's '%' || NULL || '%' still matches every row, so
            ' the patterns and String.Contains (LOCATE) take a NULL as ''.
            sql = Regex.Replace(sql, "LIKE\s+'(%?)(p__linq__\d+)(%?)'", "LIKE CONCAT_WS('', '$1', @$2, '$3')")
            sql = Regex.Replace(sql, "LOCATE\(((?:\w+\()*)(@p__linq__\d+)", "LOCATE($1COALESCE($2, '')")
            Return Regex.Replace(sql, "('[^']*'|""[^""]*""|`[^`]*`)|:([A-Za-z_]\w*)",
                                 Function(m) If(m.Groups(1).Success, m.Value, "@" & m.Groups(2).Value))
        End Function

        ''' <summary>Oracle reads an empty string as NULL, so an empty string bound here goes as NULL.</summary>
        Private Sub Prepare_()
            ' Binds are matched by name, because each :NAME becomes @NAME for MySQL. Oracle's
            ' OracleCommand binds by position unless BindByName is set to true, so here the order
            ' in which parameters are added does not matter.
            Inner.CommandText = If(CommandType = CommandType.Text, Translate(CommandText), CommandText)
            For Each p As DbParameter In Inner.Parameters
                ' The NULL swap happens on the client and is written into the parameter itself, so
                ' after an execute an empty string's Value reads DBNull. Oracle's client leaves
                ' the Value as it was given and the server treats the empty string as NULL.
                If TypeOf p.Value Is String AndAlso CStr(p.Value) = "" Then p.Value = DBNull.Value
            Next
        End Sub

        Public Overrides Sub Cancel()
            Inner.Cancel()
        End Sub
        Public Overrides Sub Prepare()
        End Sub
        Public Overrides Function ExecuteNonQuery() As Integer
            Prepare_()
            Return Inner.ExecuteNonQuery()
        End Function
        Public Overrides Function ExecuteScalar() As Object
            Prepare_()
            Return Inner.ExecuteScalar()
        End Function
        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Prepare_()
            Return Inner.ExecuteReader(behavior)
        End Function
        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OracleParameter
        End Function
    End Class

    Public Class OracleParameter
        Inherits DbParameter
        Friend ReadOnly Inner As New MySqlParameter

        Public Sub New()
        End Sub
        Public Sub New(parameterName As String, value As Object)
            Me.ParameterName = parameterName
            Me.Value = value
        End Sub

        Public Overrides Property DbType As DbType
            Get
                Return Inner.DbType
            End Get
            Set(value As DbType)
                Inner.DbType = value
            End Set
        End Property
        Public Overrides Property Direction As ParameterDirection
            Get
                Return Inner.Direction
            End Get
            Set(value As ParameterDirection)
                Inner.Direction = value
            End Set
        End Property
        Public Overrides Property IsNullable As Boolean
            Get
                Return Inner.IsNullable
            End Get
            Set(value As Boolean)
                Inner.IsNullable = value
            End Set
        End Property
        Public Overrides Property ParameterName As String
            Get
                Return Inner.ParameterName
            End Get
            Set(value As String)
                Inner.ParameterName = value
            End Set
        End Property
        Public Overrides Property Size As Integer
            Get
                Return Inner.Size
            End Get
            Set(value As Integer)
                Inner.Size = value
            End Set
        End Property
        Public Overrides Property SourceColumn As String
            Get
                Return Inner.SourceColumn
            End Get
            Set(value As String)
                Inner.SourceColumn = value
            End Set
        End Property
        Public Overrides Property SourceColumnNullMapping As Boolean
            Get
                Return Inner.SourceColumnNullMapping
            End Get
            Set(value As Boolean)
                Inner.SourceColumnNullMapping = value
            End Set
        End Property
        Public Overrides Property Value As Object
            Get
                Return Inner.Value
            End Get
            Set(value As Object)
                Inner.Value = value
            End Set
        End Property
        Public Overrides Sub ResetDbType()
            Inner.ResetDbType()
        End Sub
    End Class

    ''' <summary>The inner command's own collection; an OracleParameter goes in as its MySqlParameter.</summary>
    Public Class OracleParameterCollection
        Inherits DbParameterCollection
        Private ReadOnly _inner As DbParameterCollection

        Friend Sub New(inner As DbParameterCollection)
            _inner = inner
        End Sub
        Private Shared Function Unwrap(value As Object) As Object
            Return If(TypeOf value Is OracleParameter, DirectCast(value, OracleParameter).Inner, value)
        End Function

        Public Overrides ReadOnly Property Count As Integer
            Get
                Return _inner.Count
            End Get
        End Property
        Public Overrides ReadOnly Property SyncRoot As Object
            Get
                Return _inner.SyncRoot
            End Get
        End Property
        Public Overrides Function Add(value As Object) As Integer
            Return _inner.Add(Unwrap(value))
        End Function
        Public Overrides Sub AddRange(values As Array)
            For Each v In values
                Add(v)
            Next
        End Sub
        Public Overrides Sub Clear()
            _inner.Clear()
        End Sub
        Public Overrides Function Contains(value As Object) As Boolean
            Return _inner.Contains(Unwrap(value))
        End Function
        Public Overrides Function Contains(value As String) As Boolean
            Return _inner.Contains(value)
        End Function
        Public Overrides Sub CopyTo(array As Array, index As Integer)
            _inner.CopyTo(array, index)
        End Sub
        Public Overrides Function GetEnumerator() As IEnumerator
            Return _inner.GetEnumerator()
        End Function
        Public Overrides Function IndexOf(value As Object) As Integer
            Return _inner.IndexOf(Unwrap(value))
        End Function
        Public Overrides Function IndexOf(parameterName As String) As Integer
            Return _inner.IndexOf(parameterName)
        End Function
        Public Overrides Sub Insert(index As Integer, value As Object)
            _inner.Insert(index, Unwrap(value))
        End Sub
        Public Overrides Sub Remove(value As Object)
            _inner.Remove(Unwrap(value))
        End Sub
        Public Overrides Sub RemoveAt(index As Integer)
            _inner.RemoveAt(index)
        End Sub
        Public Overrides Sub RemoveAt(parameterName As String)
            _inner.RemoveAt(parameterName)
        End Sub
        ''' <summary>
        ''' Reading a parameter back by index, by name or through GetEnumerator gives the
        ''' MySqlParameter held inside. Oracle's collection gives the OracleParameter that was
        ''' added.
        ''' </summary>
        Protected Overrides Function GetParameter(index As Integer) As DbParameter
            Return _inner(index)
        End Function
        Protected Overrides Function GetParameter(parameterName As String) As DbParameter
            Return _inner(parameterName)
        End Function
        Protected Overrides Sub SetParameter(index As Integer, value As DbParameter)
            _inner(index) = DirectCast(Unwrap(value), DbParameter)
        End Sub
        Protected Overrides Sub SetParameter(parameterName As String, value As DbParameter)
            _inner(parameterName) = DirectCast(Unwrap(value), DbParameter)
        End Sub
    End Class

    Public Class OracleDataAdapter
        Inherits DbDataAdapter
        Public Sub New()
        End Sub
        Public Sub New(selectCommand As OracleCommand)
            Me.SelectCommand = selectCommand
        End Sub
    End Class

    ''' <summary>
    ''' EF6 provider services for the invariant name Oracle.ManagedDataAccess.Client: MySql.Data.Entity
    ''' writes the SQL, and each command it makes runs through an OracleCommand.
    ''' </summary>
    Public NotInheritable Class MariaDbProviderServices
        Inherits DbProviderServices
        Public Shared ReadOnly Instance As New MariaDbProviderServices
        Private ReadOnly _mysql As New MySqlProviderServices

        Protected Overrides Function GetDbProviderManifest(manifestToken As String) As DbProviderManifest
            Return _mysql.GetProviderManifest(manifestToken)
        End Function
        Protected Overrides Function GetDbProviderManifestToken(connection As DbConnection) As String
            Return _mysql.GetProviderManifestToken(DirectCast(connection, OracleConnection).Inner)
        End Function
        Protected Overrides Function CreateDbCommandDefinition(providerManifest As DbProviderManifest, commandTree As DbCommandTree) As DbCommandDefinition
            Return New Definition(_mysql.CreateCommandDefinition(providerManifest, commandTree))
        End Function

        Private Class Definition
            Inherits DbCommandDefinition
            Private ReadOnly _def As DbCommandDefinition
            Public Sub New(def As DbCommandDefinition)
                _def = def
            End Sub
            Public Overrides Function CreateCommand() As DbCommand
                Dim c = _def.CreateCommand()
                Return New OracleCommand(c) With {.CommandText = c.CommandText}
            End Function
        End Class
    End Class

    ''' <summary>
    ''' Makes MySql.Data 6.9 work with MariaDB 10.11 under sql_mode=ORACLE: SHOW COLLATION lists rows with
    ''' no Id, which the connector can't read, and "BEGIN" is read as a PL/SQL block.
    ''' </summary>
    Public Class MariaDbCompat
        Inherits BaseCommandInterceptor
        Public Overrides Function ExecuteReader(sql As String, behavior As CommandBehavior, ByRef returnValue As MySqlDataReader) As Boolean
            Dim Instead = Replacement(sql)
            If Instead Is Nothing Then Return False
            returnValue = New MySqlCommand(Instead, ActiveConnection).ExecuteReader(behavior)
            Return True
        End Function
        Public Overrides Function ExecuteNonQuery(sql As String, ByRef returnValue As Integer) As Boolean
            Dim Instead = Replacement(sql)
            If Instead Is Nothing Then Return False
            returnValue = New MySqlCommand(Instead, ActiveConnection).ExecuteNonQuery()
            Return True
        End Function
        Private Shared Function Replacement(sql As String) As String
            Select Case sql.Trim().ToUpperInvariant()
                Case "SHOW COLLATION"
                    Return "SELECT COLLATION_NAME AS `Collation`, REPLACE(CHARACTER_SET_NAME, 'utf8mb3', 'utf8') AS `Charset`, ID AS `Id`, IS_DEFAULT AS `Default`, IS_COMPILED AS `Compiled`, SORTLEN AS `Sortlen` FROM information_schema.COLLATIONS WHERE ID IS NOT NULL"
                Case "BEGIN"
                    Return "START TRANSACTION"
            End Select
            Return Nothing
        End Function
    End Class

End Namespace
