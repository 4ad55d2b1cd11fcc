''' <summary>
''' For contract types "1" and "2" only, reports FE008 when weekly contracted hours are missing or
''' empty; any other contract type passes.
''' </summary>
Public Class FE008
    Inherits FEWEmployeeCheck

    Public Overrides Function Check(data As FEWEmployee) As ErrorObject
        Dim cont_type = data.con_type
        Dim cont_wh = data.week_con_hours
        If cont_type = "1" OrElse cont_type = "2" Then
            If cont_wh Is Nothing OrElse cont_wh = "" Then Return New ErrorObject(FEWRules.GetDescription("FE008"), "FE008", data.emp_id, "")
        End If
        Return New ErrorObject("", "", "", "")
    End Function
End Class
