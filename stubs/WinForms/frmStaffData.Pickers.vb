' Stand-in for Windows' DateTimePicker behaviour off Windows: compiled into the FE part under Mono only.
''' <summary>
''' On Windows a date picker with a check box ticks itself when its value is set, and raises
''' ValueChanged when the user ticks or unticks it; the screen's ValueChanged handlers choose the
''' dates' format from that. Mono's picker does neither, so the employment dates are given both.
''' </summary>
Partial Class frmStaffData
    Private Sub EmploymentDate_ValueSet(sender As Object, e As EventArgs) Handles dtEmploymentStartDate.ValueChanged, dtEmploymentEndDate.ValueChanged
        Dim picker = CType(sender, DateTimePicker)
        If picker.Checked Then Exit Sub
        picker.Checked = True
        EmploymentDate_Ticked(sender, e)
    End Sub

    Private Sub EmploymentDate_Ticked(sender As Object, e As EventArgs) Handles dtEmploymentStartDate.MouseDown, dtEmploymentEndDate.MouseDown
        If sender Is dtEmploymentStartDate Then dtEmploymentStartDate_ValueChanged(sender, e) Else dtEmploymentEndDate_ValueChanged(sender, e)
    End Sub
End Class
