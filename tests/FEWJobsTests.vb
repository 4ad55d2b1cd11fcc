Imports System.IO
Imports System.Reflection
Imports System.Xml.Linq
Imports EldeTec

' FE Workforce jobs E1-E12 (E9 is in DesktopTests), each through the form as the desktop opens it:
' New form, Show, then the buttons a user presses on a fresh temp database.
Public Class FEWJobsTests
    Implements IDisposable

    Private ReadOnly _forms As New List(Of Form)

    Public Sub New()
        FEWData.Seed()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In _forms
            f.Dispose()
        Next
    End Sub

    Private Function Open(Of T As {Form, New})(Optional empId As String = "E001") As T
        JSLibrary.HRGlobalFunctions.EMP_ID = empId
        Dim f As New T()
        _forms.Add(f)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    <Fact>
    Public Sub E1_EmployeeScreenShowsHRDetailsAndSavedValues()
        TestDatabase.Exec("UPDATE pnlempfew SET emp_end_date = '2026-07-31' WHERE emp_id = 'E001'")
        Dim f = Open(Of frmStaffData)()
        Assert.Equal("Ann", FEWData.Ctl(Of TextBox)(f, "txtFirstName").Text)
        Assert.Equal("Smith", FEWData.Ctl(Of TextBox)(f, "txtLastName").Text)
        Assert.Equal("F - Female", FEWData.Ctl(Of TextBox)(f, "txtHRGender").Text)
        Assert.Equal("WBRI - White British", FEWData.Ctl(Of TextBox)(f, "txtHREthnicity").Text)
        Assert.Equal("N - No disability", FEWData.Ctl(Of TextBox)(f, "txtHRDisability").Text)
        Assert.Equal("Female", FEWData.Ctl(Of ComboBox)(f, "cmbGender").Text)
        Assert.Equal("Permanent", FEWData.Ctl(Of ComboBox)(f, "cmbContractType").Text)
        Assert.Equal("Head Teacher", FEWData.Ctl(Of ComboBox)(f, "cmbMainRole").Text)
        Assert.Equal("Teacher", FEWData.Ctl(Of ComboBox)(f, "cmbRole1").Text)
        Assert.Equal("Lecturer", FEWData.Ctl(Of ComboBox)(f, "cmbSubRole1").Text)
        Assert.Equal("30000", FEWData.Ctl(Of TextBox)(f, "txtAnnualSalary").Text)
        For Each shown In {({"dtEmploymentStartDate", "01/09/2020"}), ({"dtEmploymentEndDate", "31/07/2026"})}
            Dim picker = FEWData.Ctl(Of DateTimePicker)(f, shown(0))
            Assert.Equal(shown(1), picker.Text)
            Assert.True(picker.Checked)
        Next
        Assert.Equal(1, FEWData.Ctl(Of ListBox)(f, "lstDFEProgrammes").Items.Count)
    End Sub

    <Fact>
    Public Sub E2_UpdateSavesAndMarksTheFieldsThatFail()
        Dim f = Open(Of frmStaffData)()
        FEWData.Ctl(Of TextBox)(f, "txtFullTimeEquivalent").Text = "2"
        Using answers As New DialogAnswers(DialogResult.OK)
            FEWData.Ctl(Of Button)(f, "btnUpdate").PerformClick()
            Assert.StartsWith("Details saved with errors", answers.Messages.Single())
        End Using
        Assert.Equal("2", FEWData.Scalar("SELECT fte FROM pnlempfew WHERE emp_id = 'E001'"))
        Dim errors = FEWData.Ctl(Of ErrorProvider)(f, "ErrProvider")
        Assert.Equal(FEWRules.GetDescription("FE005"), errors.GetError(FEWData.Ctl(Of TextBox)(f, "txtFullTimeEquivalent")))
        Assert.Equal("", errors.GetError(FEWData.Ctl(Of TextBox)(f, "txtAnnualSalary")))
        ' The roles on screen were written back as they were.
        Assert.Equal("1", FEWData.Scalar("SELECT COUNT(*) FROM pnlfewemprolmap WHERE emp_id = 'E001' AND role_id = '3' AND subrole_id = '20'"))
    End Sub

    <Fact>
    Public Sub E3_DeleteRemovesTheRecordItsRolesAndProgrammesAndTheDesktopStaysUp()
        Using desktop As New JSDesktopV2.frmMain
            desktop.Show()
            desktop.SelectEmployee("E001", False)
            Dim f = desktop.OpenForm("EldeTec", "frmStaffData")
            Application.DoEvents()
            Using answers As New DialogAnswers(DialogResult.Yes)
                FEWData.Ctl(Of Button)(f, "btnDelete").PerformClick()
            End Using
            Application.DoEvents()
            For Each table In {"pnlempfew", "pnlfewemprolmap", "pnlfewempdfemap"}
                Assert.Equal("0", FEWData.Scalar("SELECT COUNT(*) FROM " & table & " WHERE emp_id = 'E001'"))
            Next
            Assert.True(desktop.Visible)
            Assert.Equal(0, desktop.Controls.OfType(Of TabControl)().Single().TabCount)
        End Using
    End Sub

    <Fact>
    Public Sub E4_AddThenRemoveADfeProgramme()
        Dim f = Open(Of frmStaffData)()
        FEWData.Ctl(Of TabControl)(f, "tcFEWEmployeeDetails").SelectedTab = FEWData.Ctl(Of TabPage)(f, "tpDFEProgrammes")
        Dim programmes = FEWData.Ctl(Of ListBox)(f, "lstDFEProgrammes")
        Dim choice = FEWData.Ctl(Of ComboBox)(f, "cmbDFEProgramme")
        choice.SelectedIndex = choice.FindStringExact("Taking Teaching Further")
        FEWData.Ctl(Of Button)(f, "btnAddDFEProgramme").PerformClick()
        Assert.Equal(2, programmes.Items.Count)
        Assert.Equal("2", FEWData.Scalar("SELECT COUNT(*) FROM pnlfewempdfemap WHERE emp_id = 'E001'"))

        programmes.SelectedIndex = 0
        Using answers As New DialogAnswers(DialogResult.Yes)
            FEWData.Ctl(Of Button)(f, "btnRemoveDFEProgramme").PerformClick()
        End Using
        Assert.Equal(1, programmes.Items.Count)
        Assert.Equal("1", FEWData.Scalar("SELECT COUNT(*) FROM pnlfewempdfemap WHERE emp_id = 'E001'"))
        Assert.Equal("2", FEWData.Scalar("SELECT dfe_prog_id FROM pnlfewempdfemap WHERE emp_id = 'E001'"))
    End Sub

    <Fact>
    Public Sub E5_RoleSlotOffersOnlyThatRolesSubRolesAndRemoveClearsIt()
        Dim f = Open(Of frmStaffData)("E002")
        FEWData.Ctl(Of TabControl)(f, "tcFEWEmployeeDetails").SelectedTab = FEWData.Ctl(Of TabPage)(f, "tpJobRoles")
        Dim role = FEWData.Ctl(Of ComboBox)(f, "cmbRole2")
        Dim subRole = FEWData.Ctl(Of ComboBox)(f, "cmbSubRole2")
        role.SelectedIndex = role.FindStringExact("Teacher")
        Assert.Equal({"", "Lecturer", "Tutor"}, subRole.Items.Cast(Of String)().ToArray())

        FEWData.Ctl(Of Button)(f, "btnRemoveJobRole2").PerformClick()
        Assert.Equal(-1, role.SelectedIndex)
        Assert.Equal(-1, subRole.SelectedIndex)
    End Sub

    <Fact>
    Public Sub E6_CheckListsEachFailingRuleWithNamesAndPercentComplete()
        Dim f = Open(Of frmStaffChecks)()
        RunCheck(f)
        Dim rows = FEWData.GridRows(f)
        Assert.Equal({"FE002|E002|Bob|Jones|CampusID|" & FEWRules.GetDescription("FE002"),
                      "FE005|E002|Bob|Jones|FTE|" & FEWRules.GetDescription("FE005")}, rows)
        Assert.Equal("2", FEWData.Ctl(Of Label)(f, "lblErrorCount").Text)
        Assert.Equal("3", FEWData.Ctl(Of Label)(f, "lblTotalEmployeeCount").Text)
        Assert.Equal("66.67", FEWData.Ctl(Of Label)(f, "lblPercentage").Text)
    End Sub

    <Fact>
    Public Sub E6_CheckForALocationKeepsItsStaffOnly()
        Dim f = Open(Of frmStaffChecks)()
        Dim location = FEWData.Ctl(Of ComboBox)(f, "cmbLocation")
        location.SelectedIndex = location.FindStringExact("North Campus")
        RunCheck(f)
        Assert.Equal("1", FEWData.Ctl(Of Label)(f, "lblTotalEmployeeCount").Text)
        Assert.Empty(FEWData.GridRows(f))
    End Sub

    <Fact>
    Public Sub E7_FilterNarrowsTheRowsAndClearRestoresThem()
        TestDatabase.Exec("UPDATE pnlempfew SET campus_id = '' WHERE emp_id = 'E001'")
        Dim f = Open(Of frmStaffChecks)()
        RunCheck(f)
        FEWData.Ctl(Of TextBox)(f, "txtFilterSurname").Text = "Jon"
        FEWData.Ctl(Of Button)(f, "btnFilter").PerformClick()
        Assert.Equal(2, FEWData.GridRows(f).Count)
        Assert.All(FEWData.GridRows(f), Sub(r) Assert.Contains("|Jones|", r))

        FEWData.Ctl(Of Button)(f, "btnClearFilters").PerformClick()
        Assert.Equal(3, FEWData.GridRows(f).Count)
        Assert.Equal("", FEWData.Ctl(Of TextBox)(f, "txtFilterSurname").Text)
    End Sub

    <Fact>
    Public Sub E8_ExportWritesTheGridAsCsv()
        Dim f = Open(Of frmStaffChecks)()
        RunCheck(f)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "few-checks-" & Guid.NewGuid().ToString("N") & ".csv")
        Using answers As New DialogAnswers(DialogResult.OK, path)
            FEWData.Ctl(Of Button)(f, "btnExport").PerformClick()
            Assert.Equal("CSV file saved successfully.", answers.Messages.Single())
        End Using
        Dim lines = File.ReadAllLines(path)
        File.Delete(path)
        Assert.Equal("Error Code,Employee Reference,Forename,Surname,Report Item,Error Message", lines(0))
        Assert.Equal("""FE002"",""E002"",""Bob"",""Jones"",""CampusID"",""" & FEWRules.GetDescription("FE002") & """", lines(1))
        Assert.Equal(3, lines.Length)
    End Sub

    <Fact>
    Public Sub E10_ResetClearsCompletionForAll()
        Dim f = Open(Of frmStaffChecks)()
        Using answers As New DialogAnswers(DialogResult.Yes)
            FEWData.Ctl(Of Button)(f, "btnResetCompletionStatus").PerformClick()
        End Using
        Assert.Equal("0", FEWData.Scalar("SELECT COUNT(*) FROM pnlempfew WHERE completion_status = 1"))
        Assert.Equal("4", FEWData.Scalar("SELECT COUNT(*) FROM pnlempfew WHERE completion_status = 0"))
    End Sub

    <Fact>
    Public Sub E11_UpdateDefinitionsWritesTheCodeListsOnceEachRun()
        Dim f = Open(Of frmStaffChecks)()
        For run = 1 To 2
            Using answers As New DialogAnswers(DialogResult.Yes)
                FEWData.Ctl(Of Button)(f, "btnUpdateDefinitions").PerformClick()
            End Using
            Dim counts = FEWData.CodeListTables.Select(Function(t) CInt(FEWData.Scalar("SELECT COUNT(*) FROM " & t & " WHERE variation_id = '1'"))).ToList()
            Assert.All(counts, Sub(c) Assert.True(c > 0))
            Assert.Equal(198, counts.Sum() - counts(1))
            Assert.Equal(67, counts(1))
            Assert.Equal("5", FEWData.Scalar("SELECT COUNT(*) FROM PNLFEWROL"))
        Next
        Assert.Equal("Teacher", FEWData.Scalar("SELECT r.description FROM PNLFEWSUBROLE s JOIN PNLFEWROL r ON r.code_id = s.role_id WHERE s.description = 'Lecturer'"))
    End Sub

    <Fact>
    Public Sub E12_ExportWritesTheReturnWithStaffAndJobRoles()
        Dim f = Open(Of frmStaffReturn)()
        Dim folder = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "few-return-" & Guid.NewGuid().ToString("N"))).FullName
        Dim year = FEWData.Year.ToString()
        Dim years = FEWData.Ctl(Of ComboBox)(f, "cmbYears")
        years.SelectedIndex = years.FindStringExact(year)
        FEWData.Ctl(Of TextBox)(f, "txtUkPrn").Text = "10001234"
        FEWData.Ctl(Of TextBox)(f, "txtReportOutputLocation").Text = folder
        Using answers As New DialogAnswers(DialogResult.OK)
            FEWData.Ctl(Of Button)(f, "btnExport").PerformClick()
            Assert.StartsWith("Staff data return file exported successfully", answers.Messages.Single())
        End Using
        Dim file = Directory.GetFiles(folder).Single()
        Assert.Matches("FEW-10001234-\d{4}-\d{8}-\d{6}-01\.xml$", file)
        Dim xml = XDocument.Load(file)
        Directory.Delete(folder, True)
        Dim ns As XNamespace = xml.Root.Name.Namespace
        Dim staff = xml.Root.Elements(ns + "StaffData").ToList()
        Assert.Equal(3, staff.Count)
        Dim ann = staff.Single(Function(s) s.Element(ns + "FirstName").Value = "Ann")
        Assert.Equal("3", ann.Element(ns + "JobRole").Element(ns + "Role").Value)
        Assert.Equal("20", ann.Element(ns + "JobRole").Element(ns + "SubRole").Value)
        Assert.Equal("2020-09-01", ann.Element(ns + "EmploymentStartDate").Value)
    End Sub

    Private Shared Sub RunCheck(f As Form)
        Dim years = FEWData.Ctl(Of ComboBox)(f, "cmbYears")
        years.SelectedIndex = years.FindStringExact(FEWData.Year.ToString())
        FEWData.Ctl(Of Button)(f, "btnCheck").PerformClick()
    End Sub

End Class

' A few employees and code lists on a fresh database, and ways to reach the forms' controls.
Friend Module FEWData

    ' A collection year the screens offer (they list this year -3 to +10).
    Public ReadOnly Property Year As Integer = Date.Today.Year - 1

    Public ReadOnly CodeListTables As String() = {"PNLFEWROL", "PNLFEWSUBROLE", "PNLFEWSUBTAUGHT", "PNLFEWFEDUR", "PNLFEWPOSDUR", "PNLFEWGEN", "PNLFEWETHN", "PNLFEWDISAB", "PNLFEWNUMCONTRACTS", "PNLFEWREASONLEAVE", "PNLFEWCONTYPE", "PNLFEWHIGHQUAL", "PNLFEWHIGHQUALENGLISH", "PNLFEWHIGHQUALMATHS", "PNLFEWHIGHTEACHQUAL", "PNLFEWQUALFUND", "PNLFEWTEACHSTATUS", "PNLFEWEXPDURATION", "PNLFEWEXP", "PNLFEWDFEPROG"}

    Public Function Scalar(sql As String) As String
        Dim t = SqlServer.Database.Query("Provider=SQLOLEDB;Data Source=" & TestDatabase.Path, sql)
        Return If(t.Rows.Count = 0, Nothing, Convert.ToString(t.Rows(0)(0)))
    End Function

    Private Sub Code(table As String, code As String, description As String)
        Exec("INSERT INTO " & table & " (variation_id, code_id, u_version, description, note_id, use_status_id) VALUES ('1', ?, '!', ?, '', 'A')", code, description)
    End Sub

    ' Ann (E001) is complete and passes every check; Bob (E002) has no campus and an FTE of 2;
    ' Cat (E003) at North Campus is complete; Dan (E004) left before the year and is never listed.
    Public Sub Seed()
        TestDatabase.Fresh()
        Code("PNLSEX", "F", "Female") : Code("PNLSEX", "M", "Male")
        Code("PNLETHNIC", "WBRI", "White British")
        Code("PNLDISABILITY", "N", "No disability")
        Code("PNLLOCS", "NC", "North Campus") : Code("PNLLOCS", "SC", "South Campus")
        Code("PNLFEWGEN", "1", "Male") : Code("PNLFEWGEN", "2", "Female")
        Code("PNLFEWCONTYPE", "1", "Permanent") : Code("PNLFEWCONTYPE", "3", "Variable hours")
        Code("PNLFEWROL", "1", "Senior Leader") : Code("PNLFEWROL", "3", "Teacher")
        Code("PNLFEWDFEPROG", "1", "Teach in FE") : Code("PNLFEWDFEPROG", "2", "Taking Teaching Further")
        For Each s In {({"6", "Head Teacher", "1"}), ({"20", "Lecturer", "3"}), ({"21", "Tutor", "3"})}
            Exec("INSERT INTO PNLFEWSUBROLE (variation_id, code_id, u_version, description, role_id, note_id, use_status_id) VALUES ('1', ?, '!', ?, ?, '', 'A')", s(0), s(1), s(2))
        Next
        Dim start = "2020-09-01"
        Person("E001", "Ann", "Smith", "F", "SC", start, Nothing, "1", "CAMP0001", 1)
        Person("E002", "Bob", "Jones", "M", "SC", start, Nothing, "2", "", 0)
        Person("E003", "Cat", "Brown", "F", "NC", start, Nothing, "0.5", "CAMP0002", 1)
        Person("E004", "Dan", "Green", "M", "SC", "2015-09-01", "2016-07-31", "1", "", 1)
        Exec("INSERT INTO PNLEMPA75 (variation_id, emp_id, disability_id) VALUES ('1', 'E001', 'N')")
        Exec("INSERT INTO pnlfewemprolmap (variation_id, map_id, emp_id, role_id, subrole_id, u_version, note_id, use_status_id) VALUES ('1', 9001, 'E001', '3', '20', '!', '', 'A')")
        Exec("INSERT INTO pnlfewempdfemap (variation_id, map_id, emp_id, dfe_prog_id, u_version, note_id, use_status_id) VALUES ('1', 9002, 'E001', '1', '!', '', 'A')")
    End Sub

    Private Sub Person(id As String, forename As String, surname As String, sex As String, location As String, start As String, leave As String, fte As String, campus As String, complete As Integer)
        Exec("INSERT INTO PNLEMPMST (variation_id, emp_id, forename, surname, date_birth, sex_id, eth_orig_id, loc_id) VALUES ('1', ?, ?, ?, '1980-05-17', ?, 'WBRI', ?)", id, forename, surname, sex, location)
        Exec("INSERT INTO pnlempfew (variation_id, emp_id, u_version, campus_id, disability, role, main_role, most_senior_role, fte, gen_id, con_type, salary, week_con_hours, weeks_year_con_work, emp_start_date, emp_end_date, updated_on, exclude_submission, completion_status) " &
             "VALUES ('1', ?, '!', ?, '', '', '6', '2', ?, ?, '1', 30000, 37, 52, ?, ?, '2024-01-15 10:30:00', 0, ?)",
             id, campus, fte, If(sex = "F", "2", "1"), start, leave, complete)
    End Sub

    ' A control or component of a form by its designer name.
    Public Function Ctl(Of T)(form As Form, name As String) As T
        Return CType(form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(form), T)
    End Function

    ' The error grid's visible rows, cells joined with "|".
    Public Function GridRows(f As Form) As List(Of String)
        Return Ctl(Of DataGridView)(f, "dgvErrors").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))).ToList()
    End Function

End Module

' Answers the modal boxes a click opens: message boxes get the given result (their texts are kept)
' and a save dialog gets the given file name.
Friend Class DialogAnswers
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly _timer As New Timer With {.Interval = 100}

    Public Sub New(result As DialogResult, Optional saveAs As String = Nothing)
        AddHandler _timer.Tick, Sub() Answer(result, saveAs)
        _timer.Start()
    End Sub

    Private Sub Answer(result As DialogResult, saveAs As String)
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                f.DialogResult = result
            ElseIf f.GetType().Name = "DialogForm" AndAlso saveAs IsNot Nothing Then
                Dim all = Descendants(f)
                all.OfType(Of ComboBox)().First(Function(c) c.Parent Is f AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = saveAs
                all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
            End If
        Next
    End Sub

    Private Shared Function Descendants(c As Control) As List(Of Control)
        Dim result As New List(Of Control)
        For Each child As Control In c.Controls
            result.Add(child)
            result.AddRange(Descendants(child))
        Next
        Return result
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Dispose()
    End Sub
End Class
