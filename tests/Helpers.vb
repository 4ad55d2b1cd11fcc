' Test helpers: the temp database, the FEW employees seeded on it, the forms' controls and the
' census template, and the answerer of the modal windows the code opens while a test runs.
Imports System.Reflection
Imports System.Xml

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestDatabase
    Private _path As String

    ' The temp database file; HR_DATABASE is set to it once, before anything reads it.
    Public ReadOnly Property Path As String
        Get
            If _path Is Nothing Then
                _path = IO.Path.Combine(IO.Path.GetTempPath(), "hr-test-" & Diagnostics.Process.GetCurrentProcess().Id & ".db")
                Environment.SetEnvironmentVariable("HR_DATABASE", _path)
            End If
            Return _path
        End Get
    End Property

    ' Deletes the database file so the next open recreates it, empty, from the schema.
    Public Sub Fresh()
        Dim p = Path
        Mono.Data.Sqlite.SqliteConnection.ClearAllPools()
        If File.Exists(p) Then File.Delete(p)
    End Sub

    ' Runs one statement (T-SQL as the stand-in takes it; values bind to ? in order).
    Public Sub Exec(sql As String, ParamArray values() As Object)
        SqlServer.Database.Execute("Provider=SQLOLEDB;Data Source=" & Path, sql, values)
    End Sub
End Module

' A few employees and code lists on a fresh database, and the FEW Checks screen run on them.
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

    ' Picks the seeded year on FEW Checks and presses Check.
    Public Sub RunCheck(f As Form)
        Dim years = Ctl(Of ComboBox)(f, "cmbYears")
        years.SelectedIndex = years.FindStringExact(Year.ToString())
        Ctl(Of Button)(f, "btnCheck").PerformClick()
    End Sub

    ' The error grid's visible rows, cells joined with "|".
    Public Function GridRows(f As Form) As List(Of String)
        Return Ctl(Of DataGridView)(f, "dgvErrors").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)))).ToList()
    End Function

End Module

Friend Module Screens
    ' A control or component of a form by its designer name.
    Public Function Ctl(Of T)(owner As Object, name As String) As T
        Return CType(owner.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(owner), T)
    End Function

    Public Function Descendants(control As Control) As IEnumerable(Of Control)
        Return control.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Descendants(c)))
    End Function

    ' The census template as the forms load it.
    Public Function Template() As XmlDocument
        Dim doc As New XmlDocument
        Using s = GetType(ZalraBex.XMLCreator).Assembly.GetManifestResourceStream("ZalraBex.WFC.xml")
            doc.Load(s)
        End Using
        Return doc
    End Function

    ' Fills a save dialog with the file name and saves; other windows are left to the answerer.
    Public Function SaveAs(path As String) As Func(Of Form, Boolean)
        Return Function(dialog)
                   If dialog.GetType().Name <> "DialogForm" Then Return False
                   Dim all = Descendants(dialog).ToList()
                   all.OfType(Of ComboBox)().First(Function(c) c.Parent Is dialog AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick()
                   Return True
               End Function
    End Function
End Module

' Answers the modal windows (message boxes, the desktop's message windows, dialogs) the code opens
' while a test runs, since they would wait for a user. OnDialog may answer a window itself
' (returning True); every other one is noted (the message box's text, or the window's caption and
' its controls' texts) and answered with the button whose text is Answer, or closed when it has none.
Friend Class ModalWindows
    Implements IDisposable
    Public ReadOnly Messages As New List(Of String)
    Public Answer As String
    Public OnDialog As Func(Of Form, Boolean)
    Private ReadOnly Handled As New HashSet(Of Form)
    Private WithEvents Ticker As New Timer With {.Interval = 50, .Enabled = True}

    Public Sub New(Optional answer As String = Nothing)
        Me.Answer = answer
    End Sub

    ' Runs the action, answering its windows with the button; returns their texts.
    Public Shared Function Run(action As Action, Optional answer As String = Nothing) As List(Of String)
        Using windows As New ModalWindows(answer)
            action()
            Return windows.Messages
        End Using
    End Function

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible AndAlso Not Handled.Contains(f)).ToArray()
            Handled.Add(dialog)
            If OnDialog IsNot Nothing AndAlso OnDialog(dialog) Then Continue For
            Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            Messages.Add(If(text Is Nothing, dialog.Text & ": " & String.Join(" ", Descendants(dialog).Select(Function(c) c.Text)), CStr(text.GetValue(dialog))))
            Dim button = Descendants(dialog).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer)
            If button IsNot Nothing Then button.PerformClick() Else dialog.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
