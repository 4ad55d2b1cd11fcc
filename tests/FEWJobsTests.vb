Imports System.IO
Imports System.Xml.Linq
Imports EldeTec

' FE Workforce jobs E1-E12 (E9 is in DesktopTests), each through the form as the desktop opens it:
' New form, Show, then the buttons a user presses on a fresh temp database.
Public Class FEWJobsTests
    Implements IDisposable

    ''' <summary>
    ''' Every form opened through Open is kept here so that Dispose can close it after each test.
    ''' </summary>
    Private ReadOnly _forms As New List(Of Form)

    Public Sub New()
        ' xUnit builds a new instance of the class for every test, so each test starts on freshly
        ' seeded FEW data.
        FEWData.Seed()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In _forms
            f.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Sets the shared HRGlobalFunctions.EMP_ID before the form is constructed and shown; E001 is
    ''' the default. DoEvents lets pending load messages run before the test reads any control.
    ''' </summary>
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
        ' Gives E001 an end date so that the end-date picker has a value to show as checked.
        TestDatabase.Exec("UPDATE pnlempfew SET emp_end_date = '2026-07-31' WHERE emp_id = 'E001'")
        Dim f = Open(Of frmStaffData)()
        Assert.Equal("Ann", Ctl(Of TextBox)(f, "txtFirstName").Text)
        Assert.Equal("Smith", Ctl(Of TextBox)(f, "txtLastName").Text)
        Assert.Equal("F - Female", Ctl(Of TextBox)(f, "txtHRGender").Text)
        Assert.Equal("WBRI - White British", Ctl(Of TextBox)(f, "txtHREthnicity").Text)
        Assert.Equal("N - No disability", Ctl(Of TextBox)(f, "txtHRDisability").Text)
        Assert.Equal("Female", Ctl(Of ComboBox)(f, "cmbGender").Text)
        Assert.Equal("Permanent", Ctl(Of ComboBox)(f, "cmbContractType").Text)
        Assert.Equal("Head Teacher", Ctl(Of ComboBox)(f, "cmbMainRole").Text)
        Assert.Equal("Teacher", Ctl(Of ComboBox)(f, "cmbRole1").Text)
        Assert.Equal("Lecturer", Ctl(Of ComboBox)(f, "cmbSubRole1").Text)
        Assert.Equal("30000", Ctl(Of TextBox)(f, "txtAnnualSalary").Text)
        ' Stored yyyy-MM-dd dates are expected to show as dd/MM/yyyy. Checked confirms that each
        ' picker holds a value and is not blank.
        For Each shown In {({"dtEmploymentStartDate", "01/09/2020"}), ({"dtEmploymentEndDate", "31/07/2026"})}
            Dim picker = Ctl(Of DateTimePicker)(f, shown(0))
            Assert.Equal(shown(1), picker.Text)
            Assert.True(picker.Checked)
        Next
        ' E001 is seeded with one programme; E4 counts two after adding another.
        Assert.Equal(1, Ctl(Of ListBox)(f, "lstDFEProgrammes").Items.Count)
    End Sub

    <Fact>
    Public Sub E2_UpdateSavesAndMarksTheFieldsThatFail()
        Dim f = Open(Of frmStaffData)()
        ' An FTE of 2 fails FE005 (see FEWRulesTests). The "OK" answer closes the message that
        ' reports it.
        Ctl(Of TextBox)(f, "txtFullTimeEquivalent").Text = "2"
        Using answers As New ModalWindows("OK")
            Ctl(Of Button)(f, "btnUpdate").PerformClick()
            Assert.StartsWith("Details saved with errors", answers.Messages.Single())
        End Using
        ' The failing value is still written to the table; the errors only mark it.
        Assert.Equal("2", FEWData.Scalar("SELECT fte FROM pnlempfew WHERE emp_id = 'E001'"))
        Dim errors = Ctl(Of ErrorProvider)(f, "ErrProvider")
        ' Only the failing field gets an ErrorProvider message, the rule's description. The salary
        ' box stays empty.
        Assert.Equal(FEWRules.GetDescription("FE005"), errors.GetError(Ctl(Of TextBox)(f, "txtFullTimeEquivalent")))
        Assert.Equal("", errors.GetError(Ctl(Of TextBox)(f, "txtAnnualSalary")))
        ' The roles on screen were written back as they were.
        Assert.Equal("1", FEWData.Scalar("SELECT COUNT(*) FROM pnlfewemprolmap WHERE emp_id = 'E001' AND role_id = '3' AND subrole_id = '20'"))
    End Sub

    <Fact>
    Public Sub E3_DeleteRemovesTheRecordItsRolesAndProgrammesAndTheDesktopStaysUp()
        ' This test runs through the desktop, not Open, so it can check that deleting leaves the
        ' main window up with its tab gone.
        Using desktop As New JSDesktopV2.frmMain
            desktop.Show()
            desktop.SelectEmployee("E001", False)
            Dim f = desktop.OpenForm("EldeTec", "frmStaffData")
            Application.DoEvents()
            ' "Yes" answers the delete confirmation.
            Using answers As New ModalWindows("Yes")
                Ctl(Of Button)(f, "btnDelete").PerformClick()
            End Using
            Application.DoEvents()
            ' The delete has to clear the employee from all three tables: record, role map and
            ' programme map.
            For Each table In {"pnlempfew", "pnlfewemprolmap", "pnlfewempdfemap"}
                Assert.Equal("0", FEWData.Scalar("SELECT COUNT(*) FROM " & table & " WHERE emp_id = 'E001'"))
            Next
            Assert.True(desktop.Visible)
            ' No tabs remain, so the staff form's tab was closed along with the record.
            Assert.Equal(0, desktop.Controls.OfType(Of TabControl)().Single().TabCount)
        End Using
    End Sub

    <Fact>
    Public Sub E4_AddThenRemoveADfeProgramme()
        Dim f = Open(Of frmStaffData)()
        Ctl(Of TabControl)(f, "tcFEWEmployeeDetails").SelectedTab = Ctl(Of TabPage)(f, "tpDFEProgrammes")
        Dim programmes = Ctl(Of ListBox)(f, "lstDFEProgrammes")
        Dim choice = Ctl(Of ComboBox)(f, "cmbDFEProgramme")
        ' Adding "Taking Teaching Further" raises both the list and the table from one programme
        ' to two.
        choice.SelectedIndex = choice.FindStringExact("Taking Teaching Further")
        Ctl(Of Button)(f, "btnAddDFEProgramme").PerformClick()
        Assert.Equal(2, programmes.Items.Count)
        Assert.Equal("2", FEWData.Scalar("SELECT COUNT(*) FROM pnlfewempdfemap WHERE emp_id = 'E001'"))

        ' Index 0 is the seeded programme. After it is removed, only the added one remains, with
        ' dfe_prog_id 2.
        programmes.SelectedIndex = 0
        Using answers As New ModalWindows("Yes")
            Ctl(Of Button)(f, "btnRemoveDFEProgramme").PerformClick()
        End Using
        Assert.Equal(1, programmes.Items.Count)
        Assert.Equal("1", FEWData.Scalar("SELECT COUNT(*) FROM pnlfewempdfemap WHERE emp_id = 'E001'"))
        Assert.Equal("2", FEWData.Scalar("SELECT dfe_prog_id FROM pnlfewempdfemap WHERE emp_id = 'E001'"))
    End Sub

    <Fact>
    Public Sub E5_RoleSlotOffersOnlyThatRolesSubRolesAndRemoveClearsIt()
        Dim f = Open(Of frmStaffData)("E002")
        Ctl(Of TabControl)(f, "tcFEWEmployeeDetails").SelectedTab = Ctl(Of TabPage)(f, "tpJobRoles")
        Dim role = Ctl(Of ComboBox)(f, "cmbRole2")
        Dim subRole = Ctl(Of ComboBox)(f, "cmbSubRole2")
        role.SelectedIndex = role.FindStringExact("Teacher")
        ' Choosing Teacher fills the sub-role list with a leading blank entry followed by only
        ' Teacher's sub-roles.
        Assert.Equal({"", "Lecturer", "Tutor"}, subRole.Items.Cast(Of String)().ToArray())

        ' Removing the slot leaves both combos with no selection (-1).
        Ctl(Of Button)(f, "btnRemoveJobRole2").PerformClick()
        Assert.Equal(-1, role.SelectedIndex)
        Assert.Equal(-1, subRole.SelectedIndex)
    End Sub

    <Fact>
    Public Sub E6_CheckListsEachFailingRuleWithNamesAndPercentComplete()
        Dim f = Open(Of frmStaffChecks)()
        RunCheck(f)
        Dim rows = FEWData.GridRows(f)
        ' Each row reads code|id|forename|surname|report item|description. Only Bob (E002) fails:
        ' FE002 on campus and FE005 on FTE.
        Assert.Equal({"FE002|E002|Bob|Jones|CampusID|" & FEWRules.GetDescription("FE002"),
                      "FE005|E002|Bob|Jones|FTE|" & FEWRules.GetDescription("FE005")}, rows)
        Assert.Equal("2", Ctl(Of Label)(f, "lblErrorCount").Text)
        Assert.Equal("3", Ctl(Of Label)(f, "lblTotalEmployeeCount").Text)
        ' There are 2 errors and 3 staff, and 2 of the 3 staff pass; both give 66.67 to two
        ' decimals, so this test does not tell the two formulas apart.
        Assert.Equal("66.67", Ctl(Of Label)(f, "lblPercentage").Text)
    End Sub

    <Fact>
    Public Sub E6_CheckForALocationKeepsItsStaffOnly()
        Dim f = Open(Of frmStaffChecks)()
        Dim location = Ctl(Of ComboBox)(f, "cmbLocation")
        ' North Campus holds one employee with no failures, so the count is 1 and the grid is
        ' empty.
        location.SelectedIndex = location.FindStringExact("North Campus")
        RunCheck(f)
        Assert.Equal("1", Ctl(Of Label)(f, "lblTotalEmployeeCount").Text)
        Assert.Empty(FEWData.GridRows(f))
    End Sub

    <Fact>
    Public Sub E7_FilterNarrowsTheRowsAndClearRestoresThem()
        ' Blanking E001's campus adds an FE002 row for Ann, making three rows. The "Jon" filter
        ' keeps only Jones's two.
        TestDatabase.Exec("UPDATE pnlempfew SET campus_id = '' WHERE emp_id = 'E001'")
        Dim f = Open(Of frmStaffChecks)()
        RunCheck(f)
        Ctl(Of TextBox)(f, "txtFilterSurname").Text = "Jon"
        Ctl(Of Button)(f, "btnFilter").PerformClick()
        Assert.Equal(2, FEWData.GridRows(f).Count)
        Assert.All(FEWData.GridRows(f), Sub(r) Assert.Contains("|Jones|", r))

        ' Clearing brings back all three rows and empties the surname box.
        Ctl(Of Button)(f, "btnClearFilters").PerformClick()
        Assert.Equal(3, FEWData.GridRows(f).Count)
        Assert.Equal("", Ctl(Of TextBox)(f, "txtFilterSurname").Text)
    End Sub

    <Fact>
    Public Sub E8_ExportWritesTheGridAsCsv()
        Dim f = Open(Of frmStaffChecks)()
        RunCheck(f)
        ' The file name is unique in the temp folder. SaveAs(path) answers the save dialog with
        ' it, and "OK" closes the success message.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "few-checks-" & Guid.NewGuid().ToString("N") & ".csv")
        Using answers As New ModalWindows("OK") With {.OnDialog = SaveAs(path)}
            Ctl(Of Button)(f, "btnExport").PerformClick()
            Assert.Equal("CSV file saved successfully.", answers.Messages.Single())
        End Using
        Dim lines = File.ReadAllLines(path)
        File.Delete(path)
        ' The header is unquoted and every data field is quoted. The header plus Bob's two rows
        ' make three lines.
        Assert.Equal("Error Code,Employee Reference,Forename,Surname,Report Item,Error Message", lines(0))
        Assert.Equal("""FE002"",""E002"",""Bob"",""Jones"",""CampusID"",""" & FEWRules.GetDescription("FE002") & """", lines(1))
        Assert.Equal(3, lines.Length)
    End Sub

    <Fact>
    Public Sub E10_ResetClearsCompletionForAll()
        Dim f = Open(Of frmStaffChecks)()
        Using answers As New ModalWindows("Yes")
            Ctl(Of Button)(f, "btnResetCompletionStatus").PerformClick()
        End Using
        ' The table holds four rows, one more than the three staff the checks count, so the reset
        ' is not limited to the checked staff.
        Assert.Equal("0", FEWData.Scalar("SELECT COUNT(*) FROM pnlempfew WHERE completion_status = 1"))
        Assert.Equal("4", FEWData.Scalar("SELECT COUNT(*) FROM pnlempfew WHERE completion_status = 0"))
    End Sub

    <Fact>
    Public Sub E11_UpdateDefinitionsWritesTheCodeListsOnceEachRun()
        Dim f = Open(Of frmStaffChecks)()
        ' Running twice shows that a second update replaces the code lists instead of adding to
        ' them: the counts must be the same after each run.
        For run = 1 To 2
            Using answers As New ModalWindows("Yes")
                Ctl(Of Button)(f, "btnUpdateDefinitions").PerformClick()
            End Using
            Dim counts = FEWData.CodeListTables.Select(Function(t) CInt(FEWData.Scalar("SELECT COUNT(*) FROM " & t & " WHERE variation_id = '1'"))).ToList()
            Assert.All(counts, Sub(c) Assert.True(c > 0))
            ' The table at index 1 is counted on its own, and the remaining tables together must
            ' total 198.
            Assert.Equal(198, counts.Sum() - counts(1))
            Assert.Equal(67, counts(1))
            ' PNLFEWROL is counted without a variation filter.
            Assert.Equal("5", FEWData.Scalar("SELECT COUNT(*) FROM PNLFEWROL"))
        Next
        ' A sub-role points to its role through role_id = code_id; Lecturer belongs to Teacher.
        Assert.Equal("Teacher", FEWData.Scalar("SELECT r.description FROM PNLFEWSUBROLE s JOIN PNLFEWROL r ON r.code_id = s.role_id WHERE s.description = 'Lecturer'"))
    End Sub

    <Fact>
    Public Sub E12_ExportWritesTheReturnWithStaffAndJobRoles()
        Dim f = Open(Of frmStaffReturn)()
        ' A new folder of its own makes sure the Single() below finds only the exported file.
        Dim folder = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "few-return-" & Guid.NewGuid().ToString("N"))).FullName
        Dim year = FEWData.Year.ToString()
        Dim years = Ctl(Of ComboBox)(f, "cmbYears")
        years.SelectedIndex = years.FindStringExact(year)
        Ctl(Of TextBox)(f, "txtUkPrn").Text = "10001234"
        Ctl(Of TextBox)(f, "txtReportOutputLocation").Text = folder
        ' A marking of only spaces must leave out the ProtectiveMarking element, as the last
        ' assert checks.
        Ctl(Of TextBox)(f, "txtProtectiveMarketing").Text = "   "
        Using answers As New ModalWindows("OK")
            Ctl(Of Button)(f, "btnExport").PerformClick()
            Assert.StartsWith("Staff data return file exported successfully", answers.Messages.Single())
        End Using
        Dim file = Directory.GetFiles(folder).Single()
        ' Name pattern: FEW, the UKPRN, the two years' last two digits (for year 2024 this gives
        ' "2425"), an 8-digit date, a 6-digit time and "-01.xml".
        Assert.Matches("FEW-10001234-" & year.Substring(2) & (FEWData.Year + 1).ToString().Substring(2) & "-\d{8}-\d{6}-01\.xml$", file)
        Dim xml = XDocument.Load(file)
        Directory.Delete(folder, True)
        Dim ns As XNamespace = xml.Root.Name.Namespace
        Dim staff = xml.Root.Elements(ns + "StaffData").ToList()
        ' There are three StaffData elements, the same three staff the checks count.
        Assert.Equal(3, staff.Count)
        Dim ann = staff.Single(Function(s) s.Element(ns + "FirstName").Value = "Ann")
        ' Ann's role and sub-role are exported as codes 3 and 20, not descriptions.
        Assert.Equal("3", ann.Element(ns + "JobRole").Element(ns + "Role").Value)
        Assert.Equal("20", ann.Element(ns + "JobRole").Element(ns + "SubRole").Value)
        Assert.Equal("2020-09-01", ann.Element(ns + "EmploymentStartDate").Value)
        ' The element is looked for anywhere in the document, not only under the root.
        Assert.Empty(xml.Descendants(ns + "ProtectiveMarking"))
    End Sub

End Class
