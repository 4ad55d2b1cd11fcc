''' <summary>
''' Fails an employee whose campus_id is Nothing or empty, giving code FE002 with the employee's
''' emp_id; a pass gives an all-empty ErrorObject, which FEWEmployeeCheck.Run drops.
''' </summary>
Public Class FE002
    Inherits FEWEmployeeCheck

    ''' <summary>
    ''' The campus identifier is required.
    ''' </summary>
    Public Overrides Function Check(data As FEWEmployee) As ErrorObject
        Dim campus_id = data.campus_id
        If campus_id Is Nothing OrElse campus_id = "" Then Return New ErrorObject(FEWRules.GetDescription("FE002"), "FE002", data.emp_id, "")
        Return New ErrorObject("", "", "", "")
    End Function
End Class
