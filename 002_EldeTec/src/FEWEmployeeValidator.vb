''' <summary>
''' Runs every FE check on one employee. FE006 also gives FE005, so there is no FE005 class.
''' </summary>
Public Class FEWEmployeeValidator
    Implements IFEWDataValidator(Of FEWEmployee)

    Private ReadOnly _checks As New List(Of FEWEmployeeCheck) From {
        New FE001, New FE002, New FE003, New FE004, New FE006, New FE007, New FE008, New FE009, New FE010, New FE011
    }
    Private _errors As New List(Of ErrorObject)

    ''' <summary>
    ''' Starts from a new list each time, so one validator can be used for many employees.
    ''' </summary>
    Public Function Validate(item As FEWEmployee) As Boolean Implements IFEWDataValidator(Of FEWEmployee).Validate
        _errors = New List(Of ErrorObject)
        For Each check In _checks
            check.Run(item, _errors)
        Next
        Return _errors.Count = 0
    End Function

    Public Function GetErrors() As List(Of ErrorObject) Implements IFEWDataValidator(Of FEWEmployee).GetErrors
        Return _errors
    End Function

End Class
