''' <summary>
''' Reports FE010 only when the weeks per year contracted to work parse as an integer above 52, such
''' as "53". Empty values, non-integer text such as "52.5", and values up to 52 pass.
''' </summary>
Public Class FE010
    Inherits FEWEmployeeCheck

    Public Overrides Function Check(data As FEWEmployee) As ErrorObject
        Dim weeks_year_con_work = data.weeks_year_con_work
        If Not weeks_year_con_work Is Nothing AndAlso weeks_year_con_work <> "" Then
            Dim result As Integer = 0
            If Integer.TryParse(weeks_year_con_work, result) Then
                If CInt(weeks_year_con_work) > 52 Then Return New ErrorObject(FEWRules.GetDescription("FE010"), "FE010", data.emp_id, "")
            End If
        End If
        Return New ErrorObject("", "", "", "")
    End Function
End Class
