' Stand-in for the HR desktop's main window (JSDesktopV2.frmMain, LanveRix.frmMain): it holds the
' selected employee, opens a part's forms by namespace and class inside itself (one tab each), and
' opens one plain record window for the record windows the parts ask for.
Imports JSLibrary
Imports SqlServer

Namespace JSDesktopV2
    Public Class frmMain
        Inherits Form

        ' The running main window, which the environment objects open forms in.
        Friend Shared Running As frmMain
        ' The parts (by namespace) whose forms the desktop has opened.
        Friend Shared ReadOnly Modules As New List(Of String)
        ' The desktop's own record forms the parts name without an entity, and the table each shows.
        Friend Shared ReadOnly FormTables As New Dictionary(Of String, String) From {
            {"frmMPNL014", "PNLEMPMST"}, {"frmMPAY017", "PAYEMPINP"}}

        Public Property empId As String

        Public Class ExpBarTagItem
            Public Property FormLocking As Desktop.Forms.FormLocking
        End Class

        ' The part forms, one tab each. They are hosted in the window rather than as MDI children:
        ' frmCheckData docks frmSummary into its own parent, which an MdiClient refuses.
        Private ReadOnly Tabs As New TabControl With {.Dock = DockStyle.Fill}

        Public Sub New()
            Size = New Size(1380, 960)
            Text = "HR desktop"
            Controls.Add(Tabs)
            Running = Me
        End Sub

        ''' <summary>Makes the employee the desktop's current one and shows it in the title.</summary>
        Public Sub SelectEmployee(empId As String, flag As Boolean)
            Me.empId = empId
            HRGlobalFunctions.EMP_ID = empId
            Dim rows = Database.Query(HRGlobalVariables.CONNECTION_STRING(""), "SELECT FORENAME, SURNAME FROM PNLEMPMST WHERE EMP_ID = ? AND VARIATION_ID = ?", empId, HRGlobalVariables.VARIATION_ID())
            Text = "HR desktop - employee " & empId
            If rows.Rows.Count > 0 Then Text &= " " & rows.Rows(0)("FORENAME").ToString() & " " & rows.Rows(0)("SURNAME").ToString()
        End Sub

        ''' <summary>Loads the part's assembly by its namespace name and opens the form in a new tab.</summary>
        Public Function OpenForm(ns As String, className As String) As Form
            Dim part = Reflection.Assembly.Load(ns)
            Dim child = CType(part.CreateInstance(ns & "." & className), Form)
            If child Is Nothing Then Throw New ArgumentException("No form " & className & " in " & ns)
            If Not Modules.Contains(ns) Then Modules.Add(ns)
            Dim page As New TabPage(className)
            child.TopLevel = False
            child.FormBorderStyle = FormBorderStyle.None
            child.Dock = DockStyle.Fill
            page.Controls.Add(child)
            Tabs.TabPages.Add(page)
            Tabs.SelectedTab = page
            ' The tab goes once the close is over: Mono's TabControl fails to paint when its selected
            ' page is removed while the form in it is closing.
            AddHandler child.FormClosed, Sub() BeginInvoke(New Action(Sub() Tabs.TabPages.Remove(page)))
            child.Show()
            page.Text = child.Text
            Return child
        End Function

        ''' <summary>Opens the record window a form string names ("lib.form$x.ENTITY...mode" or ".form.mode") for the selected employee.</summary>
        Public Sub ExternalFormLaunch(form As String, tag As ExpBarTagItem, caption As String)
            Dim parts = form.Split("."c)
            Dim entity = If(parts.Length >= 6, parts(2), FormTables(parts(1)))
            OpenRecordWindow(caption & " - " & form, entity, "")
        End Sub

        ''' <summary>Opens the record window on options entity and primaryKey for the selected employee.</summary>
        Public Sub LoadGridMaintForm(options As Dictionary(Of String, String))
            OpenRecordWindow(options("maintForm") & " " & options("module"), options("entity"), options("primaryKey"))
        End Sub

        ''' <summary>
        ''' One plain record window: the selected employee's rows of the entity (a table, or a table
        ''' and its joins), narrowed to the row whose SEQ_ID is the key when the key is given and the
        ''' entity has that column.
        ''' </summary>
        Friend Function OpenRecordWindow(caption As String, entity As String, key As String) As Form
            Dim table = entity.Split(" "c)(0)
            Dim rows = Database.Query(HRGlobalVariables.CONNECTION_STRING(""), "SELECT * FROM " & entity & " WHERE " & table & ".VARIATION_ID = ? AND " & table & ".EMP_ID = ?", HRGlobalVariables.VARIATION_ID(), empId)
            If key <> "" AndAlso rows.Columns.Contains("SEQ_ID") Then
                For Each row In rows.Select("CONVERT(SEQ_ID, 'System.String') <> '" & key.Replace("'", "''") & "'")
                    rows.Rows.Remove(row)
                Next
            End If
            Dim window As New Form With {.Text = caption & " - " & table & " - employee " & empId, .Owner = Me, .Size = New Size(900, 300), .StartPosition = FormStartPosition.Manual, .Location = Location + New Size(60, 160)}
            window.Controls.Add(New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .DataSource = rows, .Name = "grdRecord"})
            window.Show()
            Return window
        End Function
    End Class
End Namespace

Namespace JSDesktopV2.Desktop.Forms
    Public Enum FormLocking
        Employee
        Assignment
    End Enum
End Namespace

Namespace LanveRix
    ' The same main window under the desktop's other name.
    Public Class frmMain
        Inherits JSDesktopV2.frmMain
    End Class
End Namespace
