' Stand-in for Windows' DataGridView behaviour off Windows: compiled into the FE part under Mono only.
''' <summary>
''' Under Mono the DataGridView drops the last row added to a bound table while it shows its
''' new-row line, and leaves blank rows behind after a filter. The error grid is read-only, so it
''' is shown without that line.
''' </summary>
Partial Class frmStaffChecks
    Private Sub frmStaffChecks_GridLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        dgvErrors.AllowUserToAddRows = False
    End Sub
End Class
