' Stand-in for the HR desktop's start: "JSDesktopV2.exe <Namespace.FormClass> [EMP_ID]" opens the
' main window, selects the employee when given and opens the named form of a part inside it.
Namespace JSDesktopV2
    Friend Module Program
        <STAThread>
        Sub Main(args As String())
            ' The desktop runs in its own folder, where the parts' files (such as temp.xsl) lie.
            Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
            Application.EnableVisualStyles()
            ' An error nothing in a form catches is shown, and the desktop goes on.
            AddHandler Application.ThreadException, Sub(sender, e) MessageBox.Show(e.Exception.Message, "HR desktop")
            Dim main As New LanveRix.frmMain
            If args.Length > 1 Then main.SelectEmployee(args(1), True)
            If args.Length > 0 Then
                Dim dot = args(0).LastIndexOf("."c)
                AddHandler main.Shown, Sub() main.OpenForm(args(0).Substring(0, dot), args(0).Substring(dot + 1))
            End If
            Application.Run(main)
        End Sub
    End Module
End Namespace
