' Lets a user check submission data for one location and fix the issues it reports. On submit,
' SWFCErrRep gathers and interrogates report data. The form then fills nine issue lists, an
' absence-code mapping list and a not-in-report list from dictionaries that SWFCErrRep holds.
' ErrorLists and GetErrorDetails pair each issue ListView with its SWFCErrRep dictionary by
' control name, and clearing, refreshing and counting all go through that pairing. Double-clicking
' a row maps the row key to a category by substring, resolves the employee, target form and
' options, and passes them to LaunchForm, which sets employee context on the parent frmMain first.
' A summary panel docks beside the form, and the absence mapping reloads from pnlabsent after its
' maintenance dialog closes.
Imports System.ComponentModel
Imports JSDesktopV2
Imports JSLibrary.DotNetFunctions
Imports JSLibrary.HRGlobalFunctions
Imports JSLibrary.DotNetFunctions.Security
Imports JSLibrary.DotNetFunctions.MaintenanceFormButtons
Imports JSLibrary.HRScreenFunctions
Imports JSLibrary.Classes
Imports JSLibrary.DotNetStringFunctions
Imports JSLibrary.HRDataFunctions
Imports JSLibrary.DotNetFunctions.HRReportFunctions
Imports ADODB

''' <summary>
''' LaunchForm converts ParentForm to frmMain, so launching maintenance forms from the issue lists
''' only works when this form is hosted under a frmMain parent.
''' </summary>
Public Class frmCheckData
    Inherits JSLibrary.frmDrarovikMaint

    ''' <summary>
    ''' Set in Load and used only to create frmGeneric by its type name, so it is Nothing until the
    ''' form has loaded.
    ''' </summary>
    Private drarovikDLL As System.Reflection.Assembly
    Private desktopEnvironment As New JSDesktopV2.DrarovikEnvironment

    Private Loading As New JSLibrary.LoadingProgress
    ''' <summary>
    ''' One instance owns every issue dictionary, AbsenceDict, NotInReport and SummaryData, so grid
    ''' refreshes, key lookups, the summary and printing all read the state left by the last submit.
    ''' </summary>
    Private SWFCErrRep As New SWFCErrorReport
    ''' <summary>
    ''' Filled once in Load. Each entry's Name must match a case in GetErrorDetails, otherwise
    ''' clearing and refreshing get Nothing for that list.
    ''' </summary>
    Private ErrorLists As New List(Of ListView)
    ''' <summary>
    ''' Starts empty and is replaced on each successful submit by SWFCErrRep.NotInReport;
    ''' LoadNotInReport draws one row per entry.
    ''' </summary>
    Private NotInReport As Dictionary(Of String, String) = New Dictionary(Of String, String)
    ''' <summary>
    ''' A single summary form reused across every toggle; btnTest_Click pushes fresh SummaryData
    ''' into it each time it is shown.
    ''' </summary>
    Private Summary As New frmSummary
    Private reportworker As New BackgroundWorker

    Public Overrides Function ChildForm() As System.Windows.Forms.Form
        '--------------------------------------------------------------------------------
        'Name:      ChildForm
        'Arguments: None
        'Wards      None
        'Returns:   ChildForm (Form)
        'Purpose:   To return a pointer to the child form.  This function is overridden
        '           by all child forms.  It is used as a way of identifying the MDI form
        '           (which would otherwise be called frmMDI).
        '--------------------------------------------------------------------------------
        Return Me
    End Function
    ''' <summary>
    ''' No record is saved from this screen; the Save ribbon button closes the form instead.
    ''' </summary>
    Public Overrides Function SaveRecord() As Boolean
        Return False
    End Function
    Public Overrides Sub GetArguments(ByVal args As String)
        'No arguments are passed to this screen
    End Sub

    Public Overrides Sub Ribbon_ToolClick(ByVal eventType As JSLibrary.DotNetFunctions.MaintenanceFormButtons)
        MyBase.Ribbon_ToolClick(eventType)
        ' The base class handles the click first, and only then does Save close the form, so any
        ' base behaviour for Save still runs.
        If eventType = Save Then Close()
    End Sub
    Private Sub lblCBDS_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblCBDS.LinkClicked
        ' LinkData is the address attached to the label in Load; Process.Start opens it with the
        ' system's default handler.
        System.Diagnostics.Process.Start(e.Link.LinkData.ToString)
    End Sub

    ''' <summary>
    ''' Resolves a location, clears old results, fetches and interrogates report data, then enables
    ''' the summary buttons and explorer groups and redraws every grid.
    ''' </summary>
    Private Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click

        'first check we have a location
        Dim strLocation As String = ""
        ' Typed text on xrefLoc wins; when it is empty the inner hrxCODE_ID control is used. For
        ' example, empty Text with an hrxCODE_ID of "ABC" gives strLocation "ABC", and both empty
        ' stops with a prompt.
        If xrefLoc.Text.Length = 0 Then
            If xrefLoc.Controls("hrxCODE_ID").Text.Length = 0 Then
                gsubMessage("Please select a location", "Selection Criteria", MsgBoxStyle.OkOnly)
                Exit Sub
            Else
                strLocation = xrefLoc.Controls("hrxCODE_ID").Text
            End If
        Else
            strLocation = xrefLoc.Text
        End If

        'clean up the listboxes
        CleanUpListBox()
        ' Clearing happens before the fetch, so a failed fetch leaves empty lists rather than
        ' stale ones; the summary is hidden because its data is about to change.
        btnTestToggle(False)

        lblProgress.Visible = True
        lblProgress.Text = "Please wait while the submission data is analysed."

        'get report data
        Dim strEmpId As String = ""

        ' The employee filter is passed as an empty string, so the fetch covers the whole
        ' location.
        SWFCErrRep.GetReportData(strLocation, strEmpId, True, True)

        ' On no data the lists stay cleared and the buttons keep their current state; the progress
        ' label keeps its wait message.
        If SWFCErrRep.Report Is Nothing Then
            gsubMessage("No suitable data could be found for that location. ", "No Data", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'and set the tables up
        For Each thislist As ListView In ErrorLists
            ' Called on every submit. Columns are added only the first time, but widths are
            ' recalculated from each list's current width.
            SetListTables(thislist)
        Next
        NotInReport = SWFCErrRep.NotInReport

        ' RefreshGrids below reads the issue dictionaries, so it must run after this interrogation
        ' step.
        SWFCErrRep.InterrogateReport()


        btnTest.Enabled = True
        btnPrintSummary.Enabled = True

        For Each objgroup As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup In ControlContainer.Groups
            ' The exact type comparison means only groups whose runtime type is
            ' UltraExplorerBarGroup itself are enabled; derived group types are left as they are.
            If objgroup.GetType = GetType(Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup) Then

                objgroup.Enabled = True

            End If
        Next

        RefreshGrids()
        btnTest.Enabled = True
        btnPrintSummary.Enabled = True

        ' Blocks the UI thread for 200 milliseconds before the progress text is replaced.
        System.Threading.Thread.Sleep(200)


        lblProgress.Text = "The data has been reviewed and any issues are reported under the headings below. " & System.Environment.NewLine &
                           "If you correct any of the errors reported below (by double clicking an error line and making " & System.Environment.NewLine &
                           "an adjustment on the form which is presented to you) you will need to re-select the " & System.Environment.NewLine &
                           "'Check Submission' option above to revise the reported errors."

    End Sub

    ''' <summary>
    ''' Clears rows from every issue list and the not-in-report list, then empties their backing
    ''' dictionaries. The absence mapping list is left alone because it does not depend on the
    ''' chosen location.
    ''' </summary>
    Private Sub CleanUpListBox()
        For Each thislist As ListView In ErrorLists
            thislist.Items.Clear()
        Next
        lstNotInReport.Items.Clear()
        CleanUpErrorDicts()

    End Sub
    Private Sub CleanUpErrorDicts()
        For Each thislist As ListView In ErrorLists
            ' GetErrorDetails must return a dictionary for every list in ErrorLists; a Nothing
            ' here would make ClearDict throw.
            Dim thisdict As Dictionary(Of String, SWFCIssues) = GetErrorDetails(thislist)
            ClearDict(thisdict)
        Next
        NotInReport.Clear()
    End Sub
    Private Sub ClearDict(ByRef dict As Dictionary(Of String, SWFCIssues))
        dict.Clear()
    End Sub
    Private Sub frmCheckData_Load(sender As Object, e As EventArgs) Handles Me.Load

        SWFCErrRep.FirstRun = False


        ' add link to page header
        Dim cbdsLink As String = "https://www.gov.uk/government/publications/common-basic-data-set-cbds-database"
        ' The link spans the whole label text (start 0, length of the text), so a click anywhere
        ' on the label raises LinkClicked with this address as LinkData.
        lblCBDS.Links.Add(0, lblCBDS.Text.Length, cbdsLink)

        ' Loaded by name so lstAbsCheck_DoubleClick can create frmGeneric through reflection.
        drarovikDLL = Reflection.Assembly.Load("JSLibrary")

        ' Both buttons stay disabled until a submit succeeds, and Location_Changed disables them
        ' again, so the summary and print can only reflect a completed check.
        btnTest.Enabled = False
        btnPrintSummary.Enabled = False

        ' The list order here sets the order in which the issue grids are cleared and refreshed.
        ErrorLists.Add(lstAbsenceIssues)
        ErrorLists.Add(lstContractIssues)
        ErrorLists.Add(lstCurriculumIssues)
        ErrorLists.Add(lstGeneralIssues)
        ErrorLists.Add(lstPaymentIssues)
        ErrorLists.Add(lstQualificationIssues)
        ErrorLists.Add(lstRoleIssues)
        ErrorLists.Add(lstStaffIssues)
        ErrorLists.Add(lstVacancyIssues)

        ' Every list wired here shares one handler, which works out the issue category from the
        ' selected row's key text.
        AddHandler lstStaffIssues.DoubleClick, AddressOf AllLists_DoubleClick
        AddHandler lstContractIssues.DoubleClick, AddressOf AllLists_DoubleClick
        AddHandler lstCurriculumIssues.DoubleClick, AddressOf AllLists_DoubleClick
        AddHandler lstPaymentIssues.DoubleClick, AddressOf AllLists_DoubleClick
        AddHandler lstAbsenceIssues.DoubleClick, AddressOf AllLists_DoubleClick
        AddHandler lstQualificationIssues.DoubleClick, AddressOf AllLists_DoubleClick
        AddHandler lstRoleIssues.DoubleClick, AddressOf AllLists_DoubleClick
        AddHandler lstGeneralIssues.DoubleClick, AddressOf AllLists_DoubleClick

        ' Changing the location makes the shown results out of date, so Location_Changed disables
        ' the summary and print buttons.
        AddHandler xrefLoc.ValueChanged, AddressOf Location_Changed

        'setup the backgroundworker
        Dim reportworker1 As New BackgroundWorker
        reportworker1.WorkerReportsProgress = True
        AddHandler reportworker1.DoWork, AddressOf GetReportDoc
        AddHandler reportworker1.RunWorkerCompleted, AddressOf cleanup

        Dim reportworker2 As New BackgroundWorker
        reportworker2.WorkerReportsProgress = True
        AddHandler reportworker2.DoWork, AddressOf BGInterrogateReport
        AddHandler reportworker2.RunWorkerCompleted, AddressOf cleanup

        'get the absence data

        Dim sql As String = "select code_id, description, swcabs_id from pnlabsent"

        ' Loaded here at load, and again after the PNLABSENT maintenance closes, which first
        ' clears AbsenceDict so the codes are not added twice.
        LoadRecordSetUpdateList(sql, "Absence")
        ' At load only the absence mapping has data; the issue lists and not-in-report list are
        ' still empty.
        RefreshGrids()

        ' Save registered here is the event that Ribbon_ToolClick treats as a close.
        JSLibrary.RibbonForms.Push(Me, "A", Save)

    End Sub
    ''' <summary>
    ''' Disposes whichever BackgroundWorker finished, taken from sender, so one handler serves both
    ''' workers.
    ''' </summary>
    Sub cleanup(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim bg As System.ComponentModel.BackgroundWorker =
            DirectCast(sender, System.ComponentModel.BackgroundWorker)

        bg.Dispose()

    End Sub
    ''' <summary>
    ''' Adds the seven issue columns and sets widths as fractions of the list width. They total 1.0,
    ''' so a list 800 wide gets 80 for each of the first five columns, 120 for Report Item and 280
    ''' for Error Message.
    ''' </summary>
    Private Sub SetListTables(ByVal list As ListView)
        Try
            'set up the issue tables
            If list.Columns.Count < 6 Then
                list.Columns.Add("Error Code")
                list.Columns.Add("Employee Ref")
                list.Columns.Add("Forename")
                list.Columns.Add("Surname")
                list.Columns.Add("Rule")
                list.Columns.Add("Report Item")
                list.Columns.Add("Error Message")
                list.HeaderStyle = ColumnHeaderStyle.Nonclickable

            End If
            With list
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .HideSelection = False
                .Columns(0).Width = .Width * 0.1
                .Columns(1).Width = .Width * 0.1
                .Columns(2).Width = .Width * 0.1
                .Columns(3).Width = .Width * 0.1
                .Columns(4).Width = .Width * 0.1
                .Columns(5).Width = .Width * 0.15
                .Columns(6).Width = .Width * 0.35
            End With

        Catch ex As Exception
            MsgBox("There was an error setting up the display tables.  Error: " & vbNewLine & ex.Message)

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Shows one row per absence code with its description and SWC category, keyed and tagged by
    ''' the code. The three columns each take 0.3 of the width, so a list 600 wide gives 180 per
    ''' column.
    ''' </summary>
    Private Sub LoadAbsenceCheck(ByVal dict As Dictionary(Of String, GeneralChecker))
        Try
            If lstAbsCheck.Columns.Count < 3 Then
                lstAbsCheck.Columns.Add("Absent Category")
                lstAbsCheck.Columns.Add("Absent Description")
                lstAbsCheck.Columns.Add("SWFC Category")
                lstAbsCheck.HeaderStyle = ColumnHeaderStyle.Nonclickable
            End If

            With lstAbsCheck
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .HideSelection = False
                .Columns(0).Width = .Width * 0.3
                .Columns(1).Width = .Width * 0.3
                .Columns(2).Width = .Width * 0.3
            End With

            For Each kvp As KeyValuePair(Of String, GeneralChecker) In dict
                Dim listobj As ListViewItem = lstAbsCheck.Items.Add(kvp.Key)

                listobj.SubItems.Add(kvp.Value.Description.ToString())
                listobj.SubItems.Add(kvp.Value.SWCCodeID.ToString())
                listobj.Tag = kvp.Key

                ' Rows with a blank SWC category are shaded IndianRed. The item is reached by the
                ' last index because it was just appended, so it is the same row as listobj.
                If kvp.Value.SWCCodeID.ToString = "" Then
                    Dim messageColor As System.Drawing.Color = Color.IndianRed

                    lstAbsCheck.Items(lstAbsCheck.Items.Count - 1).BackColor = messageColor


                End If

            Next

        Catch ex As Exception
            MsgBox("There was an error setting up the absence data.  Error: " & vbNewLine & ex.Message)

        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Shows one row per employee id with the name. Each row's Tag is a fixed form path that
    ''' lstNotInReport_DoubleClick passes to LaunchForm as the form to open.
    ''' </summary>
    Private Sub LoadNotInReport(ByVal dict As Dictionary(Of String, String))
        Try
            If lstNotInReport.Columns.Count < 2 Then
                lstNotInReport.Columns.Add("Employee ID")
                lstNotInReport.Columns.Add("Employee Name")
                lstNotInReport.HeaderStyle = ColumnHeaderStyle.Nonclickable
            End If

            With lstNotInReport
                .View = View.Details
                .GridLines = True
                .FullRowSelect = True
                .HideSelection = False
                .Columns(0).Width = .Width * 0.3
                .Columns(1).Width = .Width * 0.7
            End With

            For Each kvp As KeyValuePair(Of String, String) In dict
                Dim listobj As ListViewItem = lstNotInReport.Items.Add(kvp.Key)

                listobj.SubItems.Add(kvp.Value.ToString())
                listobj.Tag = ".frmMPNL014.A"

            Next

        Catch ex As Exception
            MsgBox("There was an error setting up the absence data.  Error: " & vbNewLine & ex.Message)

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Reads each pnlabsent row into a new GeneralChecker and adds it to AbsenceDict keyed by
    ''' CODE_ID. Dictionary.Add throws on a key already present; the Catch below then stops the
    ''' remaining rows and skips the list fill, so AbsenceDict must be empty before a reload.
    ''' </summary>
    Private Sub LoadRecordSetUpdateList(ByVal sql As String, listtype As String)

        Try

            Dim rs As Recordset = New Recordset
            Dim GenFields As New GeneralChecker
            ' If the query fails nothing is added, but the list fill below still runs on whatever
            ' AbsenceDict already holds.
            If gfncEnquiryRecordset(sql, rs) Then
                While Not rs.EOF = True
                    Dim GenFieldData As New GeneralChecker
                    With GenFieldData
                        .CodeID = gfncGetValue(rs.Fields("CODE_ID"))
                        .Description = gfncGetValue(rs.Fields("DESCRIPTION"))
                        .SWCCodeID = gfncGetValue(rs.Fields("SWCABS_ID"))

                        ' GenFields takes the freshly created object on each row, so every
                        ' dictionary entry is a distinct GeneralChecker.
                        GenFields = GenFieldData

                    End With

                    SWFCErrRep.AbsenceDict.Add(gfncGetValue(rs.Fields("CODE_ID")), GenFields)

                    rs.MoveNext()
                End While


            End If

            ' Only "Absence" fills the list here; the reload after the maintenance dialog passes
            ' an empty type and relies on RefreshGrids to redraw it.
            If listtype = "Absence" Then
                LoadAbsenceCheck(SWFCErrRep.AbsenceDict)
            End If


        Catch ex As Exception
            MsgBox("There was an error setting up the absence data.  Error: " & vbNewLine & ex.Message)

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Opens the generic maintenance screen for PNLABSENT through reflection and late binding.
    ''' ShowDialog blocks until the user closes it, after which the mapping is reloaded so edited
    ''' SWC categories show straight away.
    ''' </summary>
    Private Sub lstAbsCheck_DoubleClick(sender As Object, e As EventArgs) Handles lstAbsCheck.DoubleClick
        Try
            Dim thisform As Object

            thisform = drarovikDLL.CreateInstance("JSLibrary.frmGeneric")
            gsubSetFormIcon(thisform)
            thisform.GetArguments(desktopEnvironment.ModuleList, "PNLABSENT", "", "frmMPNL037")
            thisform.Visible = False
            thisform.ShowDialog()
            ' AbsenceDict is cleared first because LoadRecordSetUpdateList adds with
            ' Dictionary.Add, and the refresh that follows redraws lstAbsCheck from the reloaded
            ' dictionary.
            SWFCErrRep.AbsenceDict.Clear() : LoadRecordSetUpdateList("select code_id, description, swcabs_id from pnlabsent", "") : RefreshGrids()

        Catch ex As Exception
            MsgBox("There was an error retrieving the absence.  Error: " & vbNewLine & ex.Message)

        Finally

        End Try

    End Sub
    ''' <summary>
    ''' The absence and not-in-report lists are cleared before reloading. The issue lists are not
    ''' cleared here because UpdateErrorGrid appends, so their rows are only reset by
    ''' CleanUpListBox.
    ''' </summary>
    Private Sub RefreshGrids()
        Try
            lstAbsCheck.Items.Clear()
            LoadAbsenceCheck(SWFCErrRep.AbsenceDict)


            lstNotInReport.Items.Clear()
            LoadNotInReport(NotInReport)

            RefreshErrorGrids()

        Catch ex As Exception
            MsgBox("There was an error refreshing the grid data.  Error: " & vbNewLine & ex.Message)

        Finally

        End Try
    End Sub

    Private Sub RefreshErrorGrids()
        Try

            For Each thislist As ListView In ErrorLists
                UpdateErrorGrid(thislist, GetErrorDetails(thislist))
            Next

            ' The counts come from the dictionaries themselves, not from the rows drawn in the
            ' lists.
            lblStaffErrors.Text = SWFCErrRep.StaffDetails.Count.ToString
            lblConErrors.Text = SWFCErrRep.ContractDetails.Count.ToString
            lblGenErrors.Text = SWFCErrRep.GenericDetails.Count.ToString
            lblPayErrors.Text = SWFCErrRep.PaymentsDetails.Count.ToString
            lblQuaErrors.Text = SWFCErrRep.QualificationDetails.Count.ToString
            lblAbsErrors.Text = SWFCErrRep.AbsenceDetails.Count.ToString
            lblRoleErrors.Text = SWFCErrRep.RoleDetails.Count.ToString
            lblCurErrors.Text = SWFCErrRep.CurriculumDetails.Count.ToString
            lblVacErrors.Text = SWFCErrRep.VacancyDetails.Count.ToString

        Catch ex As Exception
            MsgBox("There was an error refreshing the grid data.  Error: " & vbNewLine & ex.Message)

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Appends one row per issue: the key goes in the first column, then employee, names, rule,
    ''' report item and the rule's message text. The Tag holds the issue's update form.
    ''' </summary>
    Private Sub UpdateErrorGrid(ByVal list As ListView, ByVal ErrorCollection As Dictionary(Of String, SWFCIssues))
        Try


            For Each kvp As KeyValuePair(Of String, SWFCIssues) In ErrorCollection
                Dim listobj As ListViewItem = list.Items.Add(kvp.Key)

                listobj.SubItems.Add(kvp.Value.EmpID.ToString())
                listobj.SubItems.Add(kvp.Value.Forename.ToString)
                listobj.SubItems.Add(kvp.Value.Surname.ToString)
                listobj.SubItems.Add(kvp.Value.Rule.ToString)
                listobj.SubItems.Add(kvp.Value.SWFCitem.ToString)

                Try
                    ' If looking up the rule text throws, for example because the rule has no
                    ' entry, the row gets a fixed fallback message instead, and the other rows are
                    ' unaffected.
                    listobj.SubItems.Add(SWFCRules.Rules(kvp.Value.Rule.ToString))
                    listobj.ToolTipText = SWFCRules.Rules(kvp.Value.Rule.ToString)

                    If Not listobj.ImageList Is Nothing Then
                        listobj.ImageList.ImageSize = New Size(16, 32)
                    End If

                Catch ex As Exception
                    listobj.SubItems.Add("No SWFC submission rule for this item")
                End Try

                ' The update form stored here is informational; AllLists_DoubleClick looks the
                ' form up again from the dictionary by the row key.
                listobj.Tag = kvp.Value.UpdateForm.ToString

            Next

        Catch ex As Exception
            MsgBox("There was an error refreshing the grid data.  Error: " & vbNewLine & ex.Message)

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Matches on the control's Name, so renaming a list in the designer without updating this
    ''' Select returns Nothing for it.
    ''' </summary>
    Private Function GetErrorDetails(ByVal list As ListView) As Dictionary(Of String, SWFCIssues)
        Select Case list.Name
            Case "lstAbsenceIssues" : Return SWFCErrRep.AbsenceDetails
            Case "lstContractIssues" : Return SWFCErrRep.ContractDetails
            Case "lstCurriculumIssues" : Return SWFCErrRep.CurriculumDetails
            Case "lstGeneralIssues" : Return SWFCErrRep.GenericDetails
            Case "lstPaymentIssues" : Return SWFCErrRep.PaymentsDetails
            Case "lstQualificationIssues" : Return SWFCErrRep.QualificationDetails
            Case "lstRoleIssues" : Return SWFCErrRep.RoleDetails
            Case "lstStaffIssues" : Return SWFCErrRep.StaffDetails
            Case "lstVacancyIssues" : Return SWFCErrRep.VacancyDetails
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Fetches report data with an empty location and employee.
    ''' </summary>
    Private Sub GetReportDoc()
        SWFCErrRep.GetReportData("", "", True, True)

    End Sub
    Private Sub BGInterrogateReport()
        SWFCErrRep.InterrogateReport()
    End Sub
    Private Sub LaunchForm(ByVal form As String, ByVal tagtype As String, ByVal thisempid As String, ByVal options As Dictionary(Of String, String))
        '--------------------------------------------------------------------------------
        'Name:      LaunchForm (Sub)
        'Arguments: form (String)       - name of the form to be launched
        '           tagtype (String)    - determines the type of ExpBarTagItem created
        '                                 to resolve employee context in frmMain
        'Wards      None
        'Returns:   None
        'Purpose:   This sub initialises and sets properties to facilitate launching
        '           of an external form.
        '           The frmMain form is used as part of the ExpBarTagItem instance to
        '           resolve employee/assignment context on the launched form.
        '--------------------------------------------------------------------------------
        Try
            ' Implicit conversion of the parent to frmMain; if the parent is another form type,
            ' the cast throws and the Catch below reports it.
            Dim parentform As frmMain = MyBase.ParentForm

            parentform.empId = thisempid
            ' The employee is selected on the parent before any form opens, so the launched form
            ' resolves against that employee.
            parentform.SelectEmployee(thisempid, True)

            Dim tag As New frmMain.ExpBarTagItem
            tag.FormLocking = GetFormLocking(tagtype)

            ' Any form name containing PAYEMPINP skips the normal paths and opens frmMPAY017 with
            ' "A" and the issue's primaryKey. A missing primaryKey option throws
            ' KeyNotFoundException, which is caught below.
            If form.Contains("PAYEMPINP") Then
                Dim pskey As String = options("primaryKey").ToString
                Dim params() As String = {"A", pskey}
                Dim environment As New DrarovikEnvironment
                environment.Forms.LaunchVB6Form("frmMPAY017", params)

                Exit Sub
            End If
            ' An empty options dictionary (staff rows and not-in-report rows) opens the named form
            ' with the locking tag. Otherwise the options drive a grid maintenance form, unless
            ' maintForm is "NA".
            If options.Count < 1 Then

                parentform.ExternalFormLaunch(form, tag, "SWFC Check")

            Else
                If options("maintForm") <> "NA" Then
                    parentform.LoadGridMaintForm(options)
                Else
                    'pop up a message to tell the user that old$ template payment working files cannot be updated.
                    MsgBox("Historical working file payments cannot be updated", vbInformation, "Workforce Census")
                End If
            End If

        Catch ex As Exception
            MsgBox("Launch form - " & vbNewLine & ex.ToString)
        End Try
    End Sub
    Private Function GetFormLocking(ByVal tagtype As String) As JSDesktopV2.Desktop.Forms.FormLocking
        ' "HR" gives employee-level locking; every other value, including "EntSeq" and Nothing,
        ' gives assignment-level locking.
        If tagtype = "HR" Then
            Return JSDesktopV2.Desktop.Forms.FormLocking.Employee
        Else
            Return JSDesktopV2.Desktop.Forms.FormLocking.Assignment
        End If

    End Function

    Private Sub AllLists_DoubleClick(sender As Object, e As EventArgs)

        ''we now need the key of the list, so that we can indentify the item we have selected
        ''so we can then update it.

        Try
            Dim options As New Dictionary(Of String, String)
            Dim list As ListView = DirectCast(sender, ListView)
            Dim tagType As String = Nothing
            ' The first selected row's text is the issue key used for every lookup. With nothing
            ' selected, SelectedItems(0) throws and the Catch shows the message.
            Dim thisempid As String = GetThisEmpID(list.SelectedItems(0).Text)
            Dim formName As String = GetFormName(list.SelectedItems(0).Text)
            ' In VB a string equals Nothing when it is Nothing or empty, so both an unknown
            ' category and an empty update form end the click here.
            If formName = Nothing Then
                Exit Sub
            End If

            ' Staff issues launch with employee locking and no options; every other category
            ' builds maintenance options from its own dictionary.
            If list.SelectedItems(0).Text.Contains("STAFF") Then
                tagType = "HR"
            Else
                options = GetOptions(list.SelectedItems(0).Text)
                tagType = "EntSeq"
            End If

            LaunchForm(formName, tagType, thisempid, options)

        Catch ex As Exception
            MsgBox("Alllists click - " & vbNewLine & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Only the buttons are reset and the summary hidden; the issue lists keep the previous
    ''' location's rows until the next submit.
    ''' </summary>
    Private Sub Location_Changed(sender As Object, e As EventArgs)
        btnTest.Enabled = False
        btnPrintSummary.Enabled = False
        If Summary.Visible Then btnTestToggle(False)


    End Sub

    ''' <summary>
    ''' Builds the maintenance options for one issue key, branching by substring in a fixed order. A
    ''' key containing "PAY" or "HOUR" is treated as a payment even if it also contains "CON"; a key
    ''' containing only "CON" reads ContractDetails and gets entity PNLEMPHST. Keys matching no
    ''' branch return Nothing.
    ''' </summary>
    Private Function GetOptions(ByVal selectedkey As String) As Dictionary(Of String, String)
        Try
            Dim dict As New Dictionary(Of String, String)
            If selectedkey.Contains("PAY") Or selectedkey.Contains("HOUR") Then
                dict.Add("primaryKey", SWFCErrRep.PaymentsDetails(selectedkey).SeqID)

                dict.Add("maintForm", GetActualForm(SWFCErrRep.PaymentsDetails(selectedkey).UpdateForm))

                dict.Add("maintFormLocking", JSDesktopV2.Desktop.Forms.FormLocking.Assignment)
                dict.Add("entity", "PNLEMPMST")
                dict.Add("module", String.Empty)
                Return dict
            ElseIf selectedkey.Contains("CON") Then
                dict.Add("primaryKey", SWFCErrRep.ContractDetails(selectedkey).SeqID)
                dict.Add("maintForm", GetActualForm(SWFCErrRep.ContractDetails(selectedkey).UpdateForm))
                dict.Add("maintFormLocking", JSDesktopV2.Desktop.Forms.FormLocking.Assignment)
                dict.Add("entity", "PNLEMPHST")
                ' A contract's resolved form name containing "$" sets module to JSLibrary;
                ' otherwise module stays empty.
                If GetActualForm(SWFCErrRep.ContractDetails(selectedkey).UpdateForm).Contains("$") Then
                    dict.Add("module", "JSLibrary")
                Else
                    dict.Add("module", String.Empty)
                End If

                Return dict
            ElseIf selectedkey.Contains("ROLE") Then
                dict.Add("primaryKey", SWFCErrRep.RoleDetails(selectedkey).SeqID)
                dict.Add("maintForm", GetActualForm(SWFCErrRep.RoleDetails(selectedkey).UpdateForm))
                dict.Add("maintFormLocking", JSDesktopV2.Desktop.Forms.FormLocking.Assignment)
                dict.Add("entity", "PNLEMPHST")
                dict.Add("module", String.Empty)
                Return dict
            ElseIf selectedkey.Contains("GEN") Then
                dict.Add("primaryKey", SWFCErrRep.GenericDetails(selectedkey).SeqID)
                dict.Add("maintForm", GetActualForm(SWFCErrRep.GenericDetails(selectedkey).UpdateForm))
                dict.Add("maintFormLocking", JSDesktopV2.Desktop.Forms.FormLocking.Assignment)
                dict.Add("entity", "PNLEMPMST")
                dict.Add("module", String.Empty)
                Return dict
            ElseIf selectedkey.Contains("ABS") Then
                dict.Add("primaryKey", SWFCErrRep.AbsenceDetails(selectedkey).SeqID)
                dict.Add("maintForm", GetActualForm(SWFCErrRep.AbsenceDetails(selectedkey).UpdateForm))
                dict.Add("maintFormLocking", JSDesktopV2.Desktop.Forms.FormLocking.Assignment)
                dict.Add("entity", "PNLEMPABS")
                dict.Add("module", String.Empty)
                Return dict
            ElseIf selectedkey.Contains("QUA") Then
                dict.Add("primaryKey", SWFCErrRep.QualificationDetails(selectedkey).SeqID)
                dict.Add("maintForm", GetActualForm(SWFCErrRep.QualificationDetails(selectedkey).UpdateForm))
                dict.Add("maintFormLocking", JSDesktopV2.Desktop.Forms.FormLocking.Assignment)
                ' The qualification entity is a join expression, not a single table name.
                dict.Add("entity", "PNLEMPQUA left join PNLQUAANL on PNLEMPQUA.ANALYSIS_ID = PNLQUAANL.CODE_ID")
                dict.Add("module", String.Empty)
                Return dict
            ElseIf selectedkey.Contains("CUR") Then
                dict.Add("primaryKey", SWFCErrRep.CurriculumDetails(selectedkey).SeqID)
                dict.Add("maintForm", GetActualForm(SWFCErrRep.CurriculumDetails(selectedkey).UpdateForm))
                dict.Add("maintFormLocking", JSDesktopV2.Desktop.Forms.FormLocking.Assignment)
                dict.Add("entity", "PNLEMPCURR")
                ' Curriculum options always set module to JSLibrary.
                dict.Add("module", "JSLibrary")
                Return dict
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox("Get Options - " & vbNewLine & ex.ToString)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Returns the part after the first dot, so "lib.frmAbc.A" splits into "lib", "frmAbc" and "A"
    ''' and gives "frmAbc"; a name without a dot is returned unchanged.
    ''' </summary>
    Private Function GetActualForm(ByVal thisform As String) As String
        If thisform.Contains(".") Then
            Return thisform.Split("."c)(1)
        Else
            Return thisform
        End If
    End Function


    ''' <summary>
    ''' Uses the same branch order as GetThisEmpID, but with STAFF tested first. A key missing from
    ''' its dictionary throws KeyNotFoundException, which shows a message and returns Nothing, so
    ''' the caller exits.
    ''' </summary>
    Private Function GetFormName(ByVal selectedkey As String) As String
        Try
            If selectedkey.Contains("STAFF") Then
                Return SWFCErrRep.StaffDetails(selectedkey).UpdateForm
            ElseIf selectedkey.Contains("PAY") Or selectedkey.Contains("HOUR") Then
                Return SWFCErrRep.PaymentsDetails(selectedkey).UpdateForm
            ElseIf selectedkey.Contains("CON") Then
                Return SWFCErrRep.ContractDetails(selectedkey).UpdateForm
            ElseIf selectedkey.Contains("ROLE") Then
                Return SWFCErrRep.RoleDetails(selectedkey).UpdateForm
            ElseIf selectedkey.Contains("GEN") Then
                Return SWFCErrRep.GenericDetails(selectedkey).UpdateForm
            ElseIf selectedkey.Contains("ABS") Then
                Return SWFCErrRep.AbsenceDetails(selectedkey).UpdateForm
            ElseIf selectedkey.Contains("QUA") Then
                Return SWFCErrRep.QualificationDetails(selectedkey).UpdateForm
            ElseIf selectedkey.Contains("CUR") Then
                Return SWFCErrRep.CurriculumDetails(selectedkey).UpdateForm
            Else
                Return Nothing
            End If
        Catch ex As Exception
            MsgBox("getformname - " & vbNewLine & ex.ToString)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Resolves the employee for an issue key with the same substring order as GetFormName; a
    ''' failed lookup shows a message and returns Nothing.
    ''' </summary>
    Private Function GetThisEmpID(ByVal selectedkey As String) As String
        Try
            If selectedkey.Contains("STAFF") Then
                Return SWFCErrRep.StaffDetails(selectedkey).EmpID
            ElseIf selectedkey.Contains("PAY") Or selectedkey.Contains("HOUR") Then
                Return SWFCErrRep.PaymentsDetails(selectedkey).EmpID
            ElseIf selectedkey.Contains("CON") Then
                Return SWFCErrRep.ContractDetails(selectedkey).EmpID
            ElseIf selectedkey.Contains("ROLE") Then
                Return SWFCErrRep.RoleDetails(selectedkey).EmpID
            ElseIf selectedkey.Contains("GEN") Then
                Return SWFCErrRep.GenericDetails(selectedkey).EmpID
            ElseIf selectedkey.Contains("ABS") Then
                Return SWFCErrRep.AbsenceDetails(selectedkey).EmpID
            ElseIf selectedkey.Contains("QUA") Then
                Return SWFCErrRep.QualificationDetails(selectedkey).EmpID
            ElseIf selectedkey.Contains("CUR") Then
                Return SWFCErrRep.CurriculumDetails(selectedkey).EmpID
            Else
                Return Nothing
            End If

        Catch ex As Exception
            MsgBox("getempip - " & vbNewLine & ex.ToString)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Returns True only when the node is not Nothing.
    ''' </summary>
    Private Function CheckNodeExists(ByVal node As Xml.XmlNode) As Boolean
        If node Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    ''' <summary>
    ''' Configures Summary as a borderless, non-top-level child docked on the right and reloads
    ''' SummaryData on each show; a second click hides it.
    ''' </summary>
    Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click
        If Summary.Visible = False Then

            With Summary
                .TopLevel = False
                ' Parent is this form's own container, so the summary docks beside this form in
                ' that container rather than inside it.
                .Parent = Parent
                .FormBorderStyle = FormBorderStyle.None
                .ControlBox = False
                .Dock = DockStyle.Right
            End With
            Summary.SetData(SWFCErrRep.SummaryData)


            btnTestToggle(True)
        Else
            btnTestToggle(False)
        End If
    End Sub
    ''' <summary>
    ''' Keeps the button caption in step with the summary's visibility; btnTest_Click decides
    ''' whether to show or hide by testing Summary.Visible.
    ''' </summary>
    Private Sub btnTestToggle(ByVal blShow As Boolean)
        If blShow = True Then
            btnTest.Text = "Hide Summary"
            Summary.Show()
            Summary.BringToFront()
            Summary.Invalidate()
        Else
            btnTest.Text = "View Summary"
            Summary.Hide()

        End If
    End Sub
    Private Sub ControlContainer_ItemClick(sender As Object, e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles ControlContainer.ItemClick

    End Sub

    Private Sub btnPrintSummary_Click(sender As Object, e As EventArgs) Handles btnPrintSummary.Click
        ' Hides the progress text, then prints through SWFCErrRep, which uses the data from the
        ' last submit.
        lblProgress.Visible = False
        SWFCErrRep.PrintCrystalReport()
    End Sub


    Private Sub lstNotInReport_DoubleClick(sender As Object, e As EventArgs) Handles lstNotInReport.DoubleClick
        Dim list As ListView = DirectCast(sender, ListView)

        ' The row's Tag is the form path set in LoadNotInReport and its text is the employee id.
        ' Empty options send LaunchForm down the direct form launch with employee locking.
        LaunchForm(list.SelectedItems(0).Tag, "HR", list.SelectedItems(0).Text, New Dictionary(Of String, String))

    End Sub
End Class
