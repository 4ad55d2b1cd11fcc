' The desktop's UI pieces as the census forms use them: the summary's totals and breakdown grids
' (frmSummary.SetData), and the check-data screen's absence-code list loaded from the database.
Imports ZalraBex

Public Class ScreenTests

    <Fact>
    Public Sub Summary_shows_the_totals_and_the_breakdown_grids()
        Dim data As New SWFCSummary With {.TotalMaleStaff = 10, .TotalFemaleStaff = 25, .TotalOtherStaff = 1, .NoNINumber = 3}
        data.Ethnicity.Add("WBRI", "30")
        data.Ethnicity.Add("ABAN", "6")
        data.Absences.Add("SIC", "4")
        Using summary As New frmSummary
            summary.SetData(data)

            Assert.Equal({"36", "10", "25", "3"}, {"lblTotalStaff", "lblMales", "lblFemales", "lblStaffNI"}.Select(Function(n) Find(Of Label)(summary, n).Text))
            For Each grid In {"grdEthnicity", "grdQualifications", "grdDisability", "grdTeaStaffSCD", "grdSupStaffSCD", "grdPayReviewDates", "grdAbsences"}
                Assert.Equal({"Code", "Count"}, Find(Of DataGridView)(summary, grid).Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
            Next
            Assert.Equal({"WBRI|30", "ABAN|6"}, Cells(Find(Of DataGridView)(summary, "grdEthnicity")))
            Assert.Equal({"SIC|4"}, Cells(Find(Of DataGridView)(summary, "grdAbsences")))
            Assert.Empty(Cells(Find(Of DataGridView)(summary, "grdDisability")))
        End Using
    End Sub

    <Fact>
    Public Sub CheckData_lists_the_absence_codes_and_shades_those_with_no_census_category()
        TestDatabase.Fresh()
        Dim insert = "INSERT INTO PNLABSENT (VARIATION_ID, CODE_ID, DESCRIPTION, SWCABS_ID) VALUES ('1', ?, ?, ?)"
        TestDatabase.Exec(insert, "SICK", "Sickness", "SIC")
        TestDatabase.Exec(insert, "OTHER", "Other leave", DBNull.Value)
        TestDatabase.Exec(insert, "TRAIN", "Training", "")
        Using screen As New frmCheckData
            screen.Show()

            Dim list = Find(Of ListView)(screen, "lstAbsCheck")
            Dim rows = list.Items.Cast(Of ListViewItem).ToList()
            Assert.Equal({"OTHER|Other leave|", "SICK|Sickness|SIC", "TRAIN|Training|"},
                         rows.Select(Function(r) String.Join("|", r.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).OrderBy(Function(s) s))
            Assert.Equal({"OTHER", "TRAIN"}, rows.Where(Function(r) r.BackColor = System.Drawing.Color.IndianRed).Select(Function(r) r.Text).OrderBy(Function(s) s))
        End Using
    End Sub

    Private Shared Function Find(Of T As Control)(form As Control, name As String) As T
        Return CType(form.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function Cells(grid As DataGridView) As IEnumerable(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value) & "|" & CStr(r.Cells(1).Value)).ToList()
    End Function
End Class
