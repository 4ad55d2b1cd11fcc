' Runs workforce data checks for a chosen collection year, and optionally a location, and shows
' one grid row per validation error. btnCheck_Click loads employees from StaffData, passes each
' through the shared FEWEmployeeValidator and adds its errors to _dt. The grid is bound to _dt, so
' the filter, sort, export and double-click handlers all work on the rows that check produced. The
' form load must build _dt's columns before the grid is bound, because the header setup, the
' double-click column index and the export all depend on them. Other buttons reset completion
' flags or resync code definitions through StaffData and DataSync.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports GarraRia

Public Class frmStaffChecks

    Private Const FORM_TITLE As String = "FEW Checks"

    ''' <summary>
    ''' -1 means no column has been sorted yet, so the first header click always sorts ascending.
    ''' </summary>
    Private _lastSortedColumnIndex As Integer = -1
    Private _lastSortDirection As SortOrder = SortOrder.None

    Private _staffData As StaffData
    Private _validator As FEWEmployeeValidator

    ''' <summary>
    ''' Supplies the location list used to fill cmbLocation.
    ''' </summary>
    Private _xRefEntities As XRefEntities

    ''' <summary>
    ''' Holds the error rows for the whole form; the grid shows its DefaultView, so RowFilter here
    ''' also decides what the grid and the export see.
    ''' </summary>
    Private _dt As New DataTable
    ''' <summary>
    ''' Kept after loading so a selected location description can be mapped back to its id in
    ''' btnCheck_Click.
    ''' </summary>
    Private _locations As New List(Of XRefEntity)

    ''' <summary>
    ''' Order matters: the table must have its columns before the grid is bound, and the column
    ''' sizing needs the grid to be bound first. An exception in any step shows a message and skips
    ''' the steps after it.
    ''' </summary>
    Private Sub frmStaffChecks_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.CenterToParent()
            Me.Text = FORM_TITLE

            'Icon
            Dim strIconPath As String
            Dim l_icon As Icon
            strIconPath = gfncGetResource(GlobalEnvironment.mobjEnvironment.HREnvironment.Config("form-icon"), "")
            l_icon = New Icon(strIconPath)
            Me.Icon = l_icon

            _staffData = StaffData.Instance
            _validator = New FEWEmployeeValidator

            _xRefEntities = New XRefEntities()

            Me.InitialiseDataTable()
            Me.InitialiseDataGridView()

            Me.InitialiseYearsComboBox()
            Me.InitialiseLocationComboBox()

            Me.AutoResize()
            Me.EnableScrollBars()
        Catch ex As Exception
            MsgBox("An error occurred: " & ex.Message)
        End Try

        Me.Update()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Export()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub btnCheck_Click(sender As Object, e As EventArgs) Handles btnCheck.Click
        Dim year As String = ""
        Dim location As String = ""

        Dim employees As List(Of FEWEmployee)
        Dim employee As FEWEmployee

        Dim hrRecord As HRRecordEmployee
        Dim errors As List(Of ErrorObject)

        Dim errorCount As Integer = 0
        Dim totalEmployeeCount As Integer = 0
        Dim completeCount As Integer = 0
        Dim percentage As Double = 0

        ' Clears the previous results first, so a run with no employees, or with no year selected,
        ' leaves the grid empty and the error count at zero.
        _dt.Rows.Clear()
        lblErrorCount.Text = "0"
        lblPercentage.Text = "0"

        If cmbYears.SelectedIndex > -1 Then
            year = cmbYears.SelectedItem.ToString
        End If

        If cmbLocation.SelectedIndex > -1 Then
            ' The combo shows descriptions, so the id is found by matching the selected text
            ' against _locations.
            location = UiHelper.GetIdByDescription(_locations, UiHelper.GetSelectedItemString(cmbLocation))
        End If

        ' The year is required and the location is optional; with no location, the year-only
        ' overload of GetEmployees is used.
        If year <> "" Then

            If location <> "" Then
                employees = _staffData.GetEmployees(year, location)
            Else
                employees = _staffData.GetEmployees(year)
            End If

            If employees IsNot Nothing AndAlso employees.Count <> 0 Then
                totalEmployeeCount = employees.Count

                For Each employee In employees
                    ' A single validator instance is reused for every employee, and its errors for
                    ' that employee are read back straight after with GetErrors.
                    _validator.Validate(employee)

                    ' Completion is counted for every employee, whether it has errors or not, so
                    ' the percentage measures completion, not validity.
                    If DbHelper.GetCheckedState(employee.completion_status) Then
                        completeCount += 1
                    End If

                    errors = _validator.GetErrors()

                    If errors IsNot Nothing AndAlso errors.Count > 0 Then
                        ' Counts individual errors, not employees: one employee with 3 errors adds
                        ' 3.
                        errorCount += errors.Count
                        ' The HR record is fetched only for employees with errors, once per
                        ' employee, and supplies the names on each of that employee's rows.
                        hrRecord = _staffData.GetHRRecord(employee.emp_id)

                        For Each err As ErrorObject In errors
                            If e IsNot Nothing Then
                                ' The values follow the column order set in InitialiseDataTable:
                                ' code, employee reference, forename, surname, report item,
                                ' message.
                                _dt.Rows.Add(err.Code, err.Key, hrRecord.forename, hrRecord.surname, FEWRules.GetReportItem(err.Code), err.Description)
                            End If
                        Next

                        errors.Clear()
                    End If
                Next
            End If

            If totalEmployeeCount > 0 Then
                ' Example: 4 employees with 1 complete gives 1 / 4 * 100 = 25.
                percentage = Me.CalculatePercentage(totalEmployeeCount, completeCount)
                lblPercentage.Text = percentage
                lblTotalEmployeeCount.Text = totalEmployeeCount
            End If

            lblErrorCount.Text = errorCount.ToString
        Else
            MsgBox("Please select the year of collection")
        End If
    End Sub

    Private Sub dgvErrors_ColumnHeaderMouseClick_1(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvErrors.ColumnHeaderMouseClick
        ' Clicking the same column again flips the direction. Clicking a different column always
        ' starts ascending.
        Dim column = e.ColumnIndex

        Dim direction As ComponentModel.ListSortDirection
        Dim col As DataGridViewColumn

        If column = _lastSortedColumnIndex Then
            If _lastSortDirection = SortOrder.Ascending Then
                direction = ComponentModel.ListSortDirection.Descending
                _lastSortDirection = SortOrder.Descending
            Else
                direction = ComponentModel.ListSortDirection.Ascending
                _lastSortDirection = SortOrder.Ascending
            End If
        Else
            direction = ComponentModel.ListSortDirection.Ascending
            _lastSortDirection = SortOrder.Ascending
        End If

        dgvErrors.Sort(dgvErrors.Columns(column), direction)

        ' Every glyph is cleared first, so only the column just sorted shows an arrow.
        For Each col In dgvErrors.Columns
            col.HeaderCell.SortGlyphDirection = SortOrder.None
        Next

        dgvErrors.Columns(column).HeaderCell.SortGlyphDirection = _lastSortDirection

        _lastSortedColumnIndex = column
    End Sub

    ''' <summary>
    ''' Rebuilds the filter from scratch. Each box that is not blank after removing spaces adds a
    ''' substring LIKE clause, and the clauses are joined with AND. Example: "12" in the employee
    ''' box and "Sm" in the surname box give EmployeeReference LIKE '%12%' AND Surname LIKE '%Sm%'.
    ''' The text, spaces included, is used as typed.
    ''' </summary>
    Private Sub btnFilter_Click(sender As Object, e As EventArgs) Handles btnFilter.Click
        _dt.DefaultView.RowFilter = ""

        If Replace(txtFilterEmpId.Text, " ", "") <> "" Then
            If _dt.DefaultView.RowFilter = "" Then
                _dt.DefaultView.RowFilter = String.Format("EmployeeReference LIKE '%{0}%'", EscapeFilterValue(txtFilterEmpId.Text))
            Else
                _dt.DefaultView.RowFilter += " AND " & String.Format("EmployeeReference LIKE '%{0}%'", EscapeFilterValue(txtFilterEmpId.Text))
            End If
        End If

        If Replace(txtFilterErrorCode.Text, " ", "") <> "" Then
            If _dt.DefaultView.RowFilter = "" Then
                _dt.DefaultView.RowFilter = String.Format("ErrorCode LIKE '%{0}%'", EscapeFilterValue(txtFilterErrorCode.Text))
            Else
                _dt.DefaultView.RowFilter += " AND " & String.Format("ErrorCode LIKE '%{0}%'", EscapeFilterValue(txtFilterErrorCode.Text))
            End If
        End If

        If Replace(txtFilterErrorMessage.Text, " ", "") <> "" Then
            If _dt.DefaultView.RowFilter = "" Then
                _dt.DefaultView.RowFilter = String.Format("ErrorMessage LIKE '%{0}%'", EscapeFilterValue(txtFilterErrorMessage.Text))
            Else
                _dt.DefaultView.RowFilter += " AND " & String.Format("ErrorMessage LIKE '%{0}%'", EscapeFilterValue(txtFilterErrorMessage.Text))
            End If
        End If

        If Replace(txtFilterForename.Text, " ", "") <> "" Then
            If _dt.DefaultView.RowFilter = "" Then
                _dt.DefaultView.RowFilter = String.Format("Forename LIKE '%{0}%'", EscapeFilterValue(txtFilterForename.Text))
            Else
                _dt.DefaultView.RowFilter += " AND " & String.Format("Forename LIKE '%{0}%'", EscapeFilterValue(txtFilterForename.Text))
            End If
        End If

        If Replace(txtFilterSurname.Text, " ", "") <> "" Then
            If _dt.DefaultView.RowFilter = "" Then
                _dt.DefaultView.RowFilter = String.Format("Surname LIKE '%{0}%'", EscapeFilterValue(txtFilterSurname.Text))
            Else
                _dt.DefaultView.RowFilter += " AND " & String.Format("Surname LIKE '%{0}%'", EscapeFilterValue(txtFilterSurname.Text))
            End If
        End If

        If Replace(txtFilterReportItem.Text, " ", "") <> "" Then
            If _dt.DefaultView.RowFilter = "" Then
                _dt.DefaultView.RowFilter = String.Format("ReportItem LIKE '%{0}%'", EscapeFilterValue(txtFilterReportItem.Text))
            Else
                _dt.DefaultView.RowFilter += " AND " & String.Format("ReportItem LIKE '%{0}%'", EscapeFilterValue(txtFilterReportItem.Text))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Makes user text literal inside a quoted LIKE pattern. A single quote is doubled so it cannot
    ''' end the string, and the wildcard and bracket characters are wrapped in brackets. Example:
    ''' O'Neil becomes O''Neil, and 50% becomes 50[%].
    ''' </summary>
    Private Function EscapeFilterValue(value As String) As String
        Dim sb As New StringBuilder

        For Each c As Char In value
            Select Case c
                Case "'"c
                    sb.Append("''")
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[" & c & "]")
                Case Else
                    sb.Append(c)
            End Select
        Next

        Return sb.ToString()
    End Function

    Private Sub btnClearFilters_Click(sender As Object, e As EventArgs) Handles btnClearFilters.Click
        ' Clears the RowFilter directly so all rows show again at once, without needing a click on
        ' Filter.
        _dt.DefaultView.RowFilter = ""
        txtFilterEmpId.Text = ""
        txtFilterErrorCode.Text = ""
        txtFilterErrorMessage.Text = ""
        txtFilterForename.Text = ""
        txtFilterSurname.Text = ""
        txtFilterReportItem.Text = ""
    End Sub

    Private Sub dgvErrors_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvErrors.CellDoubleClick
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                ' Index 1 is EmployeeReference in the column order set by InitialiseDataTable;
                ' changing that order changes which value is read here.
                Dim empIdColumnIndex As Integer = 1

                Dim empId As Object = dgvErrors.Rows(e.RowIndex).Cells(empIdColumnIndex).Value

                Dim mainForm As LanveRix.frmMain

                ' Rows with no employee reference do nothing on double-click.
                If Not IsNothing(empId) And Not IsDBNull(empId) Then
                    'ok to proceed

                    mainForm = DirectCast(Me.ParentForm, LanveRix.frmMain)

                    'tab
                    Dim namespace_ = "EldeTec"
                    Dim className_ = "frmStaffData"

                    'sub tab
                    Dim subtabName_ = ""
                    Dim recordId_ = ""

                    Dim dataContext_ = ""

                    ' The employee is selected on the main form before the staff data form is
                    ' launched, so that form opens on this employee.
                    mainForm.empId = empId
                    mainForm.SelectEmployee(empId, True)
                    Dim jEnv As New LanveRix.JaneEnvironment()
                    jEnv.Forms.LaunchDotNetForm(namespace_, className_, Nothing, Nothing, subtabName_, recordId_, dataContext_)

                End If
            End If
        Catch ex As Exception
            MessageBox.Show("An error occurred: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnResetCompletionStatus_Click(sender As Object, e As EventArgs) Handles btnResetCompletionStatus.Click
        Dim response = MessageBox.Show("Are you sure you want to reset the FEW 'Verified & Complete' status for all employees?", "Reset 'Verified & Complete' Status", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        ' Only Yes acts; No and Cancel both leave the data unchanged.
        If response = DialogResult.Yes Then
            ' Passing False clears the flag for every employee. The grid rows are left as they
            ' are, and only the percentage label is reset.
            Me._staffData.UpdateEmployeeCompletionStatuses(False)
            lblPercentage.Text = "0"
            MsgBox("FEW 'Verified & Complete' status has been successfully reset for all employees")
        End If
    End Sub

    Private Sub btnUpdateDefinitions_Click(sender As Object, e As EventArgs) Handles btnUpdateDefinitions.Click
        Dim dataSync As New DataSync

        Dim response = MessageBox.Show("By clicking 'Yes', you are confirming that you would like to overwrite all code definitions for the FE Workforce module. Code definitions include Roles, Sub Roles, Gender, Ethnicity, Teacher Data like Highest Qualification Taught etc. Would you like to continue?", "Update Definitions", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)

        If response = DialogResult.Yes Then
            ' The DataSync is created before the prompt, but Sync only runs after Yes.
            dataSync.Sync()
            MsgBox("FE Workforce code definitions updated successfully")
        End If
    End Sub

    ''' <summary>
    ''' Column names here are the names used by the grid header setup, the RowFilter expressions and
    ''' the position-based reads in the double-click handler.
    ''' </summary>
    Private Sub InitialiseDataTable()
        _dt.Columns.Add("ErrorCode")
        _dt.Columns.Add("EmployeeReference")
        _dt.Columns.Add("Forename")
        _dt.Columns.Add("Surname")
        _dt.Columns.Add("ReportItem")
        _dt.Columns.Add("ErrorMessage")
    End Sub

    Private Sub InitialiseDataGridView()
        ' Binding to the DataTable makes the grid create its columns from _dt, so the name lookups
        ' below only work after InitialiseDataTable.
        Me.dgvErrors.DataSource = _dt

        Me.dgvErrors.Columns("ErrorCode").HeaderText = "Error Code"
        Me.dgvErrors.Columns("EmployeeReference").HeaderText = "Employee Reference"
        Me.dgvErrors.Columns("Forename").HeaderText = "Forename"
        Me.dgvErrors.Columns("Surname").HeaderText = "Surname"
        Me.dgvErrors.Columns("ReportItem").HeaderText = "Report Item"
        Me.dgvErrors.Columns("ErrorMessage").HeaderText = "Error Message"

        For Each col As DataGridViewColumn In Me.dgvErrors.Columns()
            col.ReadOnly = True
        Next
    End Sub

    Private Sub InitialiseYearsComboBox()
        Dim year As Integer
        Dim startYear As Integer
        Dim endYear As Integer

        ' Fills fourteen years: three years before the current year up to ten years after it,
        ' inclusive.
        Dim yearStart As DateTime = DateTime.Now()
        yearStart = yearStart.AddYears(-3)

        startYear = yearStart.Year

        Dim yearEnd As DateTime = DateTime.Now()
        yearEnd = yearEnd.AddYears(10)

        endYear = yearEnd.Year

        For year = startYear To endYear
            Me.cmbYears.Items.Add(year.ToString())
        Next
    End Sub

    Private Sub InitialiseLocationComboBox()
        Me._locations = _xRefEntities.GetLocations()
        ' Fills the combo from the same list kept in _locations, so the descriptions it shows can
        ' be matched back to ids.
        UiHelper.InitialiseComboBox(Me.cmbLocation, Me._locations)
    End Sub

    Private Sub AutoResize()

        If Me.dgvErrors.Columns.Count > 0 Then
            For i As Integer = 0 To Me.dgvErrors.Columns.Count - 1
                Me.dgvErrors.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Next
        End If
    End Sub

    Private Sub EnableScrollBars()
        Me.dgvErrors.ScrollBars = ScrollBars.Both
    End Sub

    ''' <summary>
    ''' Writes the rows the grid currently shows, so the active filter and sort order carry into the
    ''' file. The header row holds the plain header texts joined by commas. Each cell is wrapped in
    ''' double quotes, with inner quotes doubled: He said "x" becomes "He said ""x""". StreamWriter
    ''' replaces any existing file at the chosen path.
    ''' </summary>
    Private Sub Export()
        Dim sb As New StringBuilder

        Dim sfdDataExport As New SaveFileDialog

        'headings
        If Me.dgvErrors.Columns.Count > 0 Then
            For Each dgvc As DataGridViewColumn In dgvErrors.Columns
                sb.Append(dgvc.HeaderText + ",")
            Next
            ' Drops the trailing comma left by the loop; the column-count check keeps this from
            ' running on an empty builder.
            sb.Remove(sb.Length - 1, 1)
        End If

        sfdDataExport.Filter = "CSV files (*.csv)|*.csv"
        sfdDataExport.FilterIndex = 1

        sfdDataExport.RestoreDirectory = True

        If sfdDataExport.ShowDialog() = DialogResult.OK Then
            Try
                Dim path As String = sfdDataExport.FileName

                Using sw As StreamWriter = New StreamWriter(path)
                    sw.WriteLine(sb.ToString())

                    For Each row As DataGridViewRow In dgvErrors.Rows
                        If Not row.IsNewRow Then
                            Dim rowdata As New StringBuilder
                            For Each cell As DataGridViewCell In row.Cells
                                rowdata.Append("""")
                                rowdata.Append(cell.Value.ToString().Replace("""", """"""))
                                rowdata.Append(""",")
                            Next

                            ' Removes the comma after the last quoted cell.
                            rowdata.Remove(rowdata.Length - 1, 1)
                            sw.WriteLine(rowdata.ToString())
                        End If
                    Next
                End Using
                ' Shown after the Using block, so the file has been closed before success is
                ' reported.
                MessageBox.Show("CSV file saved successfully.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("An error occurred: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Rounds to two places and pads to two decimals. Example: "7" gives "7.00", "12.5" gives
    ''' "12.50" and "3.14159" gives "3.14". Text that does not parse is returned unchanged, with
    ''' valid set to False.
    ''' </summary>
    Private Function FormatDoubleTo2DP(value As String, Optional ByRef valid As Boolean = True) As String
        Dim result As Double = 0

        If Double.TryParse(value, result) Then
            value = Math.Round(result, 2).ToString

            If Not (value.Contains(".")) Then
                value &= ".00"
            ElseIf value.Substring(value.IndexOf(".") + 1).Length < 2 Then
                value &= "0"
            End If
        Else
            valid = False
        End If

        Return value
    End Function

    ''' <summary>
    ''' The result goes through a string and back to Double. Example: 1 of 3 gives 33.333..., which
    ''' rounds to 33.33. For 1 of 2, the padded "50.00" is read back as 50. Any conversion failure
    ''' gives 0.
    ''' </summary>
    Private Function CalculatePercentage(total As Double, actual As Double) As Double
        Dim percentage As Double

        Try
            Dim temp As String = actual / total * 100

            percentage = FormatDoubleTo2DP(temp)
        Catch ex As Exception
            percentage = 0
        End Try

        Return percentage
    End Function
End Class
