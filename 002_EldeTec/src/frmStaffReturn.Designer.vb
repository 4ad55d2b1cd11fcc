<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStaffReturn
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblCollection = New System.Windows.Forms.Label()
        Me.lblYearOfCollection = New System.Windows.Forms.Label()
        Me.lblFilePreparationDate = New System.Windows.Forms.Label()
        Me.lblProtectiveMarketing = New System.Windows.Forms.Label()
        Me.lblUkPrn = New System.Windows.Forms.Label()
        Me.lblSoftwareSupplier = New System.Windows.Forms.Label()
        Me.lblSoftwarePackage = New System.Windows.Forms.Label()
        Me.lblReleaseNumber = New System.Windows.Forms.Label()
        Me.lblSerialNumber = New System.Windows.Forms.Label()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.lblReportOutputLocation = New System.Windows.Forms.Label()
        Me.txtReportOutputLocation = New System.Windows.Forms.TextBox()
        Me.txtSoftwarePackage = New System.Windows.Forms.TextBox()
        Me.txtFilePreparationDate = New System.Windows.Forms.TextBox()
        Me.txtProtectiveMarketing = New System.Windows.Forms.TextBox()
        Me.txtUkPrn = New System.Windows.Forms.TextBox()
        Me.txtSoftwareSupplier = New System.Windows.Forms.TextBox()
        Me.txtReleaseNumber = New System.Windows.Forms.TextBox()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.txtSerialNumber = New System.Windows.Forms.TextBox()
        Me.txtCollection = New System.Windows.Forms.TextBox()
        Me.btnReportOutputLocation = New System.Windows.Forms.Button()
        Me.ReportFolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmbYears = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(348, 327)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(64, 23)
        Me.btnExport.TabIndex = 13
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(418, 327)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(61, 23)
        Me.btnClose.TabIndex = 14
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblCollection
        '
        Me.lblCollection.AutoSize = True
        Me.lblCollection.Location = New System.Drawing.Point(13, 19)
        Me.lblCollection.Name = "lblCollection"
        Me.lblCollection.Size = New System.Drawing.Size(53, 13)
        Me.lblCollection.TabIndex = 2
        Me.lblCollection.Text = "Collection"
        '
        'lblYearOfCollection
        '
        Me.lblYearOfCollection.AutoSize = True
        Me.lblYearOfCollection.Location = New System.Drawing.Point(14, 45)
        Me.lblYearOfCollection.Name = "lblYearOfCollection"
        Me.lblYearOfCollection.Size = New System.Drawing.Size(90, 13)
        Me.lblYearOfCollection.TabIndex = 3
        Me.lblYearOfCollection.Text = "Year of Collection"
        '
        'lblFilePreparationDate
        '
        Me.lblFilePreparationDate.AutoSize = True
        Me.lblFilePreparationDate.Location = New System.Drawing.Point(13, 71)
        Me.lblFilePreparationDate.Name = "lblFilePreparationDate"
        Me.lblFilePreparationDate.Size = New System.Drawing.Size(106, 13)
        Me.lblFilePreparationDate.TabIndex = 4
        Me.lblFilePreparationDate.Text = "File Preparation Date"
        '
        'lblProtectiveMarketing
        '
        Me.lblProtectiveMarketing.AutoSize = True
        Me.lblProtectiveMarketing.Location = New System.Drawing.Point(14, 97)
        Me.lblProtectiveMarketing.Name = "lblProtectiveMarketing"
        Me.lblProtectiveMarketing.Size = New System.Drawing.Size(105, 13)
        Me.lblProtectiveMarketing.TabIndex = 5
        Me.lblProtectiveMarketing.Text = "Protective Marketing"
        '
        'lblUkPrn
        '
        Me.lblUkPrn.AutoSize = True
        Me.lblUkPrn.Location = New System.Drawing.Point(13, 123)
        Me.lblUkPrn.Name = "lblUkPrn"
        Me.lblUkPrn.Size = New System.Drawing.Size(48, 13)
        Me.lblUkPrn.TabIndex = 6
        Me.lblUkPrn.Text = "UK PRN"
        '
        'lblSoftwareSupplier
        '
        Me.lblSoftwareSupplier.AutoSize = True
        Me.lblSoftwareSupplier.Location = New System.Drawing.Point(14, 151)
        Me.lblSoftwareSupplier.Name = "lblSoftwareSupplier"
        Me.lblSoftwareSupplier.Size = New System.Drawing.Size(90, 13)
        Me.lblSoftwareSupplier.TabIndex = 7
        Me.lblSoftwareSupplier.Text = "Software Supplier"
        '
        'lblSoftwarePackage
        '
        Me.lblSoftwarePackage.AutoSize = True
        Me.lblSoftwarePackage.Location = New System.Drawing.Point(14, 175)
        Me.lblSoftwarePackage.Name = "lblSoftwarePackage"
        Me.lblSoftwarePackage.Size = New System.Drawing.Size(95, 13)
        Me.lblSoftwarePackage.TabIndex = 8
        Me.lblSoftwarePackage.Text = "Software Package"
        '
        'lblReleaseNumber
        '
        Me.lblReleaseNumber.AutoSize = True
        Me.lblReleaseNumber.Location = New System.Drawing.Point(14, 201)
        Me.lblReleaseNumber.Name = "lblReleaseNumber"
        Me.lblReleaseNumber.Size = New System.Drawing.Size(86, 13)
        Me.lblReleaseNumber.TabIndex = 9
        Me.lblReleaseNumber.Text = "Release Number"
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.AutoSize = True
        Me.lblSerialNumber.Location = New System.Drawing.Point(14, 227)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(73, 13)
        Me.lblSerialNumber.TabIndex = 10
        Me.lblSerialNumber.Text = "Serial Number"
        '
        'lblFileName
        '
        Me.lblFileName.AutoSize = True
        Me.lblFileName.Location = New System.Drawing.Point(14, 253)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(54, 13)
        Me.lblFileName.TabIndex = 11
        Me.lblFileName.Text = "File Name"
        '
        'lblReportOutputLocation
        '
        Me.lblReportOutputLocation.AutoSize = True
        Me.lblReportOutputLocation.Location = New System.Drawing.Point(14, 279)
        Me.lblReportOutputLocation.Name = "lblReportOutputLocation"
        Me.lblReportOutputLocation.Size = New System.Drawing.Size(118, 13)
        Me.lblReportOutputLocation.TabIndex = 12
        Me.lblReportOutputLocation.Text = "Report Output Location"
        '
        'txtReportOutputLocation
        '
        Me.txtReportOutputLocation.Location = New System.Drawing.Point(176, 276)
        Me.txtReportOutputLocation.Name = "txtReportOutputLocation"
        Me.txtReportOutputLocation.Size = New System.Drawing.Size(240, 20)
        Me.txtReportOutputLocation.TabIndex = 11
        '
        'txtSoftwarePackage
        '
        Me.txtSoftwarePackage.Enabled = False
        Me.txtSoftwarePackage.Location = New System.Drawing.Point(176, 172)
        Me.txtSoftwarePackage.Name = "txtSoftwarePackage"
        Me.txtSoftwarePackage.ReadOnly = True
        Me.txtSoftwarePackage.Size = New System.Drawing.Size(173, 20)
        Me.txtSoftwarePackage.TabIndex = 7
        '
        'txtFilePreparationDate
        '
        Me.txtFilePreparationDate.Location = New System.Drawing.Point(176, 68)
        Me.txtFilePreparationDate.Name = "txtFilePreparationDate"
        Me.txtFilePreparationDate.ReadOnly = True
        Me.txtFilePreparationDate.Size = New System.Drawing.Size(91, 20)
        Me.txtFilePreparationDate.TabIndex = 3
        '
        'txtProtectiveMarketing
        '
        Me.txtProtectiveMarketing.Enabled = False
        Me.txtProtectiveMarketing.Location = New System.Drawing.Point(176, 94)
        Me.txtProtectiveMarketing.Name = "txtProtectiveMarketing"
        Me.txtProtectiveMarketing.ReadOnly = True
        Me.txtProtectiveMarketing.Size = New System.Drawing.Size(173, 20)
        Me.txtProtectiveMarketing.TabIndex = 4
        '
        'txtUkPrn
        '
        Me.txtUkPrn.Location = New System.Drawing.Point(176, 120)
        Me.txtUkPrn.Name = "txtUkPrn"
        Me.txtUkPrn.Size = New System.Drawing.Size(173, 20)
        Me.txtUkPrn.TabIndex = 5
        '
        'txtSoftwareSupplier
        '
        Me.txtSoftwareSupplier.Enabled = False
        Me.txtSoftwareSupplier.Location = New System.Drawing.Point(176, 146)
        Me.txtSoftwareSupplier.Name = "txtSoftwareSupplier"
        Me.txtSoftwareSupplier.ReadOnly = True
        Me.txtSoftwareSupplier.Size = New System.Drawing.Size(173, 20)
        Me.txtSoftwareSupplier.TabIndex = 6
        '
        'txtReleaseNumber
        '
        Me.txtReleaseNumber.Location = New System.Drawing.Point(176, 198)
        Me.txtReleaseNumber.Name = "txtReleaseNumber"
        Me.txtReleaseNumber.ReadOnly = True
        Me.txtReleaseNumber.Size = New System.Drawing.Size(91, 20)
        Me.txtReleaseNumber.TabIndex = 8
        '
        'txtFileName
        '
        Me.txtFileName.Location = New System.Drawing.Point(176, 250)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.Size = New System.Drawing.Size(240, 20)
        Me.txtFileName.TabIndex = 10
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.Location = New System.Drawing.Point(176, 224)
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(51, 20)
        Me.txtSerialNumber.TabIndex = 9
        '
        'txtCollection
        '
        Me.txtCollection.Location = New System.Drawing.Point(176, 16)
        Me.txtCollection.Name = "txtCollection"
        Me.txtCollection.ReadOnly = True
        Me.txtCollection.Size = New System.Drawing.Size(91, 20)
        Me.txtCollection.TabIndex = 1
        '
        'btnReportOutputLocation
        '
        Me.btnReportOutputLocation.Location = New System.Drawing.Point(422, 274)
        Me.btnReportOutputLocation.Name = "btnReportOutputLocation"
        Me.btnReportOutputLocation.Size = New System.Drawing.Size(57, 23)
        Me.btnReportOutputLocation.TabIndex = 12
        Me.btnReportOutputLocation.Text = "Browse"
        Me.btnReportOutputLocation.UseVisualStyleBackColor = True
        '
        'cmbYears
        '
        Me.cmbYears.FormattingEnabled = True
        Me.cmbYears.Location = New System.Drawing.Point(176, 42)
        Me.cmbYears.Name = "cmbYears"
        Me.cmbYears.Size = New System.Drawing.Size(91, 21)
        Me.cmbYears.TabIndex = 15
        '
        'frmStaffReturn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(493, 363)
        Me.Controls.Add(Me.cmbYears)
        Me.Controls.Add(Me.btnReportOutputLocation)
        Me.Controls.Add(Me.txtCollection)
        Me.Controls.Add(Me.txtSerialNumber)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.txtReleaseNumber)
        Me.Controls.Add(Me.txtSoftwareSupplier)
        Me.Controls.Add(Me.txtUkPrn)
        Me.Controls.Add(Me.txtProtectiveMarketing)
        Me.Controls.Add(Me.txtFilePreparationDate)
        Me.Controls.Add(Me.txtSoftwarePackage)
        Me.Controls.Add(Me.txtReportOutputLocation)
        Me.Controls.Add(Me.lblReportOutputLocation)
        Me.Controls.Add(Me.lblFileName)
        Me.Controls.Add(Me.lblSerialNumber)
        Me.Controls.Add(Me.lblReleaseNumber)
        Me.Controls.Add(Me.lblSoftwarePackage)
        Me.Controls.Add(Me.lblSoftwareSupplier)
        Me.Controls.Add(Me.lblUkPrn)
        Me.Controls.Add(Me.lblProtectiveMarketing)
        Me.Controls.Add(Me.lblFilePreparationDate)
        Me.Controls.Add(Me.lblYearOfCollection)
        Me.Controls.Add(Me.lblCollection)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExport)
        Me.Name = "frmStaffReturn"
        Me.Text = "frmFEWReportCreation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnExport As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents lblCollection As Label
    Friend WithEvents lblYearOfCollection As Label
    Friend WithEvents lblFilePreparationDate As Label
    Friend WithEvents lblProtectiveMarketing As Label
    Friend WithEvents lblUkPrn As Label
    Friend WithEvents lblSoftwareSupplier As Label
    Friend WithEvents lblSoftwarePackage As Label
    Friend WithEvents lblReleaseNumber As Label
    Friend WithEvents lblSerialNumber As Label
    Friend WithEvents lblFileName As Label
    Friend WithEvents lblReportOutputLocation As Label
    Friend WithEvents txtReportOutputLocation As TextBox
    Friend WithEvents txtSoftwarePackage As TextBox
    Friend WithEvents txtFilePreparationDate As TextBox
    Friend WithEvents txtProtectiveMarketing As TextBox
    Friend WithEvents txtUkPrn As TextBox
    Friend WithEvents txtSoftwareSupplier As TextBox
    Friend WithEvents txtReleaseNumber As TextBox
    Friend WithEvents txtFileName As TextBox
    Friend WithEvents txtSerialNumber As TextBox
    Friend WithEvents txtCollection As TextBox
    Friend WithEvents btnReportOutputLocation As Button
    Friend WithEvents ReportFolderBrowserDialog As FolderBrowserDialog
    Friend WithEvents cmbYears As ComboBox
End Class
