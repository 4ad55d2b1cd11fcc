' Test helper: answers the modal windows (message boxes, the desktop's message windows, dialogs)
' the code opens while a test runs, since they would wait for a user. OnDialog may handle a window
' (returning True); every other one is noted (the message box's text, or its labels') and closed.
Imports System.Reflection

Friend Class ModalWindows
    Implements IDisposable
    Public ReadOnly Messages As New List(Of String)
    Public OnDialog As Func(Of Form, Boolean)
    Private WithEvents Ticker As New Timer With {.Interval = 100, .Enabled = True}

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).ToArray()
            If OnDialog IsNot Nothing AndAlso OnDialog(dialog) Then Continue For
            Dim text = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            Messages.Add(If(text Is Nothing, String.Join(" ", dialog.Controls.OfType(Of Label)().Select(Function(l) l.Text)), CStr(text.GetValue(dialog))))
            dialog.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
