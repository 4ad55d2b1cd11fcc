Imports EldeTec
Imports EldeTec.Services

' The rules the FEW jobs rest on: each FE check's pass and fail through the validator, and the
' service's writes that must not duplicate rows.
Public Class FEWRulesTests

    ' An employee as the form sends it that passes every check.
    Private Shared Function Passing() As FEWEmployee
        ' Valid in every field. The rate is blank because the salary is set, and con_type "1"
        ' requires the weekly hours and weeks per year to be present.
        Return New FEWEmployee With {.emp_id = "E001", .campus_id = "CAMP0001", .salary = "30000", .rate = "",
            .emp_start_date = "2020-09-01", .emp_end_date = "", .fte = "1", .updated_on = "2024-01-15 10:30:00",
            .con_type = "1", .week_con_hours = "37", .weeks_year_con_work = "52", .main_role = "6"}
    End Function

    ''' <summary>
    ''' Each case sets one field, and optionally a second, then expects the comma-joined codes, with
    ''' "" meaning valid. For example, a blank salary fails FE001 unless a rate of 12.50 is given;
    ''' an end date of 2020-08-31, before the 2020-09-01 start, fails FE003; con_type "3" lifts
    ''' FE008.
    ''' </summary>
    <Theory>
    <InlineData("", "", "", "", "")>
    <InlineData("salary", "", "", "", "FE001")>
    <InlineData("salary", "", "rate", "12.50", "")>
    <InlineData("campus_id", "", "", "", "FE002")>
    <InlineData("emp_end_date", "2020-08-31", "", "", "FE003")>
    <InlineData("emp_end_date", "2021-07-31", "", "", "")>
    <InlineData("emp_end_date_formatted", "2020-08-31", "emp_end_date", "2021-07-31", "FE003")>
    <InlineData("emp_start_date", "", "", "", "FE004")>
    <InlineData("emp_start_date", "", "emp_start_date_formatted", "2020-09-01", "")>
    <InlineData("fte", "2", "", "", "FE005")>
    <InlineData("fte", "full", "", "", "FE006")>
    <InlineData("week_con_hours", "", "", "", "FE008")>
    <InlineData("week_con_hours", "", "con_type", "3", "")>
    <InlineData("weeks_year_con_work", "", "", "", "FE009")>
    <InlineData("weeks_year_con_work", "53", "", "", "FE010")>
    <InlineData("main_role", "", "", "", "FE011")>
    Public Sub EachCheckPassesOrFailsOnItsField(field As String, value As String, field2 As String, value2 As String, expected As String)
        Dim employee = Passing()
        ' CallByName with CallType.Let sets the property named in the data through late binding.
        If field <> "" Then CallByName(employee, field, CallType.Let, value)
        If field2 <> "" Then CallByName(employee, field2, CallType.Let, value2)
        Dim validator As New FEWEmployeeValidator
        ' Validate must return True exactly when no errors were collected.
        Assert.Equal(expected = "", validator.Validate(employee))
        Assert.Equal(expected, String.Join(",", validator.GetErrors().Select(Function(e) e.Code)))
        ' Every error carries the employee's id and the rule's own description.
        Assert.All(validator.GetErrors(), Sub(e)
                                               Assert.Equal("E001", e.Key)
                                               Assert.Equal(FEWRules.GetDescription(e.Code), e.Description)
                                           End Sub)
    End Sub

    <Fact>
    Public Sub ValidatorStartsEachEmployeeOnAFreshList()
        ' The same validator is used twice; the second Validate must drop the first run's errors.
        Dim validator As New FEWEmployeeValidator
        Dim failing = Passing()
        failing.campus_id = ""
        failing.main_role = ""
        Assert.False(validator.Validate(failing))
        ' When both fail, FE002 is listed before FE011.
        Assert.Equal({"FE002", "FE011"}, validator.GetErrors().Select(Function(e) e.Code).ToArray())
        Assert.True(validator.Validate(Passing()))
        Assert.Empty(validator.GetErrors())
    End Sub

    <Fact>
    Public Sub UpdateEmployeeAddsThenUpdatesOneRowAndReturnsTheErrors()
        FEWData.Seed()
        Dim service = StaffData.Instance
        Dim employee = Passing()
        ' E009 is not in the seeded data, so the first call must insert it.
        employee.emp_id = "E009"
        Assert.Empty(service.UpdateEmployee(employee))
        employee.fte = "2"
        ' A failing FTE is still saved; the call returns its errors. One row for E009 proves the
        ' second call updated the row instead of adding another.
        Assert.Equal("FE005", service.UpdateEmployee(employee).Single().Code)
        Assert.Equal("1", FEWData.Scalar("SELECT COUNT(*) FROM pnlempfew WHERE emp_id = 'E009'"))
        Assert.Equal("2", service.GetEmployee("E009").fte)
    End Sub

    <Fact>
    Public Sub ResendingTheProgrammesUpdatesThemWithoutDuplicates()
        FEWData.Seed()
        Dim service = StaffData.Instance
        Dim programmes = service.GetEmployeeDfeProgrammes("E001")
        ' A new programme with a fresh map_id from SEQ_ID joins the seeded one.
        programmes.Add(New FEWEmployeeDfeProgramme With {.map_id = JSLibrary.HRDataFunctions.SEQ_ID("", "EVENT"), .emp_id = "E001", .dfe_prog_id = "2"})
        service.UpdateEmployeeDfeProgrammes("E001", programmes)
        ' After the first programme is changed and the list sent again, the service must update
        ' the existing rows, not insert them again, so exactly two rows remain, both with
        ' dfe_prog_id 2.
        programmes(0).dfe_prog_id = "2"
        service.UpdateEmployeeDfeProgrammes("E001", programmes)
        Assert.Equal({"2", "2"}, service.GetEmployeeDfeProgrammes("E001").Select(Function(p) p.dfe_prog_id).ToArray())
    End Sub

End Class
