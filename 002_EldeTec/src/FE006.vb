''' <summary>
''' Validates FTE. An empty value passes, and a number from 0.01 to 1.5 inclusive passes. Other
''' numbers, such as "1.6" or "0", give FE005, and unparseable text gives FE006.
''' </summary>
Public Class FE006
    Inherits FEWEmployeeCheck

    Public Overrides Function Check(data As FEWEmployee) As ErrorObject
        Dim result As Double = 0
        If data.fte = "" OrElse data.fte Is Nothing Then Return New ErrorObject("", "", "", "")
        If Double.TryParse(data.fte, result) Then
            If Not (result < 0.01) AndAlso Not (result > 1.5) Then Return New ErrorObject("", "", "", "")
            Return New ErrorObject(FEWRules.GetDescription("FE005"), "FE005", data.emp_id, "")
        Else
            Return New ErrorObject(FEWRules.GetDescription("FE006"), "FE006", data.emp_id, "")
        End If
    End Function
End Class
