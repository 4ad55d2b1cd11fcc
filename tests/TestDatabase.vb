' Test helper: a fresh temp SQLite file named by HR_DATABASE, made from stubs/schema.sql on first open.
Imports System.IO

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestDatabase
    Private _path As String

    ' The temp database file; HR_DATABASE is set to it once, before anything reads it.
    Public ReadOnly Property Path As String
        Get
            If _path Is Nothing Then
                _path = IO.Path.Combine(IO.Path.GetTempPath(), "hr-test-" & Diagnostics.Process.GetCurrentProcess().Id & ".db")
                Environment.SetEnvironmentVariable("HR_DATABASE", _path)
            End If
            Return _path
        End Get
    End Property

    ' Deletes the database file so the next open recreates it, empty, from the schema.
    Public Sub Fresh()
        Dim p = Path
        Mono.Data.Sqlite.SqliteConnection.ClearAllPools()
        If File.Exists(p) Then File.Delete(p)
    End Sub

    ' Runs one statement (T-SQL as the stand-in takes it; values bind to ? in order).
    Public Sub Exec(sql As String, ParamArray values() As Object)
        SqlServer.Database.Execute("Provider=SQLOLEDB;Data Source=" & Path, sql, values)
    End Sub
End Module
