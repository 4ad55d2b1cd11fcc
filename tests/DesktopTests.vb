' The HR desktop stand-in as the parts call back into it: E9 (a FEW Checks error row opens that
' employee's FEW screen in the main window) and the saved-query dialog's error path. Z3, Z7 and Z8
' are in CensusTests and CheckDataTests.
Imports System.Reflection

Public Class DesktopTests
    Implements IDisposable

    ' The main window as "JSDesktopV2.exe EldeTec.frmStaffChecks" opens it.
    Private ReadOnly Desktop As New LanveRix.frmMain

    Public Sub New()
        Desktop.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Desktop.Dispose()
    End Sub

    <Fact>
    Public Sub E9_DoubleClickingAnErrorRowOpensThatEmployeesFEWScreenInTheMainWindow()
        Dim checks = CheckedStaff()
        Assert.Equal("E002", CStr(Ctl(Of DataGridView)(checks, "dgvErrors").Rows(0).Cells(1).Value))
        DoubleClick(checks, 0)

        Dim staff = Opened(Of EldeTec.frmStaffData)().Single()
        Assert.Same(Desktop, staff.ParentForm)
        Assert.Equal("E002", JSLibrary.HRGlobalFunctions.EMP_ID)
        Assert.Contains("E002 Bob Jones", Desktop.Text)
        Assert.Equal("Bob", Ctl(Of TextBox)(staff, "txtFirstName").Text)
    End Sub

    <Fact>
    Public Sub E9_DoubleClickingTheHeaderOpensNothing()
        Dim checks = CheckedStaff()
        DoubleClick(checks, -1)
        Assert.Empty(Opened(Of EldeTec.frmStaffData)())
    End Sub

    <Fact>
    Public Sub SelectQuery_AQueryThatCannotRunIsReportedAndShowsNoRows()
        TestDatabase.Fresh()
        TestDatabase.Exec("INSERT INTO ADMGRIDH (CODE_ID, DESCRIPTION, QUERY_TYPE, GROUP_CODE) VALUES ('QBAD', 'Broken', 'Q', 'HR')")
        TestDatabase.Exec("INSERT INTO ADMSQL (QUERY_ID, STATEMENT) VALUES ('QBAD', 'SELECT EMP_ID FROM NO_SUCH_TABLE')")
        Using answers As New ModalWindows
            Dim dialog = Desktop.OpenForm("ZalraBex", "frmSelectQuery")
            Application.DoEvents()
            Assert.Contains(answers.Messages, Function(m) m.Contains("Could not load query"))
            Assert.Equal(0, Ctl(Of DataGridView)(dialog, "grdQuery").Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
        End Using
    End Sub

    ' FEW Checks opened in the desktop and run for the seeded year: Bob (E002) fails two rules.
    Private Function CheckedStaff() As Form
        FEWData.Seed()
        Dim checks = Desktop.OpenForm("EldeTec", "frmStaffChecks")
        RunCheck(checks)
        Return checks
    End Function

    ' The part forms of that type open in the main window.
    Private Function Opened(Of T As Form)() As IEnumerable(Of T)
        Return Descendants(Desktop).OfType(Of T)()
    End Function

    Private Shared Sub DoubleClick(checks As Form, row As Integer)
        checks.GetType().GetMethod("dgvErrors_CellDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(checks, {checks, New DataGridViewCellEventArgs(0, row)})
        Application.DoEvents()
    End Sub
End Class
