' Loads cross-reference rows from a table named at run time, keeping only the current variation's
' rows sorted by description. The table name is bracket-quoted into the SQL text, since
' identifiers cannot be parameters, while the variation id is bound to the ? placeholder.
Imports JSLibrary
Imports System.Data.OleDb
Imports System.Data
Imports Dapper


Public Class XRefEntityRepository
    Implements IXRefEntityRepository

    Dim _db As IDbConnection

    Public Sub New()
        _db = New OleDb.OleDbConnection(DBConnection.OLEDB_CONNECTION())
    End Sub

    Public Function GetAll(ByVal entity As String) As List(Of XRefEntity) Implements IXRefEntityRepository.GetAll

        Dim query As String

        query = String.Format("SELECT * FROM {0} WHERE variation_id = ? ORDER BY description ASC", QuoteTableName(entity))

        Return _db.Query(Of XRefEntity)(query, New With {.variationId = HRGlobalVariables.VARIATION_ID()}).ToList()

    End Function

    Private Shared Function QuoteTableName(ByVal name As String) As String
        If name Is Nothing Then name = ""
        Dim trimmed As String = name.Trim()
        ' An already bracketed name like "[a]]b]" is unwrapped to "a]b" first, avoiding double
        ' brackets.
        If trimmed.Length >= 2 AndAlso trimmed.StartsWith("[") AndAlso trimmed.EndsWith("]") Then
            trimmed = trimmed.Substring(1, trimmed.Length - 2).Replace("]]", "]")
        End If
        Return "[" & trimmed.Replace("]", "]]") & "]"
    End Function

End Class
