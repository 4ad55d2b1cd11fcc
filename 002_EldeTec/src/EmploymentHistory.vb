' Looks up the seq_id of an employee's pnlemphst row with status_id 'R' in the current variation,
' returning an empty string rather than Nothing when there is none; if several rows match, the one
' returned is whichever the database yields first, as the query has no ORDER BY.
Imports System.Data.OleDb
Imports Dapper
Imports JSLibrary

Public Class EmploymentHistory
    Implements IEmploymentHistoryRepository
    Private _db As IDbConnection

    Public Sub New()
        _db = New OleDbConnection(DBConnection.OLEDB_CONNECTION())
    End Sub

    Public Function GetPrimaryActiveRoleId(id As String) As String Implements IEmploymentHistoryRepository.GetPrimaryActiveRoleId
        Dim sql As String = String.Format("SELECT seq_id FROM pnlemphst WHERE variation_id = '{0}' AND emp_id = ? AND status_id = 'R'", HRGlobalVariables.VARIATION_ID)
        Dim p As New DynamicParameters()
        p.AddDynamicParams(New With {.EMP_ID = id})
        Dim role_id As String = _db.QueryFirstOrDefault(Of String)(sql, p)
        If role_id Is Nothing Then
            Return ""
        End If
        Return role_id
    End Function
End Class
