' Stand-in for System.Data.OleDb off Windows (Mono's throws NotImplementedException): the members
' the parts call, handing on to the SQL Server stand-in (stubs/SqlServer). Compiled into each part
' as linked source.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Friend Enum OleDbType
        VarChar = 200
    End Enum

    Friend Class OleDbConnection
        Inherits SqlServer.SqlServerConnection

        Public Sub New(connectionString As String)
            MyBase.New(connectionString)
        End Sub
    End Class

    Friend Class OleDbCommand
        Inherits SqlServer.SqlServerCommand

        Public Sub New(sql As String)
            MyBase.New(sql)
        End Sub

        Public Sub New(sql As String, connection As OleDbConnection)
            MyBase.New(sql, connection)
        End Sub

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return New OleDbParameterCollection(Me)
            End Get
        End Property
    End Class

    Friend Class OleDbParameterCollection
        Private ReadOnly _command As DbCommand

        Public Sub New(command As DbCommand)
            _command = command
        End Sub

        ''' <summary>Adds a parameter; it binds to the next "?" by position, as OLE DB does.</summary>
        Public Function Add(name As String, type As OleDbType, size As Integer, sourceColumn As String) As DbParameter
            Dim p = _command.CreateParameter()
            p.ParameterName = name
            p.DbType = DbType.AnsiString
            p.Size = size
            p.SourceColumn = sourceColumn
            _command.Parameters.Add(p)
            Return p
        End Function
    End Class

    Friend Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand
        Public Property InsertCommand As OleDbCommand

        ''' <summary>Copies an ADO recordset's rows (and any columns the table lacks) into a DataTable.</summary>
        Public Function Fill(dataTable As DataTable, ADODBRecordSet As Object) As Integer
            Dim rows = DirectCast(DirectCast(ADODBRecordSet, ComponentModel.IListSource).GetList(), DataView).ToTable()
            dataTable.Merge(rows, False, MissingSchemaAction.Add)
            Return rows.Rows.Count
        End Function
    End Class

End Namespace
