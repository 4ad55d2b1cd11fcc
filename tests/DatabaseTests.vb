' The given repositories' own SQL on a fresh stand-in database (stubs/SqlServer).
Imports EldeTec
Imports JSLibrary

Public Class DatabaseTests

    ''' <summary>
    ''' Builds an employee with a fixed updated_on and completion_status "0", so the rows added
    ''' below differ only in id, start date, end date and exclude flag.
    ''' </summary>
    Private Shared Function Employee(id As String, start As String, finish As String, exclude As String) As FEWEmployee
        Return New FEWEmployee With {.emp_id = id, .emp_start_date = start, .emp_end_date = finish,
            .updated_on = "2024-09-20 14:05:06", .exclude_submission = exclude, .completion_status = "0"}
    End Function

    <Fact>
    Public Sub GetAllKeepsStaffEmployedInTheYearAndNotExcluded()
        TestDatabase.Fresh()
        Dim repository As New EmployeeRepository()
        repository.Add(Employee("STAYS", "2023-01-15", "", "0"))
        repository.Add(Employee("LEFTINYEAR", "2023-01-15", "2024-12-15", "0"))
        repository.Add(Employee("LEFTBEFORE", "2023-01-15", "2024-06-30", "0"))
        repository.Add(Employee("STARTSAFTER", "2025-09-15", "", "0"))
        repository.Add(Employee("EXCLUDED", "2023-01-15", "", "1"))
        ' NOFLAG is inserted with raw SQL and no exclude_submission value, so GetAll must also
        ' keep a row that has no exclusion flag at all.
        TestDatabase.Exec("INSERT INTO PNLEMPFEW (variation_id, emp_id, emp_start_date) VALUES (?, ?, ?)", HRGlobalVariables.VARIATION_ID(), "NOFLAG", "2024-02-01")

        ' The academic year 2024/25 as the checks ask for it: started by 31 Jul 2025, not left before 1 Aug 2024.
        Dim ids = repository.GetAll(New DateTime(2025, 7, 31), New DateTime(2024, 8, 1)).Select(Function(e) e.emp_id).OrderBy(Function(s) s).ToList()

        ' LEFTBEFORE left on 30 Jun 2024, before 1 Aug 2024. STARTSAFTER starts on 15 Sep 2025,
        ' after 31 Jul 2025. EXCLUDED is flagged "1". These three drop out. LEFTINYEAR leaves on
        ' 15 Dec 2024, inside the year, so it stays.
        Assert.Equal({"LEFTINYEAR", "NOFLAG", "STAYS"}, ids)
    End Sub

    <Fact>
    Public Sub XRefGetAllReturnsTheVariationsCodesByDescription()
        TestDatabase.Fresh()
        Dim sql = "INSERT INTO PNLFEWGEN (variation_id, code_id, description) VALUES (?, ?, ?)"
        TestDatabase.Exec(sql, HRGlobalVariables.VARIATION_ID(), "2", "Male")
        TestDatabase.Exec(sql, HRGlobalVariables.VARIATION_ID(), "1", "Female")
        ' The OTHER row belongs to a different variation, so only the current variation's two
        ' codes may come back.
        TestDatabase.Exec(sql, "OTHER", "9", "Another company's code")

        Dim codes = New XRefEntityRepository().GetAll("PNLFEWGEN")

        ' The rows went in as Male and then Female. Getting Female before Male back shows that
        ' GetAll sorts by description, and the code ids follow that same order.
        Assert.Equal({"Female", "Male"}, codes.Select(Function(c) c.description))
        Assert.Equal({"1", "2"}, codes.Select(Function(c) c.code_id))
    End Sub

End Class
