' Collects the header details for a FEW staff data return and writes the export file. On load, the
' form fills fixed header fields and a list of selectable years. On Export, it checks that a year
' is chosen, builds a HeaderDto from the text boxes, and builds the target path from the chosen
' folder and a helper-generated name. These are passed to FEWSubmission, which performs the write.
Imports JSLibrary.HRGlobalFunctions

Public Class frmStaffReturn
    Private Const FORM_TITLE As String = "FEW Submission"
    Private Const COLLECTION As String = "FEW"
    Private Const PROTECTIVE_MARKING As String = "OFFICIAL-SENSITIVE-Personal"
    Private Const SOFTWARE_SUPPLIER As String = "Northwind"
    Private Const SOFTWARE_PACKAGE As String = "Catalyst"

    ''' <summary>
    ''' Holds only the generated file name, without the folder, so the success message can show
    ''' where the file went. It is set in Export before the write is attempted.
    ''' </summary>
    Dim _filename As String


    Private Sub frmStaffReturn_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CenterToParent()

        Text = FORM_TITLE
        txtCollection.Text = COLLECTION
        txtProtectiveMarketing.Text = PROTECTIVE_MARKING
        txtSoftwareSupplier.Text = SOFTWARE_SUPPLIER
        txtSoftwarePackage.Text = SOFTWARE_PACKAGE
        txtReleaseNumber.Text = GetAssemblyVersion()
        ' The serial number is fixed here and feeds both the header and the generated file name.
        txtSerialNumber.Text = "01"

        btnExport.Enabled = True
        btnClose.Enabled = True

        InitialiseYearsComboBox()

        Update()
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click

        btnExport.Enabled = False

        If IsValid() Then
            Try
                Export()
                MsgBox("Staff data return file exported successfully to " & txtReportOutputLocation.Text & "\" & _filename, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "FEW Staff Data Return")
            Catch ex As Exception
                MsgBox("An exception occurred during export: " & ex.Message, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "FEW Staff Data Return")
            End Try
        End If

        btnExport.Enabled = True

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnReportOutputLocation_Click(sender As Object, e As EventArgs) Handles btnReportOutputLocation.Click
        If ReportFolderBrowserDialog.ShowDialog() = DialogResult.OK Then
            txtReportOutputLocation.Text = ReportFolderBrowserDialog.SelectedPath
        End If
    End Sub


    Private Function IsValid() As Boolean
        Dim valid As Boolean = True

        ' Export calls SelectedItem.ToString, which needs a selected year, so this check must run
        ' before Export.
        If cmbYears.SelectedIndex = -1 Then
            valid = False
            MsgBox("Please select a year of collection")
        End If

        Return valid
    End Function

    Private Sub Export()
        Dim collectionName As String = txtCollection.Text
        Dim year As String = cmbYears.SelectedItem.ToString()
        Dim ukPrn As String = txtUkPrn.Text
        Dim serialNumber As String = txtSerialNumber.Text
        Dim headerDetails As HeaderDto = GetHeaderDetails()
        ' The full path is the chosen folder, a backslash and the helper's name. The same name is
        ' stored alone in _filename below.
        Dim fileName As String = txtReportOutputLocation.Text & "\" & StaffReturnHelper.GetFileName(collectionName, year, ukPrn, serialNumber)

        Dim submission = New FEWSubmission(headerDetails, fileName)

        _filename = StaffReturnHelper.GetFileName(collectionName, year, ukPrn, serialNumber)
        txtFileName.Text = _filename
        txtFilePreparationDate.Text = DateTime.Today

        submission.Export()
    End Sub

    Private Function GetHeaderDetails() As HeaderDto

        Return New HeaderDto With {
            .Collection = txtCollection.Text,
            .FilePreparationDate = DateTime.Today,
            .Year = cmbYears.SelectedItem.ToString,
            .ProtectiveMarking = txtProtectiveMarketing.Text,
            .SerialNo = txtSerialNumber.Text,
            .Release = txtReleaseNumber.Text,
            .SoftwarePackage = txtSoftwarePackage.Text,
            .SoftwareSupplier = txtSoftwareSupplier.Text,
            .UKPRN = txtUkPrn.Text,
            .DateTime = Date.Now
        }
    End Function

    ''' <summary>
    ''' Fills the list from three years before the current year to ten years after it, inclusive,
    ''' giving 14 entries.
    ''' </summary>
    Private Sub InitialiseYearsComboBox()
        Dim date1 As Date = Date.Now
        date1 = date1.AddYears(-3)
        Dim startYear As Integer = date1.Year

        date1 = Date.Now
        date1 = date1.AddYears(10)
        Dim endYear As Integer = date1.Year

        For i As Integer = startYear To endYear
            cmbYears.Items.Add(i.ToString)
        Next

    End Sub


End Class
