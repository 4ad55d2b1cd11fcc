Imports System.Data.OleDb
Imports Dapper
Imports JSLibrary

Public Class SubRoleRepository
    Implements ISubRoleRepository
    ''' <summary>
    ''' One connection, made in the constructor and never replaced, is shared by every query this
    ''' repository runs.
    ''' </summary>
    Private _db As IDbConnection

    Public Sub New()
        _db = New OleDbConnection(DBConnection.OLEDB_CONNECTION())
    End Sub

    Public Function GetAll() As List(Of FEWSubRole) Implements ISubRoleRepository.GetAll
        ' Only sub-roles of the current variation, sorted by description.
        Dim sql As String = String.Format("SELECT * FROM pnlfewsubrole WHERE variation_id = '{0}' ORDER BY description ASC", HRGlobalVariables.VARIATION_ID)
        ' Dapper maps each column onto the FEWSubRole property with the same name, and no matching
        ' rows gives an empty list rather than Nothing.
        Return _db.Query(Of FEWSubRole)(sql).ToList
    End Function
End Class
