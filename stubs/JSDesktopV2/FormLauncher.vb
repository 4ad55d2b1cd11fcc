' Stand-in for the HR desktop's COM form launcher ("jsenvironment.FormLauncher") and its report
' printer form frmPrintSelection, which writes the report it is given to a text file (the report
' renderer is not rebuilt). The folder is the setting HR_REPORTS, or the temp folder.
Imports System.IO
Imports System.Xml
Imports JSLibrary

Namespace JSDesktopV2
    <Runtime.InteropServices.ProgId("jsenvironment.FormLauncher")>
    Public Class FormLauncher
        Public Function fncGetForm(name As String, environment As Object) As Object
            If name = "frmPrintSelection" Then Return New frmPrintSelection
            Throw New ArgumentException("The desktop has no form " & name)
        End Function
    End Class

    Public Class frmPrintSelection
        Inherits Form

        ''' <summary>
        ''' Writes the headings (HEADING1-3 of params) and the rowset's columns, then one line per
        ''' row, to "Report &lt;REPORTNO&gt; &lt;time&gt;.txt", and shows the report and where it went.
        ''' </summary>
        Public Sub XMLReport(params As String, xml As String)
            Dim doc As New XmlDocument
            doc.LoadXml(xml)
            Dim names As New XmlNamespaceManager(doc.NameTable)
            names.AddNamespace("s", "uuid:BDC6E3F0-6DA3-11d1-A2A3-00AA00C14882")
            names.AddNamespace("z", "#RowsetSchema")
            Dim columns = doc.SelectNodes("//s:AttributeType", names).Cast(Of XmlElement).Select(Function(c) c.GetAttribute("name")).ToArray()

            Dim report As New Text.StringBuilder
            For Each heading In {"HEADING1", "HEADING2", "HEADING3"}
                If gfncGetArgument(params, heading) <> "" Then report.AppendLine(gfncGetArgument(params, heading))
            Next
            report.AppendLine(String.Join(vbTab, columns))
            For Each row As XmlElement In doc.SelectNodes("//z:row", names)
                report.AppendLine(String.Join(vbTab, columns.Select(Function(c) row.GetAttribute(c))))
            Next

            Dim folder = Environment.GetEnvironmentVariable("HR_REPORTS")
            If String.IsNullOrEmpty(folder) Then folder = Path.GetTempPath()
            Dim file = Path.Combine(folder, "Report " & gfncGetArgument(params, "REPORTNO") & " " & Now.ToString("yyyyMMdd HHmmss") & ".txt")
            IO.File.WriteAllText(file, report.ToString())
            Console.WriteLine("Report written to " & file)

            Text = "Report written to " & file
            Owner = frmMain.Running
            Size = New Size(900, 500)
            StartPosition = FormStartPosition.CenterScreen
            Dim box As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Font = New Font(FontFamily.GenericMonospace, 9), .Text = report.ToString()}
            Controls.Add(box)
            Controls.Add(New Label With {.Dock = DockStyle.Top, .Text = "Written to " & file})
            Show()
            box.Select(0, 0)
        End Sub
    End Class
End Namespace
