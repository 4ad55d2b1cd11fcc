''' <summary>
''' Reports FE009 when the contract type is "1" or "2" and the weeks per year contracted to work are
''' missing or empty; otherwise it returns a blank ErrorObject.
''' </summary>
Public Class FE009
    Inherits FEWEmployeeCheck

    Public Overrides Function Check(data As FEWEmployee) As ErrorObject
        Dim cont_type = data.con_type
        Dim weeks_year_con_work = data.weeks_year_con_work
        If cont_type = "1" OrElse cont_type = "2" Then
            If weeks_year_con_work Is Nothing OrElse weeks_year_con_work = "" Then Return New ErrorObject(FEWRules.GetDescription("FE009"), "FE009", data.emp_id, "")
        End If
        Return New ErrorObject("", "", "", "")
    End Function
End Class
