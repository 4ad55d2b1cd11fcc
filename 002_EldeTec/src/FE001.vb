Public Class FE001
    Inherits FEWEmployeeCheck

    ''' <summary>
    ''' The main contract needs its pay: an annual salary or an hourly rate. Only both blank fails,
    ''' and the one code marks both boxes.
    ''' </summary>
    Public Overrides Function Check(data As FEWEmployee) As ErrorObject
        Dim salary = data.salary
        Dim rate = data.rate
        If (salary Is Nothing OrElse salary = "") AndAlso (rate Is Nothing OrElse rate = "") Then Return New ErrorObject(FEWRules.GetDescription("FE001"), "FE001", data.emp_id, "")
        Return New ErrorObject("", "", "", "")
    End Function
End Class
