' School Workforce Census check-data screen (jobs Z4-Z10): frmCheckData opened by the desktop
' stand-in over a temp database, then the rules its checks rest on, one group per check area.
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports JSLibrary
Imports ZalraBex

''' <summary>
''' Each test gets a fresh database holding the census settings and one school. The desktop is
''' created by Open, which Issues calls again for each check run.
''' </summary>
Public Class CheckDataTests
    Implements IDisposable

    ''' <summary>
    ''' The census year is set to the current year, so Generic rule 30 stays quiet unless a test
    ''' moves SWCYEAR back.
    ''' </summary>
    Private ReadOnly Year As Integer = Today.Year
    ''' <summary>
    ''' Collects every message box shown during the test. Most helpers assert that it is still
    ''' empty.
    ''' </summary>
    Private ReadOnly Boxes As New ModalWindows
    Private Desktop As JSDesktopV2.frmMain
    Private Screen As Form

    Public Sub New()
        TestDatabase.Fresh()
        School()
    End Sub

    ''' <summary>
    ''' Only the desktop from the last Open is disposed here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Boxes.Dispose()
        If Desktop IsNot Nothing Then Desktop.Dispose()
    End Sub

    <Fact>
    Public Sub Z4_lists_the_absence_codes_with_unmapped_ones_shaded()
        Open()
        Dim list = Ctl(Of ListView)(Screen, "lstAbsCheck")
        ' Columns are code, description and census mapping. OTHER has no mapping, so its third
        ' field is empty. Sorting makes the check independent of list order.
        Assert.Equal({"OTHER|Other leave|", "SICK|Sickness|SIC"}, Rows(list, 0, 1, 2).OrderBy(Function(r) r))
        For Each item As ListViewItem In list.Items
            ' An item is shaded IndianRed exactly when it is the unmapped OTHER code.
            Assert.Equal(item.Text = "OTHER", item.BackColor = Color.IndianRed)
        Next
    End Sub

    <Fact>
    Public Sub Z5_Check_Submission_lists_the_issues_under_their_headings_and_saves_them()
        ' Each of E2, E3 and E4 is given one fault below (no NI number, no QTS, an unmapped
        ' absence). E5 is kept out of the return.
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        Staff("E2", "Bob Bond", "M", "TAS", "TASS")
        Staff("E3", "Carol Cole", "F", "TCH", "TCHR")
        Staff("E4", "Dan Dale", "M", "TAS", "TASS")
        Exec("UPDATE PNLEMPMST SET NI_NUMBER = NULL WHERE EMP_ID = 'E2'")
        Exec("UPDATE PNLEMPMSTX SET QTS_ID = NULL WHERE EMP_ID = 'E3'")
        Absence("E4", "OTHER", Year & "-03-04")
        Leaver("E5", "Eve", "Exton")
        Open()
        CheckSubmission()

        ' Columns 1, 4, 5 and 6 are employee, rule, item and rule text. The text must equal the
        ' wording SWFCRules holds for that rule.
        Assert.Contains("E2|4160Q|NINumber|" & SWFCRules.Rules("4160Q"), Rows("lstStaffIssues", 1, 4, 5, 6))
        Assert.Contains("E3|4228|Post|" & SWFCRules.Rules("4228"), Rows("lstContractIssues", 1, 4, 5, 6))
        Assert.Contains("E4|5010|AbsenceCategory|" & SWFCRules.Rules("5010"), Rows("lstAbsenceIssues", 1, 4, 5, 6))
        Assert.Equal({"E5|Eve Exton"}, Rows("lstNotInReport", 0, 1))
        Dim issues As New List(Of String)
        For Each area In Areas
            ' Columns 1, 4 and 5 are taken so that each line lines up with a saved
            ' EMP_ID|SWC_RULE|SWC_ITEM row.
            Dim lines = Rows("lst" & area.Key & "Issues", 1, 4, 5)
            ' Each area's count label must equal the number of rows in its list.
            Assert.Equal(CStr(lines.Count), Ctl(Of Label)(Screen, "lbl" & area.Value & "Errors").Text)
            issues.AddRange(lines)
        Next
        Dim saved = Query("SELECT EMP_ID, SWC_RULE, SWC_ITEM FROM PNLEMPSWCERR").Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray))
        ' Both sides are sorted, so the saved table must hold exactly the listed issues, no more
        ' and no fewer.
        Assert.Equal(issues.OrderBy(Function(s) s), saved.OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub Z6_View_Summary_shows_the_totals_and_breakdowns()
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        Staff("E2", "Bob Bond", "M", "TAS", "TASS")
        Exec("UPDATE PNLEMPMST SET NI_NUMBER = NULL WHERE EMP_ID = 'E2'")
        Open()
        CheckSubmission()
        Click("btnTest")

        ' The summary window is held in a private field, read here by reflection.
        Dim summary = CType(Screen.GetType().GetField("Summary", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Screen), Form)
        Assert.True(summary.Visible)
        Assert.Equal("Hide Summary", Ctl(Of Button)(Screen, "btnTest").Text)
        Assert.Equal({"2", "1", "1", "1"}, {"lblTotalStaff", "lblMales", "lblFemales", "lblStaffNI"}.Select(Function(n) Ctl(Of Label)(summary, n).Text))
        Dim ethnicity = Ctl(Of DataGridView)(summary, "grdEthnicity")
        Assert.Equal({"Code", "Count"}, ethnicity.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
        ' Both members are WBRI, so a single row with count 2 is expected.
        Assert.Contains(ethnicity.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(0).Value) = "WBRI" AndAlso CStr(r.Cells(1).Value) = "2")
    End Sub

    ' The stand-in's numeric DAILY_RATE column cannot hold the Y the checks read, so E1's contract
    ' is marked as paid a daily rate in the built report.
    <Fact>
    Public Sub Z6_summary_counts_other_staff_and_contracts_with_neither_base_pay_nor_daily_rate()
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        Staff("E2", "Bob Bond", "U", "TAS", "TASS")
        ' Every contract loses its salary, so both E1 and E2 lack base pay.
        Exec("UPDATE PNLEMPHST SET SALARY = NULL")
        Open()
        Dim check As New SWFCErrorReport
        ' GetReportData builds the return for SCH1 and InterrogateReport runs the checks on it,
        ' without the screen's buttons.
        check.GetReportData("SCH1")
        check.Report.SelectSingleNode("//SchoolWorkforceMember[empid='E1']//DailyRate").InnerText = "Y"
        check.InterrogateReport()
        Assert.True(Boxes.Messages.Count = 0, String.Join(vbLf, Boxes.Messages))
        ' Both contracts lack base pay, giving 2. E1 now shows a daily rate, so only E2's contract
        ' has neither, giving 1.
        Assert.Equal({1, 2, 1}, {check.SummaryData.TotalOtherStaff, check.SummaryData.NoConsNoBasePay, check.SummaryData.NoConsNoBaseDayDaily})
    End Sub

    <Fact>
    Public Sub Z7_Print_Summary_after_checks_writes_the_report()
        Dim folder = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "swfc-reports-" & Guid.NewGuid().ToString("N"))).FullName
        ' HR_REPORTS points the report output at this test's own folder.
        Environment.SetEnvironmentVariable("HR_REPORTS", folder)
        Try
            Staff("E1", "Alice Able", "F", "TCH", "TCHR")
            Open()
            CheckSubmission()
            ' The checks run twice, and the printed summary must still be a single file with one
            ' staff member counted.
            CheckSubmission()
            Click("btnPrintSummary")

            Assert.True(Boxes.Messages.Count = 0, String.Join(vbLf, Boxes.Messages))
            ' Single fails unless exactly one "Report 21 *.txt" file was written.
            Dim report = File.ReadAllText(Directory.GetFiles(folder, "Report 21 *.txt").Single())
            Assert.StartsWith("School Workforce Census", report)
            ' Each summary line is a label and a value separated by a tab.
            Assert.Contains("Total Staff Count" & vbTab & "1", report)
            Assert.Contains("Female Staff" & vbTab & "1", report)
        Finally
            Environment.SetEnvironmentVariable("HR_REPORTS", Nothing)
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub Z8_double_clicking_an_issue_or_a_leaver_opens_the_record_window()
        Staff("E2", "Bob Bond", "M", "TAS", "TASS")
        Staff("E3", "Carol Cole", "F", "TCH", "TCHR")
        Exec("UPDATE PNLEMPMST SET NI_NUMBER = NULL WHERE EMP_ID = 'E2'")
        Exec("UPDATE PNLEMPMSTX SET QTS_ID = NULL WHERE EMP_ID = 'E3'")
        ' E3 gets an older contract (SEQ_ID 203, ended 2012). The 4228 window must show only the
        ' current contract, 103.
        Exec("INSERT INTO PNLEMPHST (VARIATION_ID, EMP_ID, SEQ_ID, LOC_ID, START_DATE, END_DATE, SOC_ID) VALUES (?, 'E3', 203, 'SCH1', '2010-09-01', '2012-08-31', 'TCH')", Variation)
        ' 1000002 is also E2's teacher number (1000000 + 2), which raises general rule 6500.
        Exec("UPDATE PNLEMPMSTX SET TEACH_NUMBER = '1000002' WHERE EMP_ID = 'E3'")
        Leaver("E5", "Eve", "Exton")
        Open()
        CheckSubmission()

        DoubleClick("lstStaffIssues", Function(i) i.SubItems(4).Text = "4160Q")
        ' Record reports only windows opened since its previous call, so each double-click is
        ' checked on its own.
        Assert.Equal({"PNLEMPMST|E2|"}, Record())
        DoubleClick("lstContractIssues", Function(i) i.SubItems(4).Text = "4228")
        Assert.Equal({"PNLEMPHST|E3|103"}, Record())
        DoubleClick("lstNotInReport", Function(i) i.Text = "E5")
        Assert.Equal({"PNLEMPMST|E5|"}, Record())
        ' A general issue (E2 and E3 share a teacher number) has no record: the user is told so.
        DoubleClick("lstGeneralIssues", Function(i) i.SubItems(4).Text = "6500", "Historical working file payments cannot be updated")
        Assert.Empty(Record())
    End Sub

    <Fact>
    Public Sub Z9_an_absence_code_mapped_in_its_maintenance_shows_after_it_closes()
        Staff("E4", "Dan Dale", "M", "TAS", "TASS")
        Absence("E4", "OTHER", Year & "-03-04")
        Open()
        Dim seen As String = Nothing
        ' Dialogs other than frmGeneric return False and are left alone. The maintenance grid is
        ' edited in place and then closed.
        Boxes.OnDialog = Function(dialog)
                             If dialog.GetType().FullName <> "JSLibrary.frmGeneric" Then Return False
                             ' The grid is bound to a DataTable, so setting SWCABS_ID on its OTHER
                             ' row changes the data the maintenance saves.
                             Dim codes = CType(dialog.Controls.OfType(Of DataGridView).Single().DataSource, DataTable)
                             seen = dialog.Text
                             ' OTH is one of the census absence codes School puts in PNLSWC400205.
                             codes.Rows.Cast(Of DataRow).Single(Function(r) CStr(r("CODE_ID")) = "OTHER")("SWCABS_ID") = "OTH"
                             dialog.Close()
                             Return True
                         End Function
        DoubleClick("lstAbsCheck", Function(i) i.Text = "OTHER")

        Assert.Contains("PNLABSENT", seen)
        Dim other = Ctl(Of ListView)(Screen, "lstAbsCheck").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "OTHER")
        ' After the maintenance closes, the list is reloaded with the new mapping and the shading
        ' is dropped.
        Assert.Equal("OTH", other.SubItems(2).Text)
        Assert.NotEqual(Color.IndianRed, other.BackColor)
        CheckSubmission()
        ' With OTHER mapped, a new check no longer raises 5010 for E4's absence.
        Assert.DoesNotContain("E4|5010", Rows("lstAbsenceIssues", 1, 4))
    End Sub

    <Fact>
    Public Sub Z10_the_CBDS_link_asks_the_system_to_open_its_address()
        ' Without a browser, Mono's Process.Start runs the address as a program found on PATH: a
        ' script at <folder>/https://... records what it was handed.
        Const address = "https://www.gov.uk/government/publications/common-basic-data-set-cbds-database"
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "swfc-open-" & Guid.NewGuid().ToString("N"))
        Dim script = IO.Path.Combine(folder, address.Replace("https://", "https:/"))
        Dim opened = IO.Path.Combine(folder, "opened.txt")
        Directory.CreateDirectory(IO.Path.GetDirectoryName(script))
        ' The script writes its own invoked path ($0) into opened.txt.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "echo ""$0"" > '" & opened & "'" & vbLf)
        ' The script must be executable before it is started. WaitForExit makes the mode change
        ' finish first.
        Process.Start("chmod", "+x """ & script & """").WaitForExit()
        Dim searchPath = Environment.GetEnvironmentVariable("PATH")
        ' Putting the folder first in the colon-separated PATH makes the lookup find the script
        ' before anything else.
        Environment.SetEnvironmentVariable("PATH", folder & ":" & searchPath)
        Try
            Open()
            Dim link = Ctl(Of LinkLabel)(Screen, "lblCBDS")
            ' The handler is raised with the label's first link, as a click on it would.
            Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
            Dim waited = Stopwatch.StartNew()
            ' The process runs on its own, so the test polls every 50 ms for up to 5 seconds for
            ' the file.
            While Not File.Exists(opened) AndAlso waited.ElapsedMilliseconds < 5000
                Threading.Thread.Sleep(50)
            End While
            ' The recorded path must end with the whole address after a slash, showing the address
            ' was passed through unchanged.
            Assert.EndsWith("/" & address, File.ReadAllText(opened).Trim())
        Finally
            ' PATH is restored and the folder removed even when the test fails.
            Environment.SetEnvironmentVariable("PATH", searchPath)
            Directory.Delete(folder, True)
        End Try
    End Sub

    ' ---- Rules, one group per check area: a passing and a failing case each. ----

    <Theory>
    <InlineData("AB123456C", False)>
    <InlineData("AB12X456C", True)>
    <InlineData("JK65432", True)>
    Public Sub Staff_details_4150_NI_number_format(ni As String, fires As Boolean)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        Exec("UPDATE PNLEMPMST SET NI_NUMBER = ? WHERE EMP_ID = 'E1'", ni)
        ' AB12X456C has a letter among the digits and JK65432 is too short. Only the first number
        ' passes.
        Assert.Equal(fires, Issues().Contains("Staff|E1|4150"))
    End Sub

    ' A status is held only when it is one of the listed values; an empty one is not held.
    <Theory>
    <InlineData(Nothing, "", "NA", "")>
    <InlineData(Nothing, "1", "NA", "4235Q 4236Q 4237Q 4245")>
    <InlineData(19, "", "NA", "")>
    <InlineData(19, "1", "NA", "4235Q 4236Q 4237Q")>
    <InlineData(40, "", "NQT1", "4260")>
    <InlineData(40, "1", "NQT1", "")>
    Public Sub Staff_details_4235Q_to_4260_QTS_EYTS_QTLS_and_HLTA_status_rules(age As Object, status As String, nqt As String, rules As String)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        ' A null age leaves the birth date empty. Otherwise birth is set that many years before
        ' today, e.g. 19 years.
        Exec("UPDATE PNLEMPMST SET DATE_BIRTH = ? WHERE EMP_ID = 'E1'", If(age Is Nothing, Nothing, Today.AddYears(-CInt(age)).ToString("yyyy-MM-dd")))
        ' One value is written to all four statuses (QTS, EYTS, QLTS, HLTA), beside the given NQT
        ' value.
        Exec("UPDATE PNLEMPMSTX SET QTS_ID = ?, EYTS_ID = ?, QLTS_ID = ?, HLTA_ID = ?, NQTS_ID = ?, DATE_START_AGE = '1' WHERE EMP_ID = 'E1'", status, status, status, status, nqt)
        ' Among these rows, 4245 fires only when the birth date is missing and a status is held.
        ' 4260 fires only for NQT1 with no status held.
        Assert.Equal(rules, Fired("4235Q", "4236Q", "4237Q", "4245", "4260"))
    End Sub

    <Fact>
    Public Sub Staff_details_issues_are_saved_against_the_staff_table()
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        Exec("UPDATE PNLEMPMST SET NI_NUMBER = NULL WHERE EMP_ID = 'E1'")
        Issues()
        ' A staff-details issue is saved with ENTITY_NAME PNLEMPMST.
        Assert.Equal("PNLEMPMST", Query("SELECT ENTITY_NAME FROM PNLEMPSWCERR WHERE SWC_RULE = '4160Q'").Rows(0)(0))
    End Sub

    ' An unset QTS or PayRange, or an empty post, matches no listed code.
    <Theory>
    <InlineData("TCH", "1", "LP", "")>
    <InlineData("TCH", Nothing, "LP", "4470Q")>
    <InlineData("TAS", "0", Nothing, "")>
    <InlineData(Nothing, "1", "LD", "")>
    <InlineData("HDT", "1", "LD", "")>
    <InlineData("HDT", "1", Nothing, "4490")>
    Public Sub Contracts_4470Q_4480Q_4490_pay_range_must_fit_the_status_and_post(post As String, qts As String, payRange As String, rules As String)
        ' Only TCH and TAS are posts in PNLSOC, so HDT is unknown and a null post raises none of
        ' the three rules.
        Staff("E1", "Alice Able", "F", post, "TCHR")
        Exec("UPDATE PNLEMPMSTX SET QTS_ID = ? WHERE EMP_ID = 'E1'", qts)
        Exec("UPDATE PNLEMPHST SET SWC_PAY_RANGE = ? WHERE EMP_ID = 'E1'", payRange)
        ' Tracing the rows: TCH with no QTS gives 4470Q, HDT with no pay range gives 4490, and
        ' every other row gives nothing.
        Assert.Equal(rules, Fired("4470Q", "4480Q", "4490"))
    End Sub

    <Theory>
    <InlineData("PRM", False)>
    <InlineData("XYZ", True)>
    Public Sub Contracts_4310_contract_type_must_be_a_known_code(type As String, fires As Boolean)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        ' PRM is the only code School puts in PNLCONTYP, so XYZ fails the lookup.
        Exec("UPDATE PNLEMPHST SET CON_TYPE_ID = ? WHERE EMP_ID = 'E1'", type)
        Assert.Equal(fires, Issues().Contains("Contract|E1|4310"))
    End Sub

    <Theory>
    <InlineData("TCHR", 32.5, False)>
    <InlineData("TASS", Nothing, True)>
    Public Sub Payments_and_roles_4720_role_must_fit_the_post_and_4740_hours_are_needed(role As String, hours As Object, fires As Boolean)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        ' One flag drives both rules: the TASS role on a TCH post with no hours raises 4720 and
        ' 4740 together.
        Exec("UPDATE PNLEMPHST SET JOB_GROUP_ID = ?, HOURS_PER_WEEK = ? WHERE EMP_ID = 'E1'", role, hours)
        Dim found = Issues()
        Assert.Equal(fires, found.Contains("Role|E1|4720"))
        Assert.Equal(fires, found.Contains("Payment|E1|4740"))
    End Sub

    <Theory>
    <InlineData(True, False)>
    <InlineData(False, True)>
    Public Sub Absences_4935Q_a_closed_absence_needs_its_last_day(closed As Boolean, fires As Boolean)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        ' A Nothing last day leaves END_DATE null, which is the open absence.
        Absence("E1", "SICK", If(closed, Year & "-03-04", Nothing))
        Assert.Equal(fires, Issues().Contains("Absence|E1|4935Q"))
    End Sub

    ' A second contract from 2016 beside the 32.5 hours of the first: 4745Q on the hours together.
    <Theory>
    <InlineData(10.0, False)>
    <InlineData(20.0, True)>
    Public Sub Payments_and_roles_4745Q_hours_of_all_contracts_add_up(secondHours As Double, fires As Boolean)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        ' The first contract has 32.5 hours, so the totals are 42.5 (no issue) and 52.5 (4745Q).
        Exec("INSERT INTO PNLEMPHST (VARIATION_ID, EMP_ID, SEQ_ID, LOC_ID, START_DATE, CON_TYPE_ID, SOC_ID, JOB_GROUP_ID, STATUS_ID, SALARY, HOURS_PER_WEEK, WTE_FACTOR, LA_SCHOOL_LEVEL, ORIGIN_ID) VALUES (?, 'E1', 201, 'SCH1', '2016-09-01', 'PRM', 'TCH', 'TCHR', 'R', 12000, ?, 1, 'S', 'NEWTCH')", Variation, secondHours)
        Assert.Equal(fires, Issues().Contains("Payment|E1|4745Q"))
    End Sub

    <Theory>
    <InlineData(1, "", False)>
    <InlineData(Nothing, "", True)>
    <InlineData(Nothing, "C", False)>
    Public Sub Payments_and_roles_4760_FTE_hours_are_needed_unless_the_WTE_operator_is_C(fte As Object, wteOperator As String, fires As Boolean)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        Exec("INSERT INTO PNLWTE (VARIATION_ID, CODE_ID, WTE_OPERATOR) VALUES (?, 'W1', ?)", Variation, wteOperator)
        ' A null WTE factor is the FTE gap that 4760 reports, except when the contract's WTE code
        ' has operator C.
        Exec("UPDATE PNLEMPHST SET WTE_FACTOR = ?, WTE_ID = 'W1' WHERE EMP_ID = 'E1'", fte)
        Assert.Equal(fires, Issues().Contains("Payment|E1|4760"))
    End Sub

    <Theory>
    <InlineData("7", False)>
    <InlineData("99", True)>
    Public Sub Curriculum_6130_year_group_must_be_a_census_code(yearGroup As String, fires As Boolean)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        ' "7" is the only year-group code in PNLSWC400222, so "99" fails.
        Exec("INSERT INTO PNLEMPCURR (VARIATION_ID, EMP_ID, SEQ_ID, CURR_YEAR, CURR_SUBJ_ID, CURR_HOURS, CURR_YEAR_ID) VALUES (?, 'E1', 1, ?, 'MAT', '5', ?)", Variation, CStr(Year), yearGroup)
        Assert.Equal(fires, Issues().Contains("Curriculum|E1|6130"))
    End Sub

    <Theory>
    <InlineData("C100", False)>
    <InlineData("C1X", True)>
    Public Sub Qualifications_6220_subject_must_be_a_letter_and_three_digits(subject As String, fires As Boolean)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        ' The second subject F300 is well formed, so only the first subject can raise 6220.
        Exec("INSERT INTO PNLEMPQUA (VARIATION_ID, EMP_ID, SEQ_ID, ANALYSIS_ID, CLASS_ID, SUBJ1_ID, SUBJ2_ID) VALUES (?, 'E1', 1, 'BA', '1', ?, 'F300')", Variation, subject)
        Assert.Equal(fires, Issues().Contains("Qualification|E1|6220"))
    End Sub

    <Theory>
    <InlineData("C100", "C100", True)>
    <InlineData("C100", Nothing, False)>
    <InlineData(Nothing, Nothing, False)>
    Public Sub Qualifications_6245_subjects_must_not_repeat(first As String, second As String, fires As Boolean)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        ' Only two equal subjects raise 6245. One subject, or none, does not.
        Exec("INSERT INTO PNLEMPQUA (VARIATION_ID, EMP_ID, SEQ_ID, ANALYSIS_ID, CLASS_ID, SUBJ1_ID, SUBJ2_ID) VALUES (?, 'E1', 1, 'BA', '1', ?, ?)", Variation, first, second)
        Assert.Equal(fires, Issues().Contains("Qualification|E1|6245"))
    End Sub

    <Theory>
    <InlineData(0, False)>
    <InlineData(1, True)>
    Public Sub Generic_30_the_collection_year_must_be_this_year(yearsBack As Integer, fires As Boolean)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        ' Moving SWCYEAR back one year raises rule 30, listed under General with employee "NA".
        Exec("UPDATE ADMCNTRL SET PARAM_VALUE = ? WHERE PARAM_ID = 'SWCYEAR'", CStr(Year - yearsBack))
        Assert.Equal(fires, Issues().Contains("General|NA|30"))
    End Sub

    ' Vacancies (read from the Submit screen's file) and educational psychologists are parts of a
    ' return that the check's own build leaves empty: put into the built report, they are checked.
    <Theory>
    <InlineData("Message/School/Vacancies", "<Vacancy><VacancyPost>TCH</VacancyPost><Subject /><Tenure /><VacancyTemporarilyFilled /><VacancyAdvertised /></Vacancy>", "7005")>
    <InlineData("Message", "<EducationalPsychologists><EdPsychsFTE>3</EdPsychsFTE><EdPsychsPT>2</EdPsychsPT></EducationalPsychologists>", "8000")>
    Public Sub Vacancies_7005_and_Generic_8000_are_checked_where_the_return_holds_them(parent As String, part As String, rule As String)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        Open()
        Dim check As New SWFCErrorReport
        check.GetReportData("SCH1")
        ' The part is appended to the parent's existing XML. The parent element must already exist
        ' in the built report.
        check.Report.SelectSingleNode(parent).InnerXml &= part
        check.InterrogateReport()
        Assert.True(Boxes.Messages.Count = 0, String.Join(vbLf, Boxes.Messages))
        ' The rule is looked for among both vacancy and generic issues.
        Assert.Contains(rule, check.VacancyDetails.Values.Concat(check.GenericDetails.Values).Select(Function(i) i.Rule))
    End Sub

    <Theory>
    <InlineData("1000002", False)>
    <InlineData("1000001", True)>
    Public Sub Generic_6500_teacher_numbers_must_not_repeat(secondNumber As String, fires As Boolean)
        Staff("E1", "Alice Able", "F", "TCH", "TCHR")
        Staff("E2", "Bob Bond", "M", "TCH", "TCHR")
        ' E2's own number is 1000002. Setting it to 1000001 makes it equal E1's.
        Exec("UPDATE PNLEMPMSTX SET TEACH_NUMBER = ? WHERE EMP_ID = 'E2'", secondNumber)
        Assert.Equal(fires, Issues().Contains("General|NA|6500"))
    End Sub

    ' ---- The school, its staff and the screen. ----

    Private Shared ReadOnly Property Variation As String
        Get
            Return HRGlobalVariables.VARIATION_ID()
        End Get
    End Property

    ' The census settings (reference date 5 November this year, every module on), one school
    ' and the code tables the checks look codes up in.
    Private Sub School()
        ' Each "name=value" string is split at "=", e.g. "SWCYEAR=" & Year gives SWCYEAR and the
        ' current year.
        For Each setting In {"SWCYEAR=" & Year, "SWCMONTH=11", "SWCDATE=05", "SWCSER=1", "SWCCON=Y", "SWCABS=Y", "SWCCUR=Y", "SWCQUA=Y"}
            Exec("INSERT INTO ADMCNTRL (VARIATION_ID, MODULE_ID, PARAM_ID, PARAM_VALUE) VALUES (?, 'PAY', ?, ?)", Variation, setting.Split("="c)(0), setting.Split("="c)(1))
        Next
        Exec("INSERT INTO PNLLOCS (VARIATION_ID, CODE_ID, DESCRIPTION, ESTABLISHMENT, LA_NUMBER) VALUES (?, 'SCH1', 'Park School', '2001', '999')", Variation)
        ' Each entry is "table code". The code goes into that table with description "<code>
        ' description", e.g. PNLSOC gets TCH.
        For Each code In {"PNLCONTYP PRM", "PNLSOC TCH", "PNLSOC TAS", "PNLETHNIC WBRI", "PNLSWC400362 NONE", "PNLSWC400205 SIC", "PNLSWC400205 OTH", "PNLSWC400334 NEWTCH", "PNLSWC400222 7", "PNLSWC400337 DEG"}
            Exec("INSERT INTO " & code.Split(" "c)(0) & " (VARIATION_ID, CODE_ID, DESCRIPTION) VALUES (?, ?, ?)", Variation, code.Split(" "c)(1), code.Split(" "c)(1) & " description")
        Next
        Exec("INSERT INTO PNLQUAANL (VARIATION_ID, CODE_ID, SWCQUA_ID) VALUES (?, 'BA', 'DEG')", Variation)
        Exec("INSERT INTO PNLABSENT (VARIATION_ID, CODE_ID, DESCRIPTION, SWCABS_ID) VALUES (?, 'SICK', 'Sickness', 'SIC')", Variation)
        ' OTHER has no census mapping, which makes it the shaded entry in Z4 and the 5010 absence.
        Exec("INSERT INTO PNLABSENT (VARIATION_ID, CODE_ID, DESCRIPTION, SWCABS_ID) VALUES (?, 'OTHER', 'Other leave', NULL)", Variation)
    End Sub

    ' A member of staff at SCH1 with full details and one current contract (SEQ_ID 100 + n) in
    ' the post and role given; tests then break one thing.
    Private Sub Staff(id As String, name As String, sex As String, post As String, role As String)
        ' n comes from the digits after the first letter. E3 gets NI AB100003C, teacher number
        ' 1000003 and contract SEQ_ID 103.
        Dim n = CInt(id.Substring(1))
        Exec("INSERT INTO PNLEMPMST (VARIATION_ID, EMP_ID, LOC_ID, FORENAME, SURNAME, NI_NUMBER, SEX_ID, DATE_BIRTH, ETH_ORIG_ID, DATE_START) VALUES (?, ?, 'SCH1', ?, ?, ?, ?, '1980-03-03', 'WBRI', '2015-09-01')",
             Variation, id, name.Split(" "c)(0), name.Split(" "c)(1), "AB" & (100000 + n) & "C", sex)
        Exec("INSERT INTO PNLEMPMSTX (VARIATION_ID, EMP_ID, SUBMIT_SIR_RETURN, TEACH_NUMBER, DISAB_ID, QTS_ID, QLTS_ID, EYTS_ID, HLTA_ID, NQTS_ID) VALUES (?, ?, 'Y', ?, 'NONE', ?, '0', '0', '0', 'NA')",
             Variation, id, CStr(1000000 + n), If(post = "TCH", "1", "0"))
        Exec("INSERT INTO PNLEMPHST (VARIATION_ID, EMP_ID, SEQ_ID, LOC_ID, START_DATE, CON_TYPE_ID, SOC_ID, JOB_GROUP_ID, STATUS_ID, SALARY, HOURS_PER_WEEK, WTE_FACTOR, LA_SCHOOL_LEVEL, ORIGIN_ID) VALUES (?, ?, ?, 'SCH1', '2015-09-01', 'PRM', ?, ?, 'R', 38000, 32.5, 1, 'S', 'NEWTCH')",
             Variation, id, 100 + n, post, role)
    End Sub

    ' An absence this census year from 2 March (open when lastDay is Nothing), 3 days.
    Private Sub Absence(empId As String, code As String, lastDay As String)
        ' SEQ_ID is always 1, so each employee can hold only one such absence.
        Exec("INSERT INTO PNLEMPABS (VARIATION_ID, EMP_ID, SEQ_ID, ABSENT_ID, START_DATE, END_DATE, DURATION) VALUES (?, ?, 1, ?, ?, ?, 300)", Variation, empId, code, Year & "-03-02", lastDay)
    End Sub

    ' Someone at SCH1 kept out of the return (SUBMIT_SIR_RETURN N).
    Private Sub Leaver(id As String, forename As String, surname As String)
        ' The leaver has only a name, location and start date. Their SUBMIT_SIR_RETURN N keeps
        ' them out of the return.
        Exec("INSERT INTO PNLEMPMST (VARIATION_ID, EMP_ID, LOC_ID, FORENAME, SURNAME, DATE_START) VALUES (?, ?, 'SCH1', ?, ?, '2015-09-01')", Variation, id, forename, surname)
        Exec("INSERT INTO PNLEMPMSTX (VARIATION_ID, EMP_ID, SUBMIT_SIR_RETURN) VALUES (?, ?, 'N')", Variation, id)
    End Sub

    Private Function Query(sql As String) As DataTable
        Return SqlServer.Database.Query(HRGlobalVariables.CONNECTION_STRING(""), sql)
    End Function

    ' The desktop with frmCheckData open in it, as the README's command starts it.
    Private Sub Open()
        ' A new desktop is created on every call, and Screen is replaced with the form it opens.
        Desktop = New JSDesktopV2.frmMain
        Desktop.Show()
        Screen = Desktop.OpenForm("ZalraBex", "frmCheckData")
        Application.DoEvents()
        ' Opening the screen must raise no message.
        Assert.True(Boxes.Messages.Count = 0, String.Join(vbLf, Boxes.Messages))
    End Sub

    ' Picks SCH1 and presses Check Submission; no message may come up.
    Private Sub CheckSubmission()
        ' The location goes into the CODE_ID text box inside the xref control.
        Ctl(Of Control)(Screen, "xrefLoc").Controls("hrxCODE_ID").Text = "SCH1"
        Click("btnSubmit")
        Assert.True(Boxes.Messages.Count = 0, String.Join(vbLf, Boxes.Messages))
    End Sub

    ' The nine issue lists (lst<key>Issues) and their counts (lbl<value>Errors).
    Private Shared ReadOnly Areas As New Dictionary(Of String, String) From {
        {"Staff", "Staff"}, {"Contract", "Con"}, {"Payment", "Pay"}, {"Role", "Role"}, {"Absence", "Abs"},
        {"Curriculum", "Cur"}, {"Qualification", "Qua"}, {"General", "Gen"}, {"Vacancy", "Vac"}}

    ' "area|employee|rule" for every issue Check Submission lists.
    Private Function Issues() As List(Of String)
        ' Every call opens a new screen and runs the check again, so changes made since the last
        ' call are picked up.
        Open()
        CheckSubmission()
        Dim found As New List(Of String)
        For Each area In Areas.Keys
            ' Columns 1 and 4 give "E1|4150", which becomes "Staff|E1|4150".
            found.AddRange(Rows("lst" & area & "Issues", 1, 4).Select(Function(r) area & "|" & r))
        Next
        Return found
    End Function

    ' Which of the given rules Check Submission raises, in list order, joined by spaces.
    Private Function Fired(ParamArray rules() As String) As String
        ' Keeps list order across areas, e.g. "4235Q 4236Q 4237Q 4245" for a held status with no
        ' birth date.
        Return String.Join(" ", Issues().Select(Function(i) i.Split("|"c)(2)).Where(Function(r) rules.Contains(r)))
    End Function

    Private Function Rows(list As String, ParamArray columns() As Integer) As List(Of String)
        Return Rows(Ctl(Of ListView)(Screen, list), columns)
    End Function

    Private Shared Function Rows(list As ListView, ParamArray columns() As Integer) As List(Of String)
        ' A column past an item's last subitem gives "" instead of failing, as with OTHER's empty
        ' mapping.
        Return list.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", columns.Select(Function(c) If(c < i.SubItems.Count, i.SubItems(c).Text, "")))).ToList()
    End Function

    ' "table|employee(s)|SEQ_ID(s)" of each record window the desktop opened since the last call.
    Private ReadOnly Seen As New HashSet(Of Form)
    Private Function Record() As String()
        ' Only owned windows with a grdRecord control count as record windows.
        Return Desktop.OwnedForms.Where(Function(w) w.Controls.ContainsKey("grdRecord") AndAlso Seen.Add(w)).Select(
            Function(w)
                Dim rows = CType(CType(w.Controls("grdRecord"), DataGridView).DataSource, DataTable).Rows.Cast(Of DataRow)
                ' A title containing PNLEMPHST marks a contract window, whose SEQ_IDs are listed.
                ' Other windows leave the last field empty.
                Dim contracts = w.Text.Contains("PNLEMPHST")
                Return If(contracts, "PNLEMPHST|", "PNLEMPMST|") & String.Join(",", rows.Select(Function(r) CStr(r("EMP_ID")))) & "|" &
                       If(contracts, String.Join(",", rows.Select(Function(r) CStr(r("SEQ_ID")))), "")
            End Function).ToArray()
    End Function

    Private Sub Click(button As String)
        ' OnClick is protected, so it is found and invoked by reflection.
        Raise(Ctl(Of Control)(Screen, button), "OnClick", EventArgs.Empty)
    End Sub

    Private Sub DoubleClick(list As String, pick As Func(Of ListViewItem, Boolean), ParamArray messages() As String)
        Dim view = Ctl(Of ListView)(Screen, list)
        ' Open the list's group first, as the user does.
        For Each group In Ctl(Of Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar)(Screen, "ControlContainer").Groups
            If group.Container Is view.Parent Then group.Expanded = True
        Next
        Application.DoEvents()
        view.SelectedItems.Clear()
        ' First throws when no item matches, which fails the test.
        view.Items.Cast(Of ListViewItem).First(pick).Selected = True
        Raise(view, "OnDoubleClick", EventArgs.Empty)
        Application.DoEvents()
        ' Messages must equal the expected list exactly and in order, with an empty list meaning
        ' none.
        Assert.True(Boxes.Messages.SequenceEqual(messages), String.Join(vbLf, Boxes.Messages))
    End Sub

    Private Shared Sub Raise(control As Control, handler As String, e As EventArgs)
        ' Instance with NonPublic finds protected On... methods such as OnClick and OnLinkClicked.
        control.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {e})
    End Sub
End Class
