' Loads one employee from PNLEMPMST together with disability_id from PNLEMPA75, formatting
' date_birth as yyyy-mm-dd text; the LEFT JOIN keeps employees with no PNLEMPA75 row
' (disability_id is then NULL), and FindById returns Nothing when the id is absent from the
' current variation.
Imports System.Data.OleDb
Imports Dapper
Imports JSLibrary

Public Class HRRecordRepository
    Implements IHRRecordRepository
    Private _db As IDbConnection

    Public Sub New()
        _db = New OleDbConnection(DBConnection.OLEDB_CONNECTION())
    End Sub

    Public Function FindById(id As String) As HRRecordEmployee Implements IHRRecordRepository.FindById
        Dim sql As String = String.Format("SELECT CONVERT(VARCHAR, m.date_birth, 23) AS date_birth_formatted, a.disability_id AS 'disability_id', m.* FROM PNLEMPMST m LEFT JOIN PNLEMPA75 a ON a.emp_id = m.emp_id WHERE m.emp_id = ? AND m.variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)
        Dim p As New DynamicParameters()
        p.AddDynamicParams(New With {.EMP_ID = id})
        Return _db.Query(Of HRRecordEmployee)(sql, p).FirstOrDefault
    End Function
End Class
