' Tests of the School Workforce Census jobs (Z1 submit screen, Z2 submit, Z3 qualifying query,
' Z11 attachment, Z12 GenerateSWFC) and the census rules they rest on, on a temp database holding
' two locations of one establishment and a few staff.
Imports System.IO
Imports System.Xml
Imports ZalraBex

''' <summary>
''' xUnit builds a new instance of this class for every test and disposes it afterwards, so each
''' test gets a freshly filled database, its own output folder and its own main window.
''' </summary>
Public Class CensusTests
    Implements IDisposable

    ''' <summary>
    ''' The GUID in "N" format is 32 hex digits with no hyphens. Each instance therefore writes into
    ''' an empty folder of its own, which the file-count assertions rely on.
    ''' </summary>
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "census-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Instance field initialisers run before the body of New, so the main window is constructed
    ''' before the database is reset and filled. It is only shown at the end of the constructor.
    ''' </summary>
    Private ReadOnly desktop As New JSDesktopV2.frmMain

    Public Sub New()
        TestDatabase.Fresh()
        Directory.CreateDirectory(folder)
        ' Census 2025, reference date 06/11/2025, every module included.
        For Each p In New Dictionary(Of String, String) From {{"SWCYEAR", "2025"}, {"SWCMONTH", "11"}, {"SWCDATE", "06"}, {"SWCSER", "7"}, {"SWCCON", "T"}, {"SWCABS", "T"}, {"SWCCUR", "T"}, {"SWCQUA", "T"}}
            ' Each pair becomes one row under variation '1' and module 'PAY', with the key and
            ' value bound in order to the two ? placeholders.
            TestDatabase.Exec("INSERT INTO ADMCNTRL (VARIATION_ID, MODULE_ID, PARAM_ID, PARAM_VALUE) VALUES ('1', 'PAY', ?, ?)", p.Key, p.Value)
        Next
        ' Both locations carry establishment 4001 and LA 370, which lets Z2 put them in one file.
        ' The tests that move A02 to 4002 depend on this shared value.
        TestDatabase.Exec("INSERT INTO PNLLOCS (VARIATION_ID, CODE_ID, DESCRIPTION, ESTABLISHMENT, LA_NUMBER, OCC_QTS, OCC_NOTQTS, OCC_NOTKNWN) VALUES ('1', 'A01', 'North School', '4001', '370', 2, 1, 0), ('1', 'A02', 'North Annex', '4001', '370', 0, 0, 1)")
        ' Alice is the only member expected in an A01 return. The absence, qualification and
        ' curriculum rows below hang on her, and her post is SEQ_ID 1.
        Staff("E001", "A01", "Alice Mary", "Smith", "2015-09-01", Nothing, "Y")
        ' Bob's submit flag is left null, yet Z2 expects Jones in the return, so a null flag does
        ' not keep someone out.
        Staff("E002", "A02", "Bob", "Jones", "2020-01-06", Nothing, Nothing)
        Staff("E003", "A01", "Carol", "Old", "2010-01-01", "2024-07-31", "Y")   ' left before the census year
        Staff("E004", "A01", "Dan", "Gone", "2012-01-01", "2025-03-31", "N")    ' not submitted
        Staff("E005", "A01", "Eve", "New", "2025-12-01", Nothing, "Y")          ' starts after the reference date
        ' POST_SEQ_ID 1 matches the post Staff gives E001, because CInt("001") is 1.
        TestDatabase.Exec("INSERT INTO PNLEMPABS (VARIATION_ID, EMP_ID, SEQ_ID, ABSENT_ID, POST_SEQ_ID, START_DATE, END_DATE, DURATION) VALUES ('1', 'E001', 1, 'SICK', 1, '2025-01-13', '2025-01-17', 500)")
        ' The absence code SICK maps to the census code SIC. An absence whose code has no mapping
        ' would carry no census category.
        TestDatabase.Exec("INSERT INTO PNLABSENT (VARIATION_ID, CODE_ID, DESCRIPTION, SWCABS_ID) VALUES ('1', 'SICK', 'Sickness', 'SIC')")
        TestDatabase.Exec("INSERT INTO PNLEMPQUA (VARIATION_ID, EMP_ID, SEQ_ID, ANALYSIS_ID, CLASS_ID, SUBJ1_ID, SUBJ2_ID) VALUES ('1', 'E001', 1, 'BED', 'H1', 'MATH', 'PHYS')")
        ' The analysis code BED on Alice's qualification is mapped to the census qualification
        ' code BEd here.
        TestDatabase.Exec("INSERT INTO PNLQUAANL (VARIATION_ID, CODE_ID, SWCQUA_ID) VALUES ('1', 'BED', 'BEd')")
        TestDatabase.Exec("INSERT INTO PNLEMPCURR (VARIATION_ID, EMP_ID, SEQ_ID, CURR_YEAR, CURR_SUBJ_ID, CURR_HOURS, CURR_YEAR_ID) VALUES ('1', 'E001', 1, '2025', 'MAT', 10, '7')")
        ' Saved queries: all staff of the master table, and the women only.
        TestDatabase.Exec("INSERT INTO ADMGRIDH (CODE_ID, DESCRIPTION, QUERY_TYPE, GROUP_CODE) VALUES ('QALL', 'All staff', 'Q', 'HR'), ('QWOM', 'Women', 'Q', 'HR')")
        ' The doubled quotes escape SQL quotes inside the VB literal, so the stored text reads
        ' WHERE VARIATION_ID = '1'. QWOM filters only on SEX_ID 'F', which matches Alice, Carol
        ' and Eve (the 3 rows Z3 counts).
        TestDatabase.Exec("INSERT INTO ADMSQL (QUERY_ID, STATEMENT) VALUES ('QALL', 'SELECT EMP_ID, SURNAME FROM PNLEMPMST WHERE VARIATION_ID = ''1'''), ('QWOM', 'SELECT EMP_ID, SURNAME FROM PNLEMPMST WHERE SEX_ID = ''F''')")
        ' The window is shown only after all rows exist, because forms opened through it read the
        ' tables when they load.
        desktop.Show()
    End Sub

    ''' <summary>
    ''' The window is closed before it is disposed. The output folder is then deleted recursively
    ''' together with every file the test wrote.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        desktop.Close()
        desktop.Dispose()
        Directory.Delete(folder, True)
    End Sub

    ' One employee: master and extra records and one post (SEQ_ID the id's number) at the location from the start date.
    Private Shared Sub Staff(id As String, loc As String, forename As String, surname As String, start As String, left As String, submit As String)
        ' Sex comes from the forename: a name starting with "Bob", or exactly "Dan", gives M. So
        ' E002 and E004 are male and the rest female. Every member shares one NI number and birth
        ' date.
        TestDatabase.Exec("INSERT INTO PNLEMPMST (VARIATION_ID, EMP_ID, LOC_ID, FORENAME, SURNAME, NI_NUMBER, SEX_ID, PREVNAME, DATE_BIRTH, ETH_ORIG_ID, DATE_START, DATE_LEFT) VALUES ('1', ?, ?, ?, ?, 'AB123456C', ?, '', '1980-03-03', 'WBRI', ?, ?)",
             id, loc, forename, surname, If(forename.StartsWith("Bob") OrElse forename = "Dan", "M", "F"), start, left)
        ' Every member gets teacher number 12345 and a start-age date of 2015-09-01. Only
        ' SUBMIT_SIR_RETURN varies.
        TestDatabase.Exec("INSERT INTO PNLEMPMSTX (VARIATION_ID, EMP_ID, SUBMIT_SIR_RETURN, TEACH_NUMBER, DISAB_ID, QTS_ID, SLT, DATE_START_AGE) VALUES ('1', ?, ?, '12345', 'NO', '1', 'N', '2015-09-01')", id, submit)
        ' SEQ_ID comes from the digits after the first letter: "E003" gives 3. The post's END_DATE
        ' is the leaving date, so a post stays open while DATE_LEFT is Nothing.
        TestDatabase.Exec("INSERT INTO PNLEMPHST (VARIATION_ID, EMP_ID, SEQ_ID, LOC_ID, START_DATE, END_DATE, CON_TYPE_ID, STATUS_ID, SOC_ID, JOB_GROUP_ID, SALARY, WTE_FACTOR, HOURS_PER_WEEK) VALUES ('1', ?, ?, ?, ?, ?, 'PRM', 'C', '2314', 'TCH', 30000, 1, 32.5)", id, CInt(id.Substring(1)), loc, start, left)
    End Sub

    Private Shared Function Surnames(doc As XmlDocument) As String()
        ' Returns family names in document order, so assertions on the array also check the order
        ' in which members were written.
        Return doc.SelectNodes("Message/SchoolWorkforceMembers/SchoolWorkforceMember/StaffDetails/StaffMemberName/PersonFamilyName").Cast(Of XmlNode).Select(Function(n) n.InnerText).ToArray()
    End Function

    Private Function OpenSubmit() As Form
        ' DoEvents lets the form's load handlers finish before any control is read.
        Dim form = desktop.OpenForm("ZalraBex", "frmSubmitWFC")
        Application.DoEvents()
        Return form
    End Function

    Private Shared Function Submit(form As Form, output As String, ParamArray locations() As String) As List(Of String)
        Dim list = Ctl(Of ListView)(form, "ListView1")
        For Each item As ListViewItem In list.Items
            ' Only the first space-separated word of an item is compared. "A01 North School -
            ' 4001" matches "A01". Passing no locations leaves every item unchecked.
            item.Checked = locations.Contains(item.Text.Split(" "c)(0))
        Next
        ' txtFileResult takes the output folder. Files appear in it as "<codes> - School Workforce
        ' Census.xml".
        Ctl(Of TextBox)(form, "txtFileResult").Text = output
        ' The click runs inside ModalWindows.Run, which answers each dialog with "Yes". Their
        ' texts come back so that tests can count them or search them.
        Return ModalWindows.Run(Sub() Ctl(Of Button)(form, "btnSubmit").PerformClick(), "Yes")
    End Function

    Private Shared Function Status(form As Form) As String
        Return Ctl(Of StatusStrip)(form, "objStatus").Items("ObjStatusLabel").Text
    End Function

    Private Shared Function Saved(name As String) As XmlDocument
        Dim doc As New XmlDocument
        doc.Load(name)
        Return doc
    End Function

    ' Z1
    <Fact>
    Public Sub SubmitScreenListsLocationsAndRestoresStoredChoices()
        Dim oldCsv = IO.Path.Combine(folder, "vacancies.csv")
        Dim newCsv = IO.Path.Combine(folder, "agency.csv")
        File.WriteAllText(oldCsv, "Loc,Post" & vbLf)
        File.WriteAllText(newCsv, "Loc,Category,Count" & vbLf)
        ' Backdating only the vacancy file by 90 days makes exactly one of the two warnings
        ' appear. The agency file was just written and keeps an empty warning.
        File.SetLastWriteTime(oldCsv, Date.Today.AddDays(-90))
        ' The stored query, vacancy path and agency path are the choices the screen must restore
        ' when it opens.
        JSLibrary.HRDataFunctions.gSetParameter("UK", "ADM", "SWFCQUERY", "QWOM")
        JSLibrary.HRDataFunctions.gSetParameter("UK", "ADM", "SWFCVACPATH", oldCsv)
        JSLibrary.HRDataFunctions.gSetParameter("UK", "ADM", "SWFCAGPATH", newCsv)

        Dim form = OpenSubmit()

        ' Each location is listed as "code description - establishment", in code order.
        Assert.Equal({"A01 North School - 4001", "A02 North Annex - 4001"}, Ctl(Of ListView)(form, "ListView1").Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        ' The label shows the stored query's description ("Women"), not its code QWOM.
        Assert.Equal("Women", Ctl(Of Label)(form, "lblQualQuery").Text)
        Assert.Equal(oldCsv, Ctl(Of TextBox)(form, "txtVacPath").Text)
        Assert.Equal(newCsv, Ctl(Of TextBox)(form, "TxtAgencyPath").Text)
        ' The expected date goes through ToShortDateString, so the comparison follows the current
        ' culture's date format.
        Assert.StartsWith("Warning: The file was last modified on " & Date.Today.AddDays(-90).ToShortDateString(), Ctl(Of Label)(form, "lblVacWarn").Text)
        Assert.Equal("", Ctl(Of Label)(form, "lblAgWarn").Text)
    End Sub

    ' Z2
    <Fact>
    Public Sub SubmitWritesOneFileForCheckedLocationsWithTheirVacanciesAndAgencyStaff()
        Dim vacancies = IO.Path.Combine(folder, "vacancies.csv")
        Dim agency = IO.Path.Combine(folder, "agency.csv")
        ' The B09 row belongs to no checked location. Only the A01 and A02 rows (TCH, TA) should
        ' reach the file.
        File.WriteAllText(vacancies, "Loc,Post,Subject,Tenure,Filled,Advertised" & vbLf & "A01,TCH,MAT,P,N,Y" & vbLf & "A02,TA,ENG,T,Y,N" & vbLf & "B09,HT,ART,P,N,N" & vbLf)
        ' Of the two agency rows only A01's TA count is expected. B09's TCH row must be dropped.
        File.WriteAllText(agency, "Loc,Category,Count" & vbLf & "A01,TA,2" & vbLf & "B09,TCH,5" & vbLf)
        Dim form = OpenSubmit()
        Ctl(Of TextBox)(form, "txtVacPath").Text = vacancies
        Ctl(Of TextBox)(form, "TxtAgencyPath").Text = agency

        ' A01 and A02 share establishment 4001, so one file is expected for both.
        Dim dialogs = Submit(form, folder, "A01", "A02")

        Assert.Single(dialogs)   ' the confirmation only
        Assert.Equal("Process Completed Successfully", Status(form))
        ' Checked codes are joined with an underscore in list order to name the single file.
        Dim doc = Saved(IO.Path.Combine(folder, "A01_A02 - School Workforce Census.xml"))
        ' Carol left in 2024, Dan's flag is N and Eve starts after 06/11/2025. That leaves Smith
        ' (A01) and Jones (A02), in that order.
        Assert.Equal({"Smith", "Jones"}, Surnames(doc))
        Assert.Equal({"TCH", "TA"}, doc.SelectNodes("Message/School/Vacancies/Vacancy/VacancyPost").Cast(Of XmlNode).Select(Function(n) n.InnerText))
        Assert.Equal({"TA"}, doc.SelectNodes("Message/School/StaffInformation/AgencyTPsupport/AgencyTPsupportCount/AgencyTPsupportCategory").Cast(Of XmlNode).Select(Function(n) n.InnerText))
        ' The header carries the establishment that the checked locations share.
        Assert.Equal("4001", doc.SelectSingleNode("Message/Header/Source/Estab").InnerText)
        ' CleanseSubmissionXml removes the elements used only inside the program.
        For Each internal In {"DateStartAge", "ContractSeqId", "WTEFactor", "WTEOperator", "CensusYear", "ContractStatus"}
            Assert.Empty(doc.GetElementsByTagName(internal).Cast(Of XmlNode))
        Next
        ' A combined submission must not also leave per-location files behind.
        Assert.Single(Directory.GetFiles(folder, "*.xml"))
    End Sub

    ' Vacancy files as spreadsheets save them: empty, a trailing comma, an ampersand in a subject.
    <Theory>
    <InlineData("", "")>
    <InlineData("Loc,Post,Subject,Tenure,Filled,Advertised|A01,TCH,MAT,P,N,Y,", "TCH,MAT,P,N,Y")>
    <InlineData("Loc,Post,Subject,Tenure,Filled,Advertised|A01,TCH,D&T,P,N,Y", "TCH,D&T,P,N,Y")>
    Public Sub SubmitWritesTheVacanciesTheFileHolds(csv As String, vacancies As String)
        Dim path = IO.Path.Combine(folder, "vacancies.csv")
        ' The "|" in the inline data stands for a line break and becomes LF before the file is
        ' written.
        File.WriteAllText(path, csv.Replace("|", vbLf))
        Dim form = OpenSubmit()
        Ctl(Of TextBox)(form, "txtVacPath").Text = path
        Assert.Single(Submit(form, folder, "A01"))   ' the confirmation only
        Dim doc = Saved(IO.Path.Combine(folder, "A01 - School Workforce Census.xml"))
        ' All children of every Vacancy are joined in order. An empty file must give no Vacancy at
        ' all (""). The trailing comma must add no empty field. "D&T" must come back unchanged
        ' through XML escaping.
        Assert.Equal(vacancies, String.Join(",", doc.SelectNodes("Message/School/Vacancies/Vacancy/*").Cast(Of XmlNode).Select(Function(n) n.InnerText)))
    End Sub

    ' A header setting missing from the control table leaves only its own element blank (and so removed).
    <Fact>
    Public Sub CensusHeaderWritesTheSettingsThatExist()
        ' Only the serial-number setting is removed. The year, date and module settings stay.
        TestDatabase.Exec("DELETE FROM ADMCNTRL WHERE PARAM_ID = 'SWCSER'")
        Dim doc = Census(New XMLCreator, "A01")
        Assert.Null(doc.SelectSingleNode("Message/Header/Source/SerialNo"))
        ' The four module flags (SWCCON, SWCABS, SWCCUR, SWCQUA) are all still written as "T".
        Assert.Equal({"T", "T", "T", "T"}, doc.SelectNodes("Message/SchoolWorkforceModules/*").Cast(Of XmlNode).Select(Function(n) n.InnerText))
    End Sub

    ' A post's additional payment with no start or no end period, and in a census dated 29 February.
    <Theory>
    <InlineData("2025", "11", "06", Nothing, "202612")>
    <InlineData("2025", "11", "06", "202501", Nothing)>
    <InlineData("2024", "02", "29", "202401", "202412")>
    Public Sub CensusWritesThePostsAdditionalPayments(year As String, month As String, day As String, startPeriod As String, endPeriod As String)
        ' The CASE binds the three values in order: SWCYEAR takes the first, SWCMONTH the second,
        ' and the remaining matched row (SWCDATE) the third.
        TestDatabase.Exec("UPDATE ADMCNTRL SET PARAM_VALUE = CASE PARAM_ID WHEN 'SWCYEAR' THEN ? WHEN 'SWCMONTH' THEN ? ELSE ? END WHERE PARAM_ID IN ('SWCYEAR', 'SWCMONTH', 'SWCDATE')", year, month, day)
        JSLibrary.HRDataFunctions.gSetParameter("", "PAY", "SWCCONAP", "F")
        ' Payroll code TLR2 carries the census payment code TLR that the expected output shows.
        TestDatabase.Exec("INSERT INTO PAYPAYDED (VARIATION_ID, CODE_ID, SWC_ID) VALUES ('1', 'TLR2', 'TLR')")
        ' EMPHST_SEQ_ID 1 ties the payment to E001's only post. The cases leave the start period
        ' or the end period null, or bracket a census dated 29/02/2024 with 202401 to 202412.
        TestDatabase.Exec("INSERT INTO PAYEMPINP (VARIATION_ID, EMP_ID, SEQ_ID, EMPHST_SEQ_ID, PAYROLL_ID, START_PERIOD, END_PERIOD, START_DATE, DEF_VALUE) VALUES ('1', 'E001', 1, 1, 'TLR2', ?, ?, '2023-09-01', 1500)", startPeriod, endPeriod)
        Dim doc = Census(New XMLCreator, "A01")
        ' Every case must give one payment written as code, amount with two decimals, and start
        ' date, e.g. 1500 becomes "1500.00".
        Assert.Equal("TLR,1500.00,2023-09-01", String.Join(",", doc.SelectNodes("//AdditionalPayment/*").Cast(Of XmlNode).Select(Function(n) n.InnerText)))
    End Sub

    <Fact>
    Public Sub SubmitRefusesLocationsOfDifferentEstablishments()
        ' A01 stays under 4001 while A02 moves to 4002, so the two checked locations no longer
        ' share an establishment.
        TestDatabase.Exec("UPDATE PNLLOCS SET ESTABLISHMENT = '4002' WHERE CODE_ID = 'A02'")
        Dim form = OpenSubmit()
        Dim dialogs = Submit(form, folder, "A01", "A02")
        Assert.Contains(dialogs, Function(d) d.Contains("Please ensure multiple selected locations relate to one establishment number"))
        ' After the refusal no XML file is written.
        Assert.Empty(Directory.GetFiles(folder, "*.xml"))
    End Sub

    <Fact>
    Public Sub SubmitWithNoLocationCheckedWritesOneFilePerLocation()
        ' Each file has its own establishment; another company's locations (one reusing A01) are left out.
        TestDatabase.Exec("UPDATE PNLLOCS SET ESTABLISHMENT = '4002' WHERE CODE_ID = 'A02'")
        ' Variation 2 reuses code A01 with another establishment. The expected results show that
        ' only variation 1's locations and staff are used.
        TestDatabase.Exec("INSERT INTO PNLLOCS (VARIATION_ID, CODE_ID, DESCRIPTION, ESTABLISHMENT) VALUES ('2', 'A01', 'South School', '5001'), ('2', 'B01', 'South Annex', '5002')")
        Dim form = OpenSubmit()
        ' Nothing is checked, so the screen writes one file per location.
        Submit(form, folder)
        Assert.Equal({"Smith"}, Surnames(Saved(IO.Path.Combine(folder, "A01 - School Workforce Census.xml"))))
        Dim annex = Saved(IO.Path.Combine(folder, "A02 - School Workforce Census.xml"))
        Assert.Equal({"Jones"}, Surnames(annex))
        Assert.Equal("4002", annex.SelectSingleNode("Message/Header/Source/Estab").InnerText)
        ' Exactly two files, A01 and A02. Variation 2's A01 and B01 produce none.
        Assert.Equal(2, Directory.GetFiles(folder, "*.xml").Length)
    End Sub

    ' Z3, opened from the submit screen's Select Query button.
    <Fact>
    Public Sub SelectQueryListsSavedQueriesShowsRowsAndReturnsTheChoice()
        Dim form = OpenSubmit()
        Dim names As String() = Nothing, rows As Integer = 0
        ' OnDialog receives the dialog that the button opens. It reads the list, picks QWOM,
        ' counts the grid rows and presses Select, all before the modal call returns.
        Using windows As New ModalWindows With {.OnDialog = Function(dialog)
                                                                 Dim combo = Ctl(Of ComboBox)(dialog, "cboQuerySelect")
                                                                 names = combo.Items.Cast(Of Object).Select(Function(i) combo.GetItemText(i)).ToArray()
                                                                 ' The combo's value is the query code while the
                                                                 ' displayed text is its description, as the names
                                                                 ' assertion shows.
                                                                 combo.SelectedValue = "QWOM"
                                                                 ' The grid's placeholder new row is excluded, so
                                                                 ' only rows returned by the chosen query are
                                                                 ' counted.
                                                                 rows = Ctl(Of DataGridView)(dialog, "grdQuery").Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
                                                                 Ctl(Of Button)(dialog, "btnSelect").PerformClick()
                                                                 Return True
                                                             End Function}
            Ctl(Of Button)(form, "btnSelectQuery").PerformClick()
        End Using
        Assert.Equal({"All staff", "Women"}, names)
        Assert.Equal(3, rows)   ' Alice, Carol, Eve
        Assert.Equal("Women", Ctl(Of Label)(form, "lblQualQuery").Text)
        ' Selecting a query also stores its code in the SWFCQUERY parameter, which the submit
        ' screen reads back on the next open.
        Assert.Equal("QWOM", JSLibrary.HRDataFunctions.gGetParameter("UK", "ADM", "SWFCQUERY", "", ""))

        Using dialog As New frmSelectQuery
            ' The dialog is closed through the "No Query" answer, which must leave SelectedQuery
            ' empty.
            ModalWindows.Run(Sub() dialog.ShowDialog(), "No Query")
            Assert.Equal("", dialog.SelectedQuery)
        End Using

        ' With no saved queries and no stored choice the dialog still opens, with nothing to pick.
        TestDatabase.Exec("DELETE FROM ADMGRIDH")
        JSLibrary.HRDataFunctions.gSetParameter("UK", "ADM", "SWFCQUERY", "")
        Using dialog As New frmSelectQuery
            ' The only message shown must start with "Select a Qualifying Query".
            Assert.StartsWith("Select a Qualifying Query", ModalWindows.Run(Sub() dialog.ShowDialog(), "No Query").Single())
            Assert.Equal(0, Ctl(Of ComboBox)(dialog, "cboQuerySelect").Items.Count)
        End Using
    End Sub

    ' Z11
    <Fact>
    Public Sub AddToAttachmentsStoresTheCensusXmlOnTheEmployee()
        ' Building and attaching the return must raise no dialog at all. An "OK" would only be
        ' used if one appeared.
        Dim dialogs = ModalWindows.Run(Sub() Call New XMLCreator().subAddToAttachments("E001", "A01"), "OK")
        Assert.Empty(dialogs)
        Dim rows = SqlServer.Database.Query(JSLibrary.HRGlobalVariables.CONNECTION_STRING(""), "SELECT NAME, DATA FROM ADMATTACH WHERE EMP_ID = ? AND ACTIVITY = 'PNLEMPMST'", "E001")
        Assert.Equal(1, rows.Rows.Count)
        ' The attachment name must end in " - ", six digits and " School Workforce Census.xml".
        Assert.Matches(" - \d{6} School Workforce Census\.xml$", CStr(rows.Rows(0)("NAME")))
        Dim doc As New XmlDocument
        ' The DATA column holds the XML as Base64 text, decoded here before loading.
        doc.Load(New MemoryStream(Convert.FromBase64String(CStr(rows.Rows(0)("DATA")))))
        Assert.Equal({"Smith"}, Surnames(doc))
    End Sub

    ' Z12, run in the program's folder and in another one that has no C:\temp.
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub GenerateSWFCTransformsTheHRTables(inProgramFolder As Boolean)
        ' The working folder is process-wide, so it is restored in Finally even when an assertion
        ' fails.
        Dim current = Environment.CurrentDirectory
        If Not inProgramFolder Then Environment.CurrentDirectory = folder
        Try
            If inProgramFolder Then Directory.CreateDirectory("C:/temp")   ' where it saves its input, C:\temp\myTemplate.xml (under Mono: in the working folder)
            Dim doc = XMLSync.GenerateSWFC(Template())
            Assert.Equal("SWFCDataSet", doc.DocumentElement.Name)
            ' All five employees appear, leavers and the unsubmitted Dan included. This transform
            ' applies no census selection.
            Assert.Equal({"E001", "E002", "E003", "E004", "E005"}, doc.SelectNodes("SWFCDataSet/PNLEMPMST/EMP_ID").Cast(Of XmlNode).Select(Function(n) n.InnerText))
            Assert.Equal("SICK", doc.SelectSingleNode("SWFCDataSet/PNLEMPMST[EMP_ID='E001']/PNLEMPABS/ABSENT_ID").InnerText)
            ' The template file exists only in the run that created C:/temp.
            Assert.Equal(inProgramFolder, File.Exists("C:/temp/myTemplate.xml"))
        Finally
            Environment.CurrentDirectory = current
        End Try
    End Sub

    ' Builds the return as the forms do, failing on any message the build shows.
    Private Shared Function Census(creator As XMLCreator, location As String, Optional query As String = "", Optional includeBlanks As Boolean = False) As XmlDocument
        Dim doc As XmlDocument = Nothing
        ' Any dialog during the build fails the test, because the collected messages must be
        ' empty.
        Assert.Empty(ModalWindows.Run(Sub() doc = creator.Load(Template(), "", "", location, query, includeBlanks), "OK"))
        Return doc
    End Function

    ' Rules: who is in the return.
    <Fact>
    Public Sub QualifyingQueryIsNarrowedToTheChosenLocations()
        ' QALL selects every variation-1 employee, yet the A02 return holds only Jones. The query
        ' is intersected with the chosen locations.
        Assert.Equal({"Jones"}, Surnames(Census(New XMLCreator, "A02", "QALL")))
        ' All three women match QWOM, but Carol left and Eve starts after the reference date. Only
        ' Smith remains in the A01 and A02 return.
        Assert.Equal({"Smith"}, Surnames(Census(New XMLCreator, "A01,A02", "QWOM")))
    End Sub

    <Fact>
    Public Sub BlankElementsAreRemovedUnlessIncluded()
        ' No QTS route is stored, so the blank element is removed by default.
        Assert.Empty(Census(New XMLCreator, "A01").SelectNodes("//QTSRoute").Cast(Of XmlNode))
        ' With includeBlanks True the blank element stays, once for the one A01 member.
        Assert.Single(Census(New XMLCreator, "A01", "", True).SelectNodes("//QTSRoute").Cast(Of XmlNode))
    End Sub

    ' Rules: what a member carries. An absence from the first day of the census year is kept,
    ' and a blank ethnicity takes the not-obtained code.
    <Fact>
    Public Sub FirstDayAbsenceIsKeptAndBlankEthnicityIsNotObtained()
        ' This absence on 2024-09-01 is the second absence on E001's post 1. It must appear beside
        ' the January one.
        TestDatabase.Exec("INSERT INTO PNLEMPABS (VARIATION_ID, EMP_ID, SEQ_ID, ABSENT_ID, POST_SEQ_ID, START_DATE, END_DATE, DURATION) VALUES ('1', 'E001', 2, 'SICK', 1, '2024-09-01', '2024-09-02', 200)")
        ' A single space counts as blank, so the member must be written with NOBT.
        TestDatabase.Exec("UPDATE PNLEMPMST SET ETH_ORIG_ID = ' ' WHERE EMP_ID = 'E001'")
        Dim doc = Census(New XMLCreator, "A01")
        Assert.Contains("2024-09-01", doc.SelectNodes("//FirstDayOfAbsence").Cast(Of XmlNode).Select(Function(n) n.InnerText))
        Assert.Equal({"NOBT"}, doc.SelectNodes("//Ethnicity").Cast(Of XmlNode).Select(Function(n) n.InnerText))
    End Sub

    ' Rules: the agency file. An empty file adds nothing; a data row ending in a comma is read as its fields.
    <Theory>
    <InlineData("", "")>
    <InlineData("Loc,Category,Count|A01,TA,2,|", "TA,2")>
    Public Sub AgencyFileRowsAreRead(csv As String, counts As String)
        Dim agency = IO.Path.Combine(folder, "agency.csv")
        File.WriteAllText(agency, csv.Replace("|", vbLf))
        Dim doc As XmlDocument = Nothing
        ' The agency path goes in the third argument here, where Census passes an empty string.
        Assert.Empty(ModalWindows.Run(Sub() doc = New XMLCreator().Load(Template(), "", agency, "A01"), "OK"))
        ' An empty file gives "". A trailing comma must not add a third value to "TA,2".
        Assert.Equal(counts, String.Join(",", doc.SelectNodes("//AgencyTPsupportCount/*").Cast(Of XmlNode).Select(Function(n) n.InnerText)))
    End Sub
End Class
