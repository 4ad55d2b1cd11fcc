' Reads and writes an employee's DfE programme mappings in pnlfewempdfemap through Dapper over an
' OleDb connection, always scoped to the current HRGlobalVariables.VARIATION_ID. OleDb binds "?"
' placeholders by position, so each anonymous parameter object lists its properties in the same
' order as the placeholders in its SQL. Reordering either the properties or the placeholders
' breaks the binding. Add, Update and Exists turn database errors into False, while GetAll, Delete
' and DeleteAll let those errors reach the caller.
Imports JSLibrary
Imports Dapper

Public Class EmployeeDfeProgrammeRepository
    Implements IEmployeeDfeProgrammeRepository

    ''' <summary>
    ''' Every method on this instance reuses this one connection, and Dapper opens and closes it
    ''' around each call while it is closed.
    ''' </summary>
    Private _db As IDbConnection

    Public Sub New()
        _db = New System.Data.OleDb.OleDbConnection(DBConnection.OLEDB_CONNECTION)
    End Sub

    ''' <summary>
    ''' Joins each mapping to its programme description and filters both tables on the same
    ''' variation, so the variation value is bound twice. Rows come back ordered by map_id.
    ''' </summary>
    Public Function GetAll(id As String) As List(Of FEWEmployeeDfeProgramme) Implements IEmployeeDfeProgrammeRepository.GetAll
        Dim curr_variation = HRGlobalVariables.VARIATION_ID()
        Dim sql_select = "SELECT m.*, d.description FROM pnlfewempdfemap m LEFT JOIN pnlfewdfeprog d ON m.dfe_prog_id = d.code_id WHERE m.emp_id = ? AND m.variation_id = ? AND d.variation_id = ? ORDER BY map_id ASC"
        Dim params As New DynamicParameters()
        params.AddDynamicParams(New With {.EMP_ID = id, .VARIATION_ID = curr_variation, .D_VARIATION_ID = curr_variation})
        Return _db.Query(Of FEWEmployeeDfeProgramme)(sql_select, params).ToList
    End Function

    Public Function Add(dfeProgramme As FEWEmployeeDfeProgramme) As Boolean Implements IEmployeeDfeProgrammeRepository.Add
        Dim params As New DynamicParameters()
        ' The constant columns are written as quoted literals by text replacement before
        ' execution, which leaves only the three "?" placeholders for map_id, emp_id and
        ' dfe_prog_id.
        Dim sql_insert = "INSERT INTO pnlfewempdfemap (variation_id, map_id, emp_id, dfe_prog_id, u_version, note_id, use_status_id) VALUES (@VARIATION_ID,?,?,?,@U_VERSION,@NOTE_ID,@USE_STATUS_ID);"
        sql_insert = sql_insert.Replace("@VARIATION_ID", DbHelper.SingleQuote(HRGlobalVariables.VARIATION_ID))
        sql_insert = sql_insert.Replace("@U_VERSION", DbHelper.SingleQuote("!"))
        sql_insert = sql_insert.Replace("@NOTE_ID", DbHelper.SingleQuote(String.Empty))
        sql_insert = sql_insert.Replace("@USE_STATUS_ID", DbHelper.SingleQuote("A"))
        ' A missing or empty map_id gets a new value from the "EVENT" sequence, and a supplied
        ' map_id is kept as it is.
        Dim map_id = If(dfeProgramme.map_id Is Nothing OrElse dfeProgramme.map_id = "", HRDataFunctions.SEQ_ID("", "EVENT"), dfeProgramme.map_id)
        params.AddDynamicParams(New With {.MAP_ID = map_id, .EMP_ID = dfeProgramme.emp_id, .DFE_PROG_ID = dfeProgramme.dfe_prog_id})
        Dim affectedRows As Integer
        Try
            affectedRows = _db.Execute(sql_insert, params)
        Catch ex As Exception
            Return False
        End Try
        Return affectedRows > 0
    End Function

    Public Function Update(dfeProgramme As FEWEmployeeDfeProgramme) As Boolean Implements IEmployeeDfeProgrammeRepository.Update
        Dim params As New DynamicParameters()
        ' Only dfe_prog_id changes, and the row is found by variation, employee and map_id, so an
        ' unknown map_id updates nothing and returns False.
        Dim sql_update As String = "UPDATE pnlfewempdfemap SET dfe_prog_id=? WHERE variation_id=@VARIATION_ID AND emp_id=? AND map_id=?"
        sql_update = sql_update.Replace("@VARIATION_ID", DbHelper.SingleQuote(HRGlobalVariables.VARIATION_ID))
        params.AddDynamicParams(New With {.DFE_PROG_ID = dfeProgramme.dfe_prog_id, .EMP_ID = dfeProgramme.emp_id, .MAP_ID = dfeProgramme.map_id})
        Dim affectedRows As Integer
        Try
            affectedRows = _db.Execute(sql_update, params)
        Catch ex As Exception
            Return False
        End Try
        Return affectedRows > 0
    End Function

    Public Function Delete(dfeProgramme As FEWEmployeeDfeProgramme) As Boolean Implements IEmployeeDfeProgrammeRepository.Delete
        Dim variation = HRGlobalVariables.VARIATION_ID()
        Dim emp_id = dfeProgramme.emp_id
        Dim map_id = dfeProgramme.map_id
        Dim sql_delete = "DELETE FROM pnlfewempdfemap WHERE map_id = ? AND emp_id = ? AND variation_id = ?"
        Dim params As New DynamicParameters()
        params.AddDynamicParams(New With {.MAP_ID = map_id, .EMP_ID = emp_id, .VARIATION_ID = variation})
        Dim affectedRows = _db.Execute(sql_delete, params)
        Return affectedRows > 0
    End Function

    ''' <summary>
    ''' Removes every mapping of the employee in the current variation, and returns False when there
    ''' were none.
    ''' </summary>
    Public Function DeleteAll(id As String) As Boolean Implements IEmployeeDfeProgrammeRepository.DeleteAll
        Dim curr_variation = HRGlobalVariables.VARIATION_ID()
        Dim sql_delete = "DELETE FROM pnlfewempdfemap WHERE emp_id = ? AND variation_id = ?"
        Dim params As New DynamicParameters()
        params.AddDynamicParams(New With {.EMP_ID = id, .VARIATION_ID = curr_variation})
        Dim affectedRows = _db.Execute(sql_delete, params)
        Return affectedRows > 0
    End Function

    Public Function Exists(dfeProgramme As FEWEmployeeDfeProgramme) As Boolean Implements IEmployeeDfeProgrammeRepository.Exists
        Dim params As New DynamicParameters()

        Dim sql_exists = "SELECT COUNT(1) FROM pnlfewempdfemap WHERE variation_id = ? AND emp_id = ? AND map_id = ?"
        params.AddDynamicParams(New With {.VARIATION_ID = HRGlobalVariables.VARIATION_ID(), .EMP_ID = dfeProgramme.emp_id, .MAP_ID = dfeProgramme.map_id})

        Dim result As Boolean
        Try
            ' Any non-zero count converts to True. Any error yields False.
            result = _db.ExecuteScalar(Of Boolean)(sql_exists, params)
        Catch ex As Exception
            Return False
        End Try
        Return result
    End Function

End Class
