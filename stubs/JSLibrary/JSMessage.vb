' Stand-in for the HR desktop's message library (JSMessage): JSMsg shows a message window and
' returns it, so the caller reads the user's answer from its DialogResult.
Namespace JSMessage

    Public Class ErrorCode
        Public Enum ErrorCodes
            FATAL
            SIR_ErrorReadingFile
            RecordNotFound
            HRYesNoQuestion
            HRTypeError
            HRInvalidPath
        End Enum
    End Class

    Public Class CallHandler

        ''' <summary>
        ''' Shows the message (caption as its heading, title on the window; Yes/No buttons for
        ''' HRYesNoQuestion, OK otherwise) and returns the closed message window.
        ''' </summary>
        Public Shared Function JSMsg(ByVal code As ErrorCode.ErrorCodes, ByVal message As String, ByVal caption As String, ByVal title As String, ByVal a As Object, ByVal b As Object) As Form
            If message = "" AndAlso code = ErrorCode.ErrorCodes.HRInvalidPath Then message = "The path is not valid."
            Dim window As New MessageWindow(code, message, caption, title)
            window.ShowDialog()
            Return window
        End Function

        Private Class MessageWindow
            Inherits Form

            Public Sub New(ByVal code As ErrorCode.ErrorCodes, ByVal message As String, ByVal caption As String, ByVal title As String)
                Text = title
                FormBorderStyle = FormBorderStyle.FixedDialog
                StartPosition = FormStartPosition.CenterScreen
                MinimizeBox = False
                MaximizeBox = False
                Dim body As New Label With {.AutoSize = True, .MaximumSize = New Size(460, 0), .Location = New Point(12, 12),
                                            .Text = If(caption = "", "", caption & vbCrLf & vbCrLf) & message}
                Dim size = body.GetPreferredSize(New Size(460, 0))
                ClientSize = New Size(Math.Max(size.Width + 24, 200), size.Height + 64)
                Controls.Add(body)
                Dim answers = If(code = ErrorCode.ErrorCodes.HRYesNoQuestion, {DialogResult.No, DialogResult.Yes}, {DialogResult.OK})
                Dim right = ClientSize.Width - 12
                For Each answer In answers
                    Dim button As New Button With {.Text = answer.ToString(), .DialogResult = answer, .Size = New Size(80, 26)}
                    button.Location = New Point(right - button.Width, ClientSize.Height - 38)
                    right -= button.Width + 8
                    Controls.Add(button)
                    AcceptButton = button
                Next
            End Sub
        End Class
    End Class

End Namespace
