' Stand-in for the HR desktop: its start.
Namespace JSDesktopV2
    Friend Module Program
        Sub Main()
        End Sub
    End Module
End Namespace
