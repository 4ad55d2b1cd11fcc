''' <summary>
''' Fails an employee whose main_role is Nothing or empty, giving code FE011 with emp_id; a pass
''' gives an ErrorObject with every field empty, which Run never adds to the list.
''' </summary>
Public Class FE011
    Inherits FEWEmployeeCheck

    ''' <summary>
    ''' The main role is required.
    ''' </summary>
    Public Overrides Function Check(data As FEWEmployee) As ErrorObject
        Dim main_role = data.main_role
        If main_role Is Nothing OrElse main_role = "" Then Return New ErrorObject(FEWRules.GetDescription("FE011"), "FE011", data.emp_id, "")
        Return New ErrorObject("", "", "", "")
    End Function
End Class
