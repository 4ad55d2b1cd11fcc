Public Class FE004
    Inherits FEWEmployeeCheck

    ''' <summary>
    ''' The employment start date is required. As in FE003, the *_formatted date is used when set.
    ''' </summary>
    Public Overrides Function Check(data As FEWEmployee) As ErrorObject
        Dim start_date = If(data.emp_start_date_formatted, data.emp_start_date)
        If start_date Is Nothing OrElse start_date = "" Then Return New ErrorObject(FEWRules.GetDescription("FE004"), "FE004", data.emp_id, "")
        Return New ErrorObject("", "", "", "")
    End Function
End Class
