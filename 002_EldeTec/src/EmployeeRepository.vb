' Maps employee records in pnlempfew to FEWEmployee objects and back through Dapper over OleDb,
' with reads adding preformatted text copies of the date columns alongside the raw columns.
' Lookups by id, inserts, updates, deletes and the completion-status reset are confined to
' HRGlobalVariables.VARIATION_ID, while the two GetAll overloads select by date window and
' exclusion flag instead. Writes bind '?' markers by position, so the anonymous parameter objects
' must list their members in marker order.
Imports System.Data.OleDb
Imports Dapper
Imports JSLibrary

Public Class EmployeeRepository
    Implements IEmployeeRepository
    Private _db As IDbConnection

    Public Sub New()
        _db = New OleDbConnection(DBConnection.OLEDB_CONNECTION())
    End Sub

    Public Function FindById(id As String) As FEWEmployee Implements IEmployeeRepository.FindById
        ' SQL Server style 23 gives yyyy-mm-dd text for the start and end dates, and
        ' updated_on_formatted joins the style 103 date and style 108 time with a space, giving
        ' dd/mm/yyyy hh:mi:ss text.
        Dim sql As String = String.Format("SELECT CONVERT(varchar, emp_start_date, 23) AS emp_start_date_formatted, CONVERT(varchar, emp_end_date, 23) AS emp_end_date_formatted, CONVERT(varchar, updated_on, 103) + ' ' + CONVERT(varchar, updated_on, 108) AS updated_on_formatted, * FROM pnlempfew WHERE emp_id = ? AND variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)
        Dim p As New DynamicParameters()
        p.AddDynamicParams(New With {.EMP_ID = id})
        ' FirstOrDefault gives Nothing when the id has no row in this variation.
        Return _db.Query(Of FEWEmployee)(sql, p).FirstOrDefault
    End Function

    Public Function GetAll(startDate As DateTime, endDate As DateTime) As List(Of FEWEmployee) Implements IEmployeeRepository.GetAll
        ' Keeps rows not flagged for exclusion (0 or NULL) whose start date is on or before
        ' startDate and whose end date is empty or on or after endDate; both bounds are inlined as
        ' yyyy-MM-dd text.
        Dim sql As String = String.Format("SELECT CONVERT(varchar, emp_start_date, 23) AS emp_start_date_formatted, CONVERT(varchar, emp_end_date, 23) AS emp_end_date_formatted, CONVERT(varchar, updated_on, 103) + ' ' + CONVERT(varchar, updated_on, 108) AS updated_on_formatted, * FROM PNLEMPFEW WHERE (exclude_submission = 0 OR exclude_submission IS NULL) AND CONVERT(DATE, emp_start_date, 23) <= '{0}' AND (emp_end_date IS NULL OR CONVERT(date, emp_end_date, 23) >= '{1}')", startDate.ToString("yyyy-MM-dd"), endDate.ToString("yyyy-MM-dd"))
        Return _db.Query(Of FEWEmployee)(sql).ToList()
    End Function

    Public Function GetAll(startDate As DateTime, endDate As DateTime, location As String) As List(Of FEWEmployee) Implements IEmployeeRepository.GetAll
        Dim additional_qualifier As String
        Dim p As New DynamicParameters()
        ' An empty location, or Nothing, which VB's <> treats as equal to an empty string, drops
        ' the location test. Otherwise m.loc_id is matched through the LEFT JOIN to pnlempmst, so
        ' employees with no matching pnlempmst row are left out.
        If location <> "" Then
            additional_qualifier = "WHERE (f.exclude_submission = 0 OR f.exclude_submission IS NULL) AND m.loc_id = ? "
            p.AddDynamicParams(New With {.LOC_ID = location})
        Else
            additional_qualifier = "WHERE (exclude_submission = 0 OR exclude_submission IS NULL) "
        End If

        ' The qualifier supplies the WHERE keyword and ends with a space so the date conditions
        ' can follow with AND; the date rule is the same as in the two-argument overload.
        Dim sql As String = String.Format("SELECT CONVERT(VARCHAR, f.emp_start_date, 23) AS emp_start_date_formatted, CONVERT(VARCHAR, f.emp_end_date, 23) As emp_end_date_formatted, " & _
            "CONVERT(varchar, updated_on, 103) + ' ' + CONVERT(varchar, updated_on, 108) As updated_on_formatted, f.* FROM PNLEMPFEW f LEFT JOIN pnlempmst m ON f.emp_id = m.emp_id {0}" & _
            "AND CONVERT(DATE, f.emp_start_date, 23) <= '{1}'" & _
            "AND (f.emp_end_date IS NULL OR CONVERT(date, f.emp_end_date, 23) >= '{2}')",
             additional_qualifier,
             startDate.ToString("yyyy-MM-dd"),
             endDate.ToString("yyyy-MM-dd")
        )
        ' p holds no values when no location was given, so the query then runs with nothing bound.
        Return _db.Query(Of FEWEmployee)(sql, p).ToList()
    End Function

    Public Function Add(employee As FEWEmployee) As Boolean Implements IEmployeeRepository.Add
        ' The members below must keep this exact column order because the values are bound
        ' positionally, not by name.
        Dim sql As String = "INSERT INTO pnlempfew (VARIATION_ID,EMP_ID,U_VERSION,CAMPUS_ID,DISABILITY,ROLE,MAIN_ROLE,MOST_SENIOR_ROLE,FTE,MAIN_SUBJECT_TAUGHT,HIGHEST_QUAL_TAUGHT,HIGHEST_QUAL_ENG,HIGHEST_QUAL_MATHS,HIGHEST_TEACHING_QUAL,TEACHER_QUAL_STUDIED,TEACHER_QUAL_FUND,PROF_TEACHING_STATUS,INDUSTRY_EXP_DURATION,CURR_INDUSTRY_EXP,NUMBER_CONTRACTS,SALARY,RATE,WEEK_CON_HOURS,CON_TYPE,EMP_START_DATE,CURR_POS_DUR,FUR_EDU_DUR,EMP_END_DATE,REASON_LEAVE,PAY_RISE,GEN_ID,ETHN_ID,UPDATED_ON,EXCLUDE_SUBMISSION,WEEKS_YEAR_CON_WORK,COMPLETION_STATUS) VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?);"
        Dim p As New DynamicParameters
        ' U_VERSION is always written as the constant "!" and VARIATION_ID comes from the global,
        ' not the employee object. Salary, rate, weekly hours, weeks per year and both dates are
        ' sent as DBNull when empty, Nothing included: salary "" stores NULL while "0" is sent as
        ' "0".
        p.AddDynamicParams(New With {
            .VARIATION_ID = HRGlobalVariables.VARIATION_ID,
            .EMP_ID = employee.emp_id,
            .U_VERSION = "!",
            .CAMPUS_ID = employee.campus_id,
            .DISABILITY = employee.disability,
            .ROLE = employee.role,
            .MAIN_ROLE = employee.main_role,
            .MOST_SENIOR_ROLE = employee.most_senior_role,
            .FTE = employee.fte,
            .MAIN_SUBJECT_TAUGHT = employee.main_subject_taught,
            .HIGHEST_QUAL_TAUGHT = employee.highest_qual_taught,
            .HIGHEST_QUAL_ENG = employee.highest_qual_eng,
            .HIGHEST_QUAL_MATHS = employee.highest_qual_maths,
            .HIGHEST_TEACHING_QUAL = employee.highest_teaching_qual,
            .TEACHER_QUAL_STUDIED = employee.teacher_qual_studied,
            .TEACHER_QUAL_FUND = employee.teacher_qual_fund,
            .PROF_TEACHING_STATUS = employee.prof_teaching_status,
            .INDUSTRY_EXP_DURATION = employee.industry_exp_duration,
            .CURR_INDUSTRY_EXP = employee.curr_industry_exp,
            .NUMBER_CONTRACTS = employee.number_contracts,
            .SALARY = If(employee.salary <> "", employee.salary, DBNull.Value),
            .RATE = If(employee.rate <> "", employee.rate, DBNull.Value),
            .WEEK_CON_HOURS = If(employee.week_con_hours <> "", employee.week_con_hours, DBNull.Value),
            .CON_TYPE = employee.con_type,
            .EMP_START_DATE = If(employee.emp_start_date <> "", employee.emp_start_date, DBNull.Value),
            .CURR_POS_DUR = employee.curr_pos_dur,
            .FUR_EDU_DUR = employee.fur_edu_dur,
            .EMP_END_DATE = If(employee.emp_end_date <> "", employee.emp_end_date, DBNull.Value),
            .REASON_LEAVE = employee.reason_leave,
            .PAY_RISE = employee.pay_rise,
            .GEN_ID = employee.gen_id,
            .ETHN_ID = employee.ethn_id,
            .UPDATED_ON = employee.updated_on,
            .EXCLUDE_SUBMISSION = employee.exclude_submission,
            .WEEKS_YEAR_CON_WORK = If(employee.weeks_year_con_work <> "", employee.weeks_year_con_work, DBNull.Value),
            .COMPLETION_STATUS = employee.completion_status
        })
        Dim results As Integer
        Try
            results = _db.Execute(sql, p)
        Catch ex As Exception
            Return False
        End Try
        Return (results > 0)
    End Function

    Public Function Update(employee As FEWEmployee) As Boolean Implements IEmployeeRepository.Update
        ' The SET markers come first and variation_id, emp_id last, which is why VARIATION_ID and
        ' EMP_ID are the final members below; those two columns are never changed, and an employee
        ' with no row in this variation updates nothing and yields False.
        Dim sql As String = "UPDATE pnlempfew SET CAMPUS_ID=?,DISABILITY=?,ROLE=?,MAIN_ROLE=?,MOST_SENIOR_ROLE=?,FTE=?,MAIN_SUBJECT_TAUGHT=?,HIGHEST_QUAL_TAUGHT=?,HIGHEST_QUAL_ENG=?,HIGHEST_QUAL_MATHS=?,HIGHEST_TEACHING_QUAL=?,TEACHER_QUAL_STUDIED=?,TEACHER_QUAL_FUND=?,PROF_TEACHING_STATUS=?,INDUSTRY_EXP_DURATION=?,CURR_INDUSTRY_EXP=?,NUMBER_CONTRACTS=?,SALARY=?,RATE=?,WEEK_CON_HOURS=?,CON_TYPE=?,EMP_START_DATE=?,CURR_POS_DUR=?,FUR_EDU_DUR=?,EMP_END_DATE=?,REASON_LEAVE=?,PAY_RISE=?,GEN_ID=?,ETHN_ID=?,UPDATED_ON=?,EXCLUDE_SUBMISSION=?,WEEKS_YEAR_CON_WORK=?,COMPLETION_STATUS=? WHERE variation_id=? AND emp_id=?"
        Dim p As New DynamicParameters
        ' The empty-to-NULL rule for the numeric and date fields matches Add.
        p.AddDynamicParams(New With {
            .CAMPUS_ID = employee.campus_id,
            .DISABILITY = employee.disability,
            .ROLE = employee.role,
            .MAIN_ROLE = employee.main_role,
            .MOST_SENIOR_ROLE = employee.most_senior_role,
            .FTE = employee.fte,
            .MAIN_SUBJECT_TAUGHT = employee.main_subject_taught,
            .HIGHEST_QUAL_TAUGHT = employee.highest_qual_taught,
            .HIGHEST_QUAL_ENG = employee.highest_qual_eng,
            .HIGHEST_QUAL_MATHS = employee.highest_qual_maths,
            .HIGHEST_TEACHING_QUAL = employee.highest_teaching_qual,
            .TEACHER_QUAL_STUDIED = employee.teacher_qual_studied,
            .TEACHER_QUAL_FUND = employee.teacher_qual_fund,
            .PROF_TEACHING_STATUS = employee.prof_teaching_status,
            .INDUSTRY_EXP_DURATION = employee.industry_exp_duration,
            .CURR_INDUSTRY_EXP = employee.curr_industry_exp,
            .NUMBER_CONTRACTS = employee.number_contracts,
            .SALARY = If(employee.salary <> "", employee.salary, DBNull.Value),
            .RATE = If(employee.rate <> "", employee.rate, DBNull.Value),
            .WEEK_CON_HOURS = If(employee.week_con_hours <> "", employee.week_con_hours, DBNull.Value),
            .CON_TYPE = employee.con_type,
            .EMP_START_DATE = If(employee.emp_start_date <> "", employee.emp_start_date, DBNull.Value),
            .CURR_POS_DUR = employee.curr_pos_dur,
            .FUR_EDU_DUR = employee.fur_edu_dur,
            .EMP_END_DATE = If(employee.emp_end_date <> "", employee.emp_end_date, DBNull.Value),
            .REASON_LEAVE = employee.reason_leave,
            .PAY_RISE = employee.pay_rise,
            .GEN_ID = employee.gen_id,
            .ETHN_ID = employee.ethn_id,
            .UPDATED_ON = employee.updated_on,
            .EXCLUDE_SUBMISSION = employee.exclude_submission,
            .WEEKS_YEAR_CON_WORK = If(employee.weeks_year_con_work <> "", employee.weeks_year_con_work, DBNull.Value),
            .COMPLETION_STATUS = employee.completion_status,
            .VARIATION_ID = HRGlobalVariables.VARIATION_ID,
            .EMP_ID = employee.emp_id
        })
        Dim results As Integer
        Try
            results = _db.Execute(sql, p)
        Catch ex As Exception
            Return False
        End Try
        Return (results > 0)
    End Function

    Public Function UpdateCompletionStatuses(state As Boolean) As Boolean Implements IEmployeeRepository.UpdateCompletionStatuses
        ' Sets completion_status to state on every row of the current variation at once; it
        ' returns False both on error and when the variation has no rows.
        Dim sql As String = "UPDATE pnlempfew SET completion_status=? WHERE variation_id=?"
        Dim p As New DynamicParameters
        p.AddDynamicParams(New With {.COMPLETION_STATUS = state, .VARIATION_ID = HRGlobalVariables.VARIATION_ID})
        Dim results As Integer
        Try
            results = _db.Execute(sql, p)
        Catch ex As Exception
            Return False
        End Try
        Return (results > 0)
    End Function

    Public Function Delete(id As String) As Boolean Implements IEmployeeRepository.Delete
        Dim sql As String = String.Format("DELETE FROM pnlempfew WHERE emp_id = ? AND variation_id = '{0}'", HRGlobalVariables.VARIATION_ID)
        Dim p As New DynamicParameters
        p.AddDynamicParams(New With {.EMP_ID = id})
        ' Unlike Add and Update, a failure in Execute is not caught here and reaches the caller;
        ' False means no row matched.
        Dim results As Integer = _db.Execute(sql, p)
        Return (results > 0)
    End Function

    Public Function Exists(id As String) As Boolean Implements IEmployeeRepository.Exists
        Dim sql As String = String.Format("SELECT COUNT(1) FROM pnlempfew WHERE emp_id = ? AND variation_id = '{0}';", HRGlobalVariables.VARIATION_ID)
        Dim p As New DynamicParameters
        p.AddDynamicParams(New With {.EMP_ID = id})

        Dim recordExists As Boolean
        Try
            ' Any nonzero count converts to True; errors are reported as False, the same as no
            ' row.
            recordExists = _db.ExecuteScalar(Of Boolean)(sql, p)
        Catch ex As Exception
            Return False
        End Try
        Return recordExists
    End Function
End Class
