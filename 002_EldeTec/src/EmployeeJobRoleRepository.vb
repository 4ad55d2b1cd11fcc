' Reads and writes an employee's role mappings in pnlfewemprolmap through Dapper over an OleDb
' connection, always scoped to HRGlobalVariables.VARIATION_ID, which is written into the SQL text
' rather than bound. OleDb binds each '?' marker by position, so in every method the members of
' the anonymous parameter object must stay in the same order as the markers. Add, Update and
' Exists turn a failed command into False, while Delete and DeleteAll let exceptions from Execute
' reach the caller.
Imports System.Data.OleDb
Imports Dapper
Imports JSLibrary

Public Class EmployeeJobRoleRepository
    Implements IEmployeeJobRoleRepository
    Private _db As IDbConnection

    Public Sub New()
        _db = New OleDbConnection(DBConnection.OLEDB_CONNECTION())
    End Sub

    Public Function GetAll(id As String) As List(Of FEWEmployeeRole) Implements IEmployeeJobRoleRepository.GetAll
        ' Rows come back ordered by map_id, so callers see mappings in that order; an employee
        ' with no mappings gives an empty list.
        Dim sql As String = String.Format("SELECT * FROM pnlfewemprolmap WHERE emp_id = ? AND variation_id = '{0}' ORDER BY map_id ASC", HRGlobalVariables.VARIATION_ID)
        Dim p As New DynamicParameters()
        p.AddDynamicParams(New With {.EMP_ID = id})
        Return _db.Query(Of FEWEmployeeRole)(sql, p).ToList()
    End Function

    Public Function Add(jobRole As FEWEmployeeRole) As Boolean Implements IEmployeeJobRoleRepository.Add
        ' The four @ tokens are not parameters: they are replaced with quoted literals below,
        ' leaving only the four '?' markers to bind MAP_ID, EMP_ID, ROLE_ID and SUBROLE_ID in that
        ' order.
        Dim sql As String = "INSERT INTO pnlfewemprolmap (variation_id, map_id, emp_id, role_id, subrole_id, u_version, note_id, use_status_id) VALUES (@VARIATION_ID,?,?,?,?,@U_VERSION,@NOTE_ID,@USE_STATUS_ID);"
        Dim p As New DynamicParameters()
        ' map_id is taken from HRDataFunctions.SEQ_ID on each insert, so any map_id already on
        ' jobRole is ignored.
        p.AddDynamicParams(New With {
            .MAP_ID = HRDataFunctions.SEQ_ID("", "EVENT"),
            .EMP_ID = jobRole.emp_id,
            .ROLE_ID = jobRole.role_id,
            .SUBROLE_ID = jobRole.subrole_id
        })

        sql = sql.Replace("@VARIATION_ID", DbHelper.SingleQuote(HRGlobalVariables.VARIATION_ID))
        sql = sql.Replace("@U_VERSION", DbHelper.SingleQuote("!"))
        sql = sql.Replace("@NOTE_ID", DbHelper.SingleQuote(String.Empty))
        sql = sql.Replace("@USE_STATUS_ID", DbHelper.SingleQuote("A"))

        Dim results As Integer
        Try
            results = _db.Execute(sql, p)
        Catch ex As Exception
            Return False
        End Try
        Return results > 0
    End Function

    Public Function Update(jobRole As FEWEmployeeRole) As Boolean Implements IEmployeeJobRoleRepository.Update
        ' Only role_id and subrole_id change; the row is found by emp_id and map_id, so jobRole
        ' must carry an existing map_id, such as one read through GetAll, and an unknown pair
        ' updates nothing and returns False.
        Dim sql As String = String.Format("UPDATE pnlfewemprolmap SET role_id=?, subrole_id=? WHERE variation_id='{0}' AND emp_id=? AND map_id=?", HRGlobalVariables.VARIATION_ID)
        Dim p As New DynamicParameters()
        p.AddDynamicParams(New With {
            .ROLE_ID = jobRole.role_id,
            .SUBROLE_ID = jobRole.subrole_id,
            .EMP_ID = jobRole.emp_id,
            .MAP_ID = jobRole.map_id
        })

        Dim results As Integer
        Try
            results = _db.Execute(sql, p)
        Catch ex As Exception
            Return False
        End Try
        Return results > 0
    End Function

    Public Function Delete(jobRole As FEWEmployeeRole) As Boolean Implements IEmployeeJobRoleRepository.Delete
        Dim sql As String = String.Format("DELETE FROM pnlfewemprolmap WHERE emp_id = ? AND map_id = ? AND variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)
        Dim p As New DynamicParameters
        p.AddDynamicParams(New With {
            .EMP_ID = jobRole.emp_id,
            .MAP_ID = jobRole.map_id
        })
        Dim results As Integer = _db.Execute(sql, p)
        Return results > 0
    End Function

    Public Function DeleteAll(id As String) As Boolean Implements IEmployeeJobRoleRepository.DeleteAll
        HRGlobalVariables.VARIATION_ID()
        Dim sql As String = String.Format("DELETE FROM pnlfewemprolmap WHERE emp_id = ? AND variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)
        Dim p As New DynamicParameters
        p.AddDynamicParams(New With {.EMP_ID = id})
        Dim results As Integer = _db.Execute(sql, p)
        Return results > 0
    End Function

    Public Function Exists(jobRole As FEWEmployeeRole) As Boolean Implements IEmployeeJobRoleRepository.Exists
        Dim sql As String = String.Format("SELECT COUNT(1) FROM pnlfewemprolmap WHERE variation_id = '{0}' AND emp_id = ? AND map_id = ?", HRGlobalVariables.VARIATION_ID)
        Dim p As New DynamicParameters()
        p.AddDynamicParams(New With {
            .EMP_ID = jobRole.emp_id,
            .MAP_ID = jobRole.map_id
        })

        Dim recordExists As Boolean
        Try
            ' COUNT(1) is read as Boolean, so any nonzero count gives True; a query error also
            ' gives False, so it cannot be told apart from a missing row.
            recordExists = _db.ExecuteScalar(Of Boolean)(sql, p)
        Catch ex As Exception
            Return False
        End Try
        Return recordExists
    End Function
End Class
