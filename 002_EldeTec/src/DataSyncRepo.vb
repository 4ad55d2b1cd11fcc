Imports Dapper
Imports JSLibrary

''' <summary>
''' Runs add, update and delete SQL for cross-reference entities and sub-roles over one OLE DB
''' connection made in the constructor. Each method loads a SQL template from an embedded resource,
''' fills its numbered placeholders with String.Format, and runs it with Dapper's Execute. Every
''' statement gets the current VARIATION_ID. Success means at least one affected row.
''' </summary>
Public Class DataSyncRepo

    Private _db As IDbConnection
    Sub New()
        ' The connection string is read once here. Dapper opens the closed connection for each
        ' Execute call and closes it again afterwards.
        _db = New System.Data.OleDb.OleDbConnection(DBConnection.OLEDB_CONNECTION())
    End Sub

#Region "Add Methods"
    Public Function XRefEntity_Add(ByVal xref As XRefEntity) As Boolean

        'QUERY
        Dim jsSql As String = EmbeddedResources.GetEmbeddedResource("EldeTec.XRef_Add")
        ' The arguments fill {0} to {6} by position, so their order must match the template. Only
        ' the description has its quotes doubled.
        jsSql = String.Format(jsSql, xref.entity, HRGlobalVariables.VARIATION_ID(), xref.code_id, "!", EscapeSingleQuotes(xref.description), "", xref.use_status_id)

        Dim intAffectedRow As Integer        'VALIDITY CHECK

        Try
            ' Any exception is caught and turned into False, with no message shown.
            intAffectedRow = _db.Execute(jsSql)
        Catch ex As Exception
            Return False
        End Try

        ' Zero affected rows gives False, so a statement that matched nothing looks the same as
        ' one that failed. One row gives True.
        Return (intAffectedRow > 0)

    End Function

    Public Function SubRole_Add(ByVal subrole As FEWSubRole) As Boolean

        'QUERY
        Dim jsSql As String = EmbeddedResources.GetEmbeddedResource("EldeTec.SubRole_Add")
        ' The sub-role template takes no entity, so VARIATION_ID is {0} here and role_id is {4}.
        jsSql = String.Format(jsSql, HRGlobalVariables.VARIATION_ID(), subrole.code_id, "!", EscapeSingleQuotes(subrole.description), subrole.role_id, "", subrole.use_status_id)

        Dim intAffectedRow As Integer        'VALIDITY CHECK

        Try
            intAffectedRow = _db.Execute(jsSql)
        Catch ex As Exception
            Return False
        End Try

        Return (intAffectedRow > 0)

    End Function
#End Region

#Region "Update Methods"
    Public Function XRefEntity_Update(ByVal xref As XRefEntity) As Boolean

        'QUERY
        Dim jsSql As String = EmbeddedResources.GetEmbeddedResource("EldeTec.XRef_UpdateById")
        ' The arguments are in the same order as in XRefEntity_Add, so both templates must use the
        ' same placeholder positions.
        jsSql = String.Format(jsSql, xref.entity, HRGlobalVariables.VARIATION_ID(), xref.code_id, "!", EscapeSingleQuotes(xref.description), "", xref.use_status_id)

        Dim intAffectedRow As Integer        'VALIDITY CHECK

        Try
            intAffectedRow = _db.Execute(jsSql)
        Catch ex As Exception
            Return False
        End Try

        Return (intAffectedRow > 0)

    End Function
    Public Function SubRole_Update(ByVal subrole As FEWSubRole) As Boolean

        'QUERY
        Dim jsSql As String = EmbeddedResources.GetEmbeddedResource("EldeTec.SubRole_UpdateById")
        jsSql = String.Format(jsSql, HRGlobalVariables.VARIATION_ID(), subrole.code_id, "!", EscapeSingleQuotes(subrole.description), subrole.role_id, "", subrole.use_status_id)

        Dim intAffectedRow As Integer        'VALIDITY CHECK

        Try
            intAffectedRow = _db.Execute(jsSql)
        Catch ex As Exception
            Return False
        End Try

        Return (intAffectedRow > 0)

    End Function
#End Region

#Region "Delete Methods"
    Public Function XRefEntity_Delete(ByVal xref As XRefEntity) As Boolean

        'QUERY
        Dim jsSql As String = EmbeddedResources.GetEmbeddedResource("EldeTec.XRef_DeleteById")
        ' Only entity, VARIATION_ID and code_id are passed, so the delete template can use only
        ' {0} to {2}.
        jsSql = String.Format(jsSql, xref.entity, HRGlobalVariables.VARIATION_ID(), xref.code_id)

        Dim intAffectedRow As Integer        'VALIDITY CHECK

        Try
            intAffectedRow = _db.Execute(jsSql)
        Catch ex As Exception
            Return False
        End Try

        Return (intAffectedRow > 0)

    End Function
    Public Function SubRole_Delete(ByVal subrole As FEWSubRole) As Boolean

        'QUERY
        Dim jsSql As String = EmbeddedResources.GetEmbeddedResource("EldeTec.SubRole_DeleteById")
        jsSql = String.Format(jsSql, HRGlobalVariables.VARIATION_ID(), subrole.code_id)

        Dim intAffectedRow As Integer        'VALIDITY CHECK

        Try
            intAffectedRow = _db.Execute(jsSql)
        Catch ex As Exception
            Return False
        End Try

        Return (intAffectedRow > 0)

    End Function
    Public Function DeleteAll(entity As String) As Boolean

        'QUERY
        Dim jsSql As String = EmbeddedResources.GetEmbeddedResource("EldeTec.Generic_DeleteAll")
        ' There is no Try here, so a database error reaches the caller instead of becoming False.
        jsSql = String.Format(jsSql, entity, HRGlobalVariables.VARIATION_ID())

        'DELETE
        Dim intAffectedRow As Integer = _db.Execute(jsSql)

        ' An entity with no rows for this VARIATION_ID returns False even though nothing failed.
        Return (intAffectedRow > 0)
    End Function
#End Region

    Private Function EscapeSingleQuotes(statement As String) As String
        ' A Nothing statement throws here, outside each caller's Try, so a description must not be
        ' Nothing.
        Return statement.Replace("'", "''")
    End Function

End Class
