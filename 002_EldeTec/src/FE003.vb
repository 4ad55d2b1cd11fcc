Public Class FE003
    Inherits FEWEmployeeCheck

    ''' <summary>
    ''' An employment end date must not be before the start date. A blank end or start date passes.
    ''' Records read back from the database carry reliable dates only in the *_formatted fields, so
    ''' those are used when set; the form fills only the plain ones. Both hold yyyy-MM-dd, which
    ''' compares as text.
    ''' </summary>
    Public Overrides Function Check(data As FEWEmployee) As ErrorObject
        Dim end_date = If(data.emp_end_date_formatted, data.emp_end_date)
        Dim start_date = If(data.emp_start_date_formatted, data.emp_start_date)
        If Not end_date Is Nothing AndAlso end_date <> "" AndAlso Not start_date Is Nothing AndAlso start_date <> "" Then
            If String.CompareOrdinal(end_date, start_date) < 0 Then Return New ErrorObject(FEWRules.GetDescription("FE003"), "FE003", data.emp_id, "")
        End If
        Return New ErrorObject("", "", "", "")
    End Function
End Class
