''' <summary>
''' One result of a FEW check. A passing check returns the empty one, ("", "", "", ""), whose Code
''' is blank; a failing one carries the rule's text, its code and the employee id as Key.
''' </summary>
Public Class ErrorObject

    Public ReadOnly Property Description As String
    Public ReadOnly Property Code As String
    Public ReadOnly Property Key As String

    ''' <summary>
    ''' The fourth value is always passed as "" and nothing reads it, so it is not kept.
    ''' </summary>
    Public Sub New(ByVal description As String, ByVal code As String, ByVal key As String, ByVal unused As String)
        Me.Description = description
        Me.Code = code
        Me.Key = key
    End Sub

End Class
