' Stand-in for Microsoft SQL Server (reached through OLE DB): the given T-SQL statements run on a
' SQLite file (Mono.Data.Sqlite) named by the connection string's Data Source.
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace SqlServer

    ''' <summary>
    ''' A connection to the SQLite file named by "Data Source" in an OLE DB style connection string
    ''' (other keys are ignored). Opening a file that does not exist creates it from schema.sql.
    ''' </summary>
    Public Class SqlServerConnection
        Inherits DbConnection

        Private _connectionString As String = ""
        Friend ReadOnly Inner As New SqliteConnection()

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                _connectionString = If(value, "")
                Dim source As Object = Nothing
                Dim builder As New DbConnectionStringBuilder With {.ConnectionString = _connectionString}
                builder.TryGetValue("Data Source", source)
                Inner.ConnectionString = New SqliteConnectionStringBuilder With {.DataSource = CStr(If(source, ""))}.ConnectionString
            End Set
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return Inner.DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return Inner.Database
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return Inner.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            Dim path = New SqliteConnectionStringBuilder(Inner.ConnectionString).DataSource
            Dim create = Not File.Exists(path)
            Inner.Open()
            If create Then
                Try
                    Using reader As New StreamReader(GetType(SqlServerConnection).Assembly.GetManifestResourceStream("SqlServer.schema.sql")),
                          command = Inner.CreateCommand()
                        command.CommandText = reader.ReadToEnd()
                        command.ExecuteNonQuery()
                    End Using
                Catch
                    Inner.Close()
                    File.Delete(path)
                    Throw
                End Try
            End If
        End Sub

        Public Overrides Sub Close()
            Inner.Close()
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Inner.ChangeDatabase(databaseName)
        End Sub

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Return Inner.BeginTransaction(isolationLevel)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New SqlServerCommand("", Me)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' A command whose T-SQL is rewritten for SQLite before it runs. "?" markers bind the
    ''' parameters by position; DateTime values are stored as 'yyyy-MM-dd[ HH:mm:ss]' text.
    ''' </summary>
    Public Class SqlServerCommand
        Inherits DbCommand

        Private ReadOnly _inner As New SqliteCommand()
        Private _connection As SqlServerConnection

        Public Sub New(sql As String)
            CommandText = sql
        End Sub

        Public Sub New(sql As String, connection As SqlServerConnection)
            CommandText = sql
            _connection = connection
        End Sub

        Public Overrides Property CommandText As String
        ''' <summary>
        ''' CommandTimeout is stored but never passed to the SQLite command, so no time limit
        ''' applies, unlike SQL Server's commands, which stop a statement that runs past it.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(value As DbConnection)
                _connection = DirectCast(value, SqlServerConnection)
            End Set
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _inner.Parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _inner.Transaction
            End Get
            Set(value As DbTransaction)
                _inner.Transaction = DirectCast(value, SqliteTransaction)
            End Set
        End Property

        Public Overrides Sub Cancel()
            _inner.Cancel()
        End Sub

        ''' <summary>
        ''' Prepare does nothing in this stub, whereas SQL Server's commands prepare the statement
        ''' on the server before it runs.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return _inner.CreateParameter()
        End Function

        ''' <summary>Readies the inner SQLite command: connection, rewritten text, date values.</summary>
        Private Function Ready() As SqliteCommand
            _inner.Connection = _connection.Inner
            _inner.CommandText = TSql.Rewrite(CommandText)
            For Each p As DbParameter In _inner.Parameters
                If TypeOf p.Value Is DateTime Then
                    Dim d = CDate(p.Value)
                    p.Value = d.ToString(If(d.TimeOfDay = TimeSpan.Zero, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"))
                End If
            Next
            Return _inner
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Return Ready().ExecuteNonQuery()
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Return Ready().ExecuteScalar()
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return Ready().ExecuteReader(behavior)
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _inner.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' The T-SQL forms the given statements use, rewritten for SQLite. Each answers named
    ''' statements; what SQLite already takes ([name], AS 'alias', SELECT x, *, ?) stays.
    ''' </summary>
    Friend Module TSql
        Private ReadOnly Opts As RegexOptions = RegexOptions.IgnoreCase

        Friend Function Rewrite(sql As String) As String
            If sql Is Nothing Then Return ""
            ' ISNULL(a, b): 001's ContractUpdates, AbsUpdates and SWFCErrorReport GetID wheres.
            sql = Regex.Replace(sql, "\bISNULL\s*\(", "IFNULL(", Opts)
            ' CONVERT(varchar|date, x, 23|103|108): EmployeeRepository.FindById/GetAll,
            ' HRRecordRepository.FindById.
            sql = Regex.Replace(sql, "\bCONVERT\s*\(\s*(varchar|date)\s*,\s*([^,()]+?)\s*,\s*(23|103|108)\s*\)", AddressOf Convert, Opts)
            ' CONVERT(...,103) + ' ' + CONVERT(...,108): updated_on_formatted in EmployeeRepository.
            sql = Regex.Replace(sql, "(strftime\([^()]*\))\s*\+\s*('[^']*')\s*\+\s*(strftime\([^()]*\))", "$1 || $2 || $3", Opts)
            ' SELECT TOP(1) / TOP (n) ...: EmployeeDfeProgrammeRepository.Exists; LIMIT n at the end.
            Dim top = Regex.Match(sql, "\bTOP\s*\(?\s*(\d+)\s*\)?\s*", Opts)
            If top.Success Then
                sql = sql.Remove(top.Index, top.Length).TrimEnd().TrimEnd(";"c) & " LIMIT " & top.Groups(1).Value
            End If
            Return sql
        End Function

        Private Function Convert(m As Match) As String
            Dim x = m.Groups(2).Value
            If m.Groups(1).Value.ToLowerInvariant() = "date" Then Return "date(" & x & ")"
            Select Case m.Groups(3).Value
                Case "23" : Return "strftime('%Y-%m-%d', " & x & ")"
                Case "103" : Return "strftime('%d/%m/%Y', " & x & ")"
                Case Else : Return "strftime('%H:%M:%S', " & x & ")"
            End Select
        End Function
    End Module

    ''' <summary>
    ''' Runs one statement on the database of an OLE DB style connection string; values bind to
    ''' the "?" markers in order.
    ''' </summary>
    Public Module Database
        Public Function Query(connectionString As String, sql As String, ParamArray values() As Object) As DataTable
            Using connection As New SqlServerConnection(connectionString), command = Prepare(connection, sql, values)
                connection.Open()
                Using reader = command.ExecuteReader()
                    Dim table As New DataTable()
                    For i = 0 To reader.FieldCount - 1
                        Dim name = reader.GetName(i), n = 1
                        While table.Columns.Contains(name)
                            name = reader.GetName(i) & n : n += 1
                        End While
                        table.Columns.Add(name, If(reader.GetDataTypeName(i) = "", GetType(Object), reader.GetFieldType(i)))
                    Next
                    While reader.Read()
                        Dim row(reader.FieldCount - 1) As Object
                        reader.GetValues(row)
                        table.Rows.Add(row)
                    End While
                    Return table
                End Using
            End Using
        End Function

        Public Function Execute(connectionString As String, sql As String, ParamArray values() As Object) As Integer
            Using connection As New SqlServerConnection(connectionString), command = Prepare(connection, sql, values)
                connection.Open()
                Return command.ExecuteNonQuery()
            End Using
        End Function

        Private Function Prepare(connection As SqlServerConnection, sql As String, values() As Object) As SqlServerCommand
            Dim command As New SqlServerCommand(sql, connection)
            For Each value In If(values, New Object() {})
                Dim p = command.CreateParameter()
                p.Value = If(value, DBNull.Value)
                command.Parameters.Add(p)
            Next
            Return command
        End Function
    End Module

End Namespace
