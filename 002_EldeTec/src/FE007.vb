''' <summary>
''' Flags FE007 when updated_on is non-empty but IsDate rejects it; an empty or missing date passes
''' with a blank ErrorObject.
''' </summary>
Public Class FE007
    Inherits FEWEmployeeCheck

    Public Overrides Function Check(data As FEWEmployee) As ErrorObject
        Dim upd_on = data.updated_on
        If Not upd_on Is Nothing AndAlso upd_on <> "" Then
            If Not IsDate(upd_on) Then Return New ErrorObject(FEWRules.GetDescription("FE007"), "FE007", data.emp_id, "")
        End If
        Return New ErrorObject("", "", "", "")
    End Function
End Class
