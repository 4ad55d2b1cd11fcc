''' <summary>
''' Base of the FE checks. Each check only says pass or fail through Check; Run keeps the failures.
''' </summary>
Public MustInherit Class FEWEmployeeCheck
    Implements IFEWCheck(Of FEWEmployee)

    ''' <summary>
    ''' Adds the result of Check only when it has a code, so the empty pass result never reaches
    ''' the list. A list that is Nothing is created first.
    ''' </summary>
    Public Sub Run(item As FEWEmployee, ByRef errors As List(Of ErrorObject)) Implements IFEWCheck(Of FEWEmployee).Run
        Dim result As ErrorObject = Check(item)
        If result.Code Is Nothing OrElse result.Code = "" Then Return
        If errors Is Nothing Then errors = New List(Of ErrorObject)
        errors.Add(result)
    End Sub

    Public MustOverride Function Check(item As FEWEmployee) As ErrorObject Implements IFEWCheck(Of FEWEmployee).Check

End Class
