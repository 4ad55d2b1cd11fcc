<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckData
    Inherits JSLibrary.frmDrarovikMaint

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCheckData))
        Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarItem1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem()
        Dim UltraExplorerBarGroup3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup10 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup11 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Dim UltraExplorerBarGroup12 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
        Me.UltraExplorerBarContainerControl2 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.btnPrintSummary = New System.Windows.Forms.Button()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.xrefLoc = New JSLibrary.DrarovikXref()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lstAbsCheck = New System.Windows.Forms.ListView()
        Me.lblCBDS = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl3 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lblStaffErrors = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lstStaffIssues = New System.Windows.Forms.ListView()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl4 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lblConErrors = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lstContractIssues = New System.Windows.Forms.ListView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl5 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lblPayErrors = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lstPaymentIssues = New System.Windows.Forms.ListView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl6 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lblRoleErrors = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lstRoleIssues = New System.Windows.Forms.ListView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl7 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lblAbsErrors = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lstAbsenceIssues = New System.Windows.Forms.ListView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl8 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lblCurErrors = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lstCurriculumIssues = New System.Windows.Forms.ListView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl9 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lblQuaErrors = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lstQualificationIssues = New System.Windows.Forms.ListView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl11 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lblVacErrors = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lstVacancyIssues = New System.Windows.Forms.ListView()
        Me.UltraExplorerBarContainerControl10 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lblGenErrors = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lstGeneralIssues = New System.Windows.Forms.ListView()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.UltraExplorerBarContainerControl12 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
        Me.lstNotInReport = New System.Windows.Forms.ListView()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.GenErrorCode = New System.Windows.Forms.ColumnHeader()
        Me.GenEmpID = New System.Windows.Forms.ColumnHeader()
        Me.GenForename = New System.Windows.Forms.ColumnHeader()
        Me.GenSurname = New System.Windows.Forms.ColumnHeader()
        Me.GenRule = New System.Windows.Forms.ColumnHeader()
        Me.GenReportItem = New System.Windows.Forms.ColumnHeader()
        Me.QuaErrorCode = New System.Windows.Forms.ColumnHeader()
        Me.QuaEmpID = New System.Windows.Forms.ColumnHeader()
        Me.QuaForename = New System.Windows.Forms.ColumnHeader()
        Me.QuaSurname = New System.Windows.Forms.ColumnHeader()
        Me.QuaRule = New System.Windows.Forms.ColumnHeader()
        Me.QuaReportItem = New System.Windows.Forms.ColumnHeader()
        Me.CurErrorCode = New System.Windows.Forms.ColumnHeader()
        Me.CurEmpID = New System.Windows.Forms.ColumnHeader()
        Me.CurForename = New System.Windows.Forms.ColumnHeader()
        Me.CurSurname = New System.Windows.Forms.ColumnHeader()
        Me.CurRule = New System.Windows.Forms.ColumnHeader()
        Me.CurReportItem = New System.Windows.Forms.ColumnHeader()
        Me.AbsErrorCode = New System.Windows.Forms.ColumnHeader()
        Me.AbsEmpID = New System.Windows.Forms.ColumnHeader()
        Me.AbsForename = New System.Windows.Forms.ColumnHeader()
        Me.AbsSurname = New System.Windows.Forms.ColumnHeader()
        Me.AbsRule = New System.Windows.Forms.ColumnHeader()
        Me.AbsReportItem = New System.Windows.Forms.ColumnHeader()
        Me.RolErrorCode = New System.Windows.Forms.ColumnHeader()
        Me.RolEmpID = New System.Windows.Forms.ColumnHeader()
        Me.RolForename = New System.Windows.Forms.ColumnHeader()
        Me.RolSurname = New System.Windows.Forms.ColumnHeader()
        Me.RolRule = New System.Windows.Forms.ColumnHeader()
        Me.RolReportItem = New System.Windows.Forms.ColumnHeader()
        Me.PayErrorCode = New System.Windows.Forms.ColumnHeader()
        Me.PayEmpID = New System.Windows.Forms.ColumnHeader()
        Me.PayForename = New System.Windows.Forms.ColumnHeader()
        Me.PaySurname = New System.Windows.Forms.ColumnHeader()
        Me.PayRule = New System.Windows.Forms.ColumnHeader()
        Me.PayReportItem = New System.Windows.Forms.ColumnHeader()
        Me.ConErrorCode = New System.Windows.Forms.ColumnHeader()
        Me.ConEmpId = New System.Windows.Forms.ColumnHeader()
        Me.ConForename = New System.Windows.Forms.ColumnHeader()
        Me.ConSurname = New System.Windows.Forms.ColumnHeader()
        Me.ConRule = New System.Windows.Forms.ColumnHeader()
        Me.ConReportItem = New System.Windows.Forms.ColumnHeader()
        Me.ErrorCode = New System.Windows.Forms.ColumnHeader()
        Me.EmpID = New System.Windows.Forms.ColumnHeader()
        Me.Forename = New System.Windows.Forms.ColumnHeader()
        Me.Surname = New System.Windows.Forms.ColumnHeader()
        Me.Rule = New System.Windows.Forms.ColumnHeader()
        Me.ReportItem = New System.Windows.Forms.ColumnHeader()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ControlContainer = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar()
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExplorerBarContainerControl2.SuspendLayout()
        Me.UltraExplorerBarContainerControl1.SuspendLayout()
        Me.UltraExplorerBarContainerControl3.SuspendLayout()
        Me.UltraExplorerBarContainerControl4.SuspendLayout()
        Me.UltraExplorerBarContainerControl5.SuspendLayout()
        Me.UltraExplorerBarContainerControl6.SuspendLayout()
        Me.UltraExplorerBarContainerControl7.SuspendLayout()
        Me.UltraExplorerBarContainerControl8.SuspendLayout()
        Me.UltraExplorerBarContainerControl9.SuspendLayout()
        Me.UltraExplorerBarContainerControl11.SuspendLayout()
        Me.UltraExplorerBarContainerControl10.SuspendLayout()
        Me.UltraExplorerBarContainerControl12.SuspendLayout()
        CType(Me.ControlContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ControlContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'ControlGroups
        '
        Me.ControlGroups.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.ControlContainer
        Me.ControlGroups.ItemSettings.ForceSerialization = True
        Me.ControlGroups.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ControlGroups.Margins.ForceSerialization = True
        Me.ControlGroups.Size = New System.Drawing.Size(1121, 1100)
        '
        'UltraExplorerBarContainerControl2
        '
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblProgress)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.btnPrintSummary)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.btnTest)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.btnSubmit)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.xrefLoc)
        Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Label2)
        Me.UltraExplorerBarContainerControl2.Location = New System.Drawing.Point(28, 50)
        Me.UltraExplorerBarContainerControl2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl2.Name = "UltraExplorerBarContainerControl2"
        Me.UltraExplorerBarContainerControl2.Size = New System.Drawing.Size(1072, 141)
        Me.UltraExplorerBarContainerControl2.TabIndex = 10
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(159, 80)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(18, 17)
        Me.lblProgress.TabIndex = 24
        Me.lblProgress.Text = "[]"
        Me.lblProgress.Visible = False
        '
        'btnPrintSummary
        '
        Me.btnPrintSummary.Location = New System.Drawing.Point(459, 42)
        Me.btnPrintSummary.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnPrintSummary.Name = "btnPrintSummary"
        Me.btnPrintSummary.Size = New System.Drawing.Size(137, 30)
        Me.btnPrintSummary.TabIndex = 23
        Me.btnPrintSummary.Text = "Print Summary"
        Me.btnPrintSummary.UseVisualStyleBackColor = True
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(309, 42)
        Me.btnTest.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(137, 30)
        Me.btnTest.TabIndex = 22
        Me.btnTest.Text = "View Summary"
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(159, 42)
        Me.btnSubmit.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(137, 30)
        Me.btnSubmit.TabIndex = 21
        Me.btnSubmit.Text = "Check Submission"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'xrefLoc
        '
        Me.xrefLoc.AutoSize = True
        Me.xrefLoc.Entity = ""
        Me.xrefLoc.Field = ""
        Me.xrefLoc.IgnoreLeavers = False
        Me.xrefLoc.Location = New System.Drawing.Point(159, 4)
        Me.xrefLoc.Mandatory = Nothing
        Me.xrefLoc.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.xrefLoc.Mode = Nothing
        Me.xrefLoc.Name = "xrefLoc"
        Me.xrefLoc.Size = New System.Drawing.Size(485, 31)
        Me.xrefLoc.TabIndex = 17
        Me.xrefLoc.Where = Nothing
        Me.xrefLoc.XRef = "PNLLOCS"
        Me.xrefLoc.XRefString = "PNLLOCS"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 10)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 17)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "Location:"
        '
        'UltraExplorerBarContainerControl1
        '
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lstAbsCheck)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblCBDS)
        Me.UltraExplorerBarContainerControl1.Controls.Add(Me.Label1)
        Me.UltraExplorerBarContainerControl1.Location = New System.Drawing.Point(37, 349)
        Me.UltraExplorerBarContainerControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl1.Name = "UltraExplorerBarContainerControl1"
        Me.UltraExplorerBarContainerControl1.Size = New System.Drawing.Size(1033, 0)
        Me.UltraExplorerBarContainerControl1.TabIndex = 0
        Me.UltraExplorerBarContainerControl1.Visible = False
        '
        'lstAbsCheck
        '
        Me.lstAbsCheck.HideSelection = False
        Me.lstAbsCheck.Location = New System.Drawing.Point(9, 64)
        Me.lstAbsCheck.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstAbsCheck.Name = "lstAbsCheck"
        Me.lstAbsCheck.Size = New System.Drawing.Size(829, 388)
        Me.lstAbsCheck.TabIndex = 2
        Me.lstAbsCheck.UseCompatibleStateImageBehavior = False
        '
        'lblCBDS
        '
        Me.lblCBDS.AutoSize = True
        Me.lblCBDS.Location = New System.Drawing.Point(823, 22)
        Me.lblCBDS.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCBDS.Name = "lblCBDS"
        Me.lblCBDS.Size = New System.Drawing.Size(185, 17)
        Me.lblCBDS.TabIndex = 1
        Me.lblCBDS.TabStop = True
        Me.lblCBDS.Text = "Common basic data set table"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(781, 34)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'UltraExplorerBarContainerControl3
        '
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblStaffErrors)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label11)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lstStaffIssues)
        Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label3)
        Me.UltraExplorerBarContainerControl3.Location = New System.Drawing.Point(37, 382)
        Me.UltraExplorerBarContainerControl3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl3.Name = "UltraExplorerBarContainerControl3"
        Me.UltraExplorerBarContainerControl3.Size = New System.Drawing.Size(1033, 0)
        Me.UltraExplorerBarContainerControl3.TabIndex = 2
        Me.UltraExplorerBarContainerControl3.Visible = False
        '
        'lblStaffErrors
        '
        Me.lblStaffErrors.AutoSize = True
        Me.lblStaffErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStaffErrors.ForeColor = System.Drawing.Color.Red
        Me.lblStaffErrors.Location = New System.Drawing.Point(99, 12)
        Me.lblStaffErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStaffErrors.Name = "lblStaffErrors"
        Me.lblStaffErrors.Size = New System.Drawing.Size(0, 17)
        Me.lblStaffErrors.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 12)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 17)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Total Errors"
        '
        'lstStaffIssues
        '
        Me.lstStaffIssues.HideSelection = False
        Me.lstStaffIssues.Location = New System.Drawing.Point(9, 46)
        Me.lstStaffIssues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstStaffIssues.Name = "lstStaffIssues"
        Me.lstStaffIssues.ShowItemToolTips = True
        Me.lstStaffIssues.Size = New System.Drawing.Size(1376, 331)
        Me.lstStaffIssues.TabIndex = 1
        Me.lstStaffIssues.Tag = "staffDetails"
        Me.lstStaffIssues.UseCompatibleStateImageBehavior = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 12)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 17)
        Me.Label3.TabIndex = 0
        '
        'UltraExplorerBarContainerControl4
        '
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblConErrors)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.Label12)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lstContractIssues)
        Me.UltraExplorerBarContainerControl4.Controls.Add(Me.Label4)
        Me.UltraExplorerBarContainerControl4.Location = New System.Drawing.Point(37, 432)
        Me.UltraExplorerBarContainerControl4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl4.Name = "UltraExplorerBarContainerControl4"
        Me.UltraExplorerBarContainerControl4.Size = New System.Drawing.Size(1056, 0)
        Me.UltraExplorerBarContainerControl4.TabIndex = 3
        Me.UltraExplorerBarContainerControl4.Visible = False
        '
        'lblConErrors
        '
        Me.lblConErrors.AutoSize = True
        Me.lblConErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConErrors.ForeColor = System.Drawing.Color.Red
        Me.lblConErrors.Location = New System.Drawing.Point(99, 18)
        Me.lblConErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblConErrors.Name = "lblConErrors"
        Me.lblConErrors.Size = New System.Drawing.Size(0, 17)
        Me.lblConErrors.TabIndex = 5
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 18)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 17)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Total Errors"
        '
        'lstContractIssues
        '
        Me.lstContractIssues.HideSelection = False
        Me.lstContractIssues.Location = New System.Drawing.Point(9, 59)
        Me.lstContractIssues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstContractIssues.Name = "lstContractIssues"
        Me.lstContractIssues.ShowItemToolTips = True
        Me.lstContractIssues.Size = New System.Drawing.Size(1376, 302)
        Me.lstContractIssues.TabIndex = 1
        Me.lstContractIssues.UseCompatibleStateImageBehavior = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(28, 18)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 17)
        Me.Label4.TabIndex = 0
        '
        'UltraExplorerBarContainerControl5
        '
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lblPayErrors)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.Label13)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.lstPaymentIssues)
        Me.UltraExplorerBarContainerControl5.Controls.Add(Me.Label5)
        Me.UltraExplorerBarContainerControl5.Location = New System.Drawing.Point(37, 481)
        Me.UltraExplorerBarContainerControl5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl5.Name = "UltraExplorerBarContainerControl5"
        Me.UltraExplorerBarContainerControl5.Size = New System.Drawing.Size(1056, 0)
        Me.UltraExplorerBarContainerControl5.TabIndex = 4
        Me.UltraExplorerBarContainerControl5.Visible = False
        '
        'lblPayErrors
        '
        Me.lblPayErrors.AutoSize = True
        Me.lblPayErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayErrors.ForeColor = System.Drawing.Color.Red
        Me.lblPayErrors.Location = New System.Drawing.Point(99, 12)
        Me.lblPayErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPayErrors.Name = "lblPayErrors"
        Me.lblPayErrors.Size = New System.Drawing.Size(0, 17)
        Me.lblPayErrors.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(5, 9)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 17)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Total Errors"
        '
        'lstPaymentIssues
        '
        Me.lstPaymentIssues.HideSelection = False
        Me.lstPaymentIssues.Location = New System.Drawing.Point(9, 44)
        Me.lstPaymentIssues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstPaymentIssues.Name = "lstPaymentIssues"
        Me.lstPaymentIssues.ShowItemToolTips = True
        Me.lstPaymentIssues.Size = New System.Drawing.Size(1376, 280)
        Me.lstPaymentIssues.TabIndex = 1
        Me.lstPaymentIssues.UseCompatibleStateImageBehavior = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 12)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 17)
        Me.Label5.TabIndex = 0
        '
        'UltraExplorerBarContainerControl6
        '
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.lblRoleErrors)
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.Label14)
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.lstRoleIssues)
        Me.UltraExplorerBarContainerControl6.Controls.Add(Me.Label6)
        Me.UltraExplorerBarContainerControl6.Location = New System.Drawing.Point(37, 994)
        Me.UltraExplorerBarContainerControl6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl6.Name = "UltraExplorerBarContainerControl6"
        Me.UltraExplorerBarContainerControl6.Size = New System.Drawing.Size(1033, 0)
        Me.UltraExplorerBarContainerControl6.TabIndex = 5
        Me.UltraExplorerBarContainerControl6.Visible = False
        '
        'lblRoleErrors
        '
        Me.lblRoleErrors.AutoSize = True
        Me.lblRoleErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRoleErrors.ForeColor = System.Drawing.Color.Red
        Me.lblRoleErrors.Location = New System.Drawing.Point(87, 5)
        Me.lblRoleErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRoleErrors.Name = "lblRoleErrors"
        Me.lblRoleErrors.Size = New System.Drawing.Size(0, 17)
        Me.lblRoleErrors.TabIndex = 5
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(-4, 5)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(79, 17)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Total Errors"
        '
        'lstRoleIssues
        '
        Me.lstRoleIssues.HideSelection = False
        Me.lstRoleIssues.Location = New System.Drawing.Point(0, 47)
        Me.lstRoleIssues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstRoleIssues.Name = "lstRoleIssues"
        Me.lstRoleIssues.ShowItemToolTips = True
        Me.lstRoleIssues.Size = New System.Drawing.Size(1385, 286)
        Me.lstRoleIssues.TabIndex = 1
        Me.lstRoleIssues.UseCompatibleStateImageBehavior = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 5)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 17)
        Me.Label6.TabIndex = 0
        '
        'UltraExplorerBarContainerControl7
        '
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.lblAbsErrors)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.Label15)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.lstAbsenceIssues)
        Me.UltraExplorerBarContainerControl7.Controls.Add(Me.Label7)
        Me.UltraExplorerBarContainerControl7.Location = New System.Drawing.Point(37, 411)
        Me.UltraExplorerBarContainerControl7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl7.Name = "UltraExplorerBarContainerControl7"
        Me.UltraExplorerBarContainerControl7.Size = New System.Drawing.Size(1033, 0)
        Me.UltraExplorerBarContainerControl7.TabIndex = 6
        Me.UltraExplorerBarContainerControl7.Visible = False
        '
        'lblAbsErrors
        '
        Me.lblAbsErrors.AutoSize = True
        Me.lblAbsErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbsErrors.ForeColor = System.Drawing.Color.Red
        Me.lblAbsErrors.Location = New System.Drawing.Point(99, 5)
        Me.lblAbsErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAbsErrors.Name = "lblAbsErrors"
        Me.lblAbsErrors.Size = New System.Drawing.Size(0, 17)
        Me.lblAbsErrors.TabIndex = 5
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(-4, 5)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(79, 17)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Total Errors"
        '
        'lstAbsenceIssues
        '
        Me.lstAbsenceIssues.HideSelection = False
        Me.lstAbsenceIssues.Location = New System.Drawing.Point(0, 44)
        Me.lstAbsenceIssues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstAbsenceIssues.Name = "lstAbsenceIssues"
        Me.lstAbsenceIssues.ShowItemToolTips = True
        Me.lstAbsenceIssues.Size = New System.Drawing.Size(1385, 314)
        Me.lstAbsenceIssues.TabIndex = 1
        Me.lstAbsenceIssues.UseCompatibleStateImageBehavior = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 5)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(0, 17)
        Me.Label7.TabIndex = 0
        '
        'UltraExplorerBarContainerControl8
        '
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.lblCurErrors)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.Label16)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.lstCurriculumIssues)
        Me.UltraExplorerBarContainerControl8.Controls.Add(Me.Label8)
        Me.UltraExplorerBarContainerControl8.Location = New System.Drawing.Point(37, 680)
        Me.UltraExplorerBarContainerControl8.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl8.Name = "UltraExplorerBarContainerControl8"
        Me.UltraExplorerBarContainerControl8.Size = New System.Drawing.Size(1033, 0)
        Me.UltraExplorerBarContainerControl8.TabIndex = 7
        Me.UltraExplorerBarContainerControl8.Visible = False
        '
        'lblCurErrors
        '
        Me.lblCurErrors.AutoSize = True
        Me.lblCurErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurErrors.ForeColor = System.Drawing.Color.Red
        Me.lblCurErrors.Location = New System.Drawing.Point(87, 9)
        Me.lblCurErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCurErrors.Name = "lblCurErrors"
        Me.lblCurErrors.Size = New System.Drawing.Size(0, 17)
        Me.lblCurErrors.TabIndex = 5
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(-4, 9)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(79, 17)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Total Errors"
        '
        'lstCurriculumIssues
        '
        Me.lstCurriculumIssues.HideSelection = False
        Me.lstCurriculumIssues.Location = New System.Drawing.Point(0, 51)
        Me.lstCurriculumIssues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstCurriculumIssues.Name = "lstCurriculumIssues"
        Me.lstCurriculumIssues.ShowItemToolTips = True
        Me.lstCurriculumIssues.Size = New System.Drawing.Size(1385, 285)
        Me.lstCurriculumIssues.TabIndex = 1
        Me.lstCurriculumIssues.UseCompatibleStateImageBehavior = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 9)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(0, 17)
        Me.Label8.TabIndex = 0
        '
        'UltraExplorerBarContainerControl9
        '
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lblQuaErrors)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.Label17)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.lstQualificationIssues)
        Me.UltraExplorerBarContainerControl9.Controls.Add(Me.Label9)
        Me.UltraExplorerBarContainerControl9.Location = New System.Drawing.Point(37, 705)
        Me.UltraExplorerBarContainerControl9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl9.Name = "UltraExplorerBarContainerControl9"
        Me.UltraExplorerBarContainerControl9.Size = New System.Drawing.Size(1033, 0)
        Me.UltraExplorerBarContainerControl9.TabIndex = 8
        Me.UltraExplorerBarContainerControl9.Visible = False
        '
        'lblQuaErrors
        '
        Me.lblQuaErrors.AutoSize = True
        Me.lblQuaErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuaErrors.ForeColor = System.Drawing.Color.Red
        Me.lblQuaErrors.Location = New System.Drawing.Point(87, 7)
        Me.lblQuaErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblQuaErrors.Name = "lblQuaErrors"
        Me.lblQuaErrors.Size = New System.Drawing.Size(0, 17)
        Me.lblQuaErrors.TabIndex = 5
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(-4, 7)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 17)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Total Errors"
        '
        'lstQualificationIssues
        '
        Me.lstQualificationIssues.HideSelection = False
        Me.lstQualificationIssues.Location = New System.Drawing.Point(0, 50)
        Me.lstQualificationIssues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstQualificationIssues.Name = "lstQualificationIssues"
        Me.lstQualificationIssues.ShowItemToolTips = True
        Me.lstQualificationIssues.Size = New System.Drawing.Size(1385, 311)
        Me.lstQualificationIssues.TabIndex = 1
        Me.lstQualificationIssues.UseCompatibleStateImageBehavior = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 7)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(0, 17)
        Me.Label9.TabIndex = 0
        '
        'UltraExplorerBarContainerControl11
        '
        Me.UltraExplorerBarContainerControl11.Controls.Add(Me.lblVacErrors)
        Me.UltraExplorerBarContainerControl11.Controls.Add(Me.Label22)
        Me.UltraExplorerBarContainerControl11.Controls.Add(Me.lstVacancyIssues)
        Me.UltraExplorerBarContainerControl11.Location = New System.Drawing.Point(37, 524)
        Me.UltraExplorerBarContainerControl11.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl11.Name = "UltraExplorerBarContainerControl11"
        Me.UltraExplorerBarContainerControl11.Size = New System.Drawing.Size(1033, 0)
        Me.UltraExplorerBarContainerControl11.TabIndex = 11
        Me.UltraExplorerBarContainerControl11.Visible = False
        '
        'lblVacErrors
        '
        Me.lblVacErrors.AutoSize = True
        Me.lblVacErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVacErrors.ForeColor = System.Drawing.Color.Red
        Me.lblVacErrors.Location = New System.Drawing.Point(85, 14)
        Me.lblVacErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVacErrors.Name = "lblVacErrors"
        Me.lblVacErrors.Size = New System.Drawing.Size(0, 17)
        Me.lblVacErrors.TabIndex = 7
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(-4, 14)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(79, 17)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Total Errors"
        '
        'lstVacancyIssues
        '
        Me.lstVacancyIssues.HideSelection = False
        Me.lstVacancyIssues.Location = New System.Drawing.Point(0, 55)
        Me.lstVacancyIssues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstVacancyIssues.Name = "lstVacancyIssues"
        Me.lstVacancyIssues.ShowItemToolTips = True
        Me.lstVacancyIssues.Size = New System.Drawing.Size(1385, 273)
        Me.lstVacancyIssues.TabIndex = 5
        Me.lstVacancyIssues.UseCompatibleStateImageBehavior = False
        '
        'UltraExplorerBarContainerControl10
        '
        Me.UltraExplorerBarContainerControl10.Controls.Add(Me.lblGenErrors)
        Me.UltraExplorerBarContainerControl10.Controls.Add(Me.Label18)
        Me.UltraExplorerBarContainerControl10.Controls.Add(Me.lstGeneralIssues)
        Me.UltraExplorerBarContainerControl10.Controls.Add(Me.Label10)
        Me.UltraExplorerBarContainerControl10.Location = New System.Drawing.Point(37, 795)
        Me.UltraExplorerBarContainerControl10.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl10.Name = "UltraExplorerBarContainerControl10"
        Me.UltraExplorerBarContainerControl10.Size = New System.Drawing.Size(1033, 0)
        Me.UltraExplorerBarContainerControl10.TabIndex = 9
        Me.UltraExplorerBarContainerControl10.Visible = False
        '
        'lblGenErrors
        '
        Me.lblGenErrors.AutoSize = True
        Me.lblGenErrors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGenErrors.ForeColor = System.Drawing.Color.Red
        Me.lblGenErrors.Location = New System.Drawing.Point(85, 7)
        Me.lblGenErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGenErrors.Name = "lblGenErrors"
        Me.lblGenErrors.Size = New System.Drawing.Size(0, 17)
        Me.lblGenErrors.TabIndex = 4
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(-4, 7)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(79, 17)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Total Errors"
        '
        'lstGeneralIssues
        '
        Me.lstGeneralIssues.HideSelection = False
        Me.lstGeneralIssues.Location = New System.Drawing.Point(0, 47)
        Me.lstGeneralIssues.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstGeneralIssues.Name = "lstGeneralIssues"
        Me.lstGeneralIssues.ShowItemToolTips = True
        Me.lstGeneralIssues.Size = New System.Drawing.Size(1385, 273)
        Me.lstGeneralIssues.TabIndex = 1
        Me.lstGeneralIssues.UseCompatibleStateImageBehavior = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 7)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 17)
        Me.Label10.TabIndex = 0
        '
        'UltraExplorerBarContainerControl12
        '
        Me.UltraExplorerBarContainerControl12.Controls.Add(Me.lstNotInReport)
        Me.UltraExplorerBarContainerControl12.Controls.Add(Me.Label21)
        Me.UltraExplorerBarContainerControl12.Location = New System.Drawing.Point(37, 846)
        Me.UltraExplorerBarContainerControl12.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.UltraExplorerBarContainerControl12.Name = "UltraExplorerBarContainerControl12"
        Me.UltraExplorerBarContainerControl12.Size = New System.Drawing.Size(1033, 0)
        Me.UltraExplorerBarContainerControl12.TabIndex = 12
        Me.UltraExplorerBarContainerControl12.Visible = False
        '
        'lstNotInReport
        '
        Me.lstNotInReport.HideSelection = False
        Me.lstNotInReport.Location = New System.Drawing.Point(3, 55)
        Me.lstNotInReport.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.lstNotInReport.Name = "lstNotInReport"
        Me.lstNotInReport.Size = New System.Drawing.Size(1047, 266)
        Me.lstNotInReport.TabIndex = 5
        Me.lstNotInReport.UseCompatibleStateImageBehavior = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(-4, 13)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(315, 17)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "List of employees not included in this SWFC report"
        '
        'GenErrorCode
        '
        Me.GenErrorCode.DisplayIndex = 0
        Me.GenErrorCode.Text = "Error Code"
        '
        'GenEmpID
        '
        Me.GenEmpID.DisplayIndex = 1
        Me.GenEmpID.Text = "Employee Ref"
        '
        'GenForename
        '
        Me.GenForename.DisplayIndex = 2
        Me.GenForename.Text = "Forename"
        '
        'GenSurname
        '
        Me.GenSurname.DisplayIndex = 3
        Me.GenSurname.Text = "Surname"
        '
        'GenRule
        '
        Me.GenRule.DisplayIndex = 4
        Me.GenRule.Text = "Rule"
        '
        'GenReportItem
        '
        Me.GenReportItem.DisplayIndex = 5
        Me.GenReportItem.Text = "Report Item"
        '
        'QuaErrorCode
        '
        Me.QuaErrorCode.DisplayIndex = 0
        Me.QuaErrorCode.Text = "Error Code"
        '
        'QuaEmpID
        '
        Me.QuaEmpID.DisplayIndex = 1
        Me.QuaEmpID.Text = "Employee Ref"
        '
        'QuaForename
        '
        Me.QuaForename.DisplayIndex = 2
        Me.QuaForename.Text = "Forename"
        '
        'QuaSurname
        '
        Me.QuaSurname.DisplayIndex = 3
        Me.QuaSurname.Text = "Surname"
        '
        'QuaRule
        '
        Me.QuaRule.DisplayIndex = 4
        Me.QuaRule.Text = "Rule"
        '
        'QuaReportItem
        '
        Me.QuaReportItem.DisplayIndex = 5
        Me.QuaReportItem.Text = "Report Item"
        '
        'CurErrorCode
        '
        Me.CurErrorCode.DisplayIndex = 0
        Me.CurErrorCode.Text = "Error Code"
        '
        'CurEmpID
        '
        Me.CurEmpID.DisplayIndex = 1
        Me.CurEmpID.Text = "Employee Ref"
        '
        'CurForename
        '
        Me.CurForename.DisplayIndex = 2
        Me.CurForename.Text = "Forename"
        '
        'CurSurname
        '
        Me.CurSurname.DisplayIndex = 3
        Me.CurSurname.Text = "Surname"
        '
        'CurRule
        '
        Me.CurRule.DisplayIndex = 4
        Me.CurRule.Text = "Rule"
        '
        'CurReportItem
        '
        Me.CurReportItem.DisplayIndex = 5
        Me.CurReportItem.Text = "Report Item"
        '
        'AbsErrorCode
        '
        Me.AbsErrorCode.DisplayIndex = 0
        Me.AbsErrorCode.Text = "Error Code"
        '
        'AbsEmpID
        '
        Me.AbsEmpID.DisplayIndex = 1
        Me.AbsEmpID.Text = "Employee Ref"
        '
        'AbsForename
        '
        Me.AbsForename.DisplayIndex = 2
        Me.AbsForename.Text = "Forename"
        '
        'AbsSurname
        '
        Me.AbsSurname.DisplayIndex = 3
        Me.AbsSurname.Text = "Surname"
        '
        'AbsRule
        '
        Me.AbsRule.DisplayIndex = 4
        Me.AbsRule.Text = "Rule"
        '
        'AbsReportItem
        '
        Me.AbsReportItem.DisplayIndex = 5
        Me.AbsReportItem.Text = "Report Item"
        '
        'RolErrorCode
        '
        Me.RolErrorCode.DisplayIndex = 0
        Me.RolErrorCode.Text = "Error Code"
        '
        'RolEmpID
        '
        Me.RolEmpID.DisplayIndex = 1
        Me.RolEmpID.Text = "Employee Ref"
        '
        'RolForename
        '
        Me.RolForename.DisplayIndex = 2
        Me.RolForename.Text = "Forename"
        '
        'RolSurname
        '
        Me.RolSurname.DisplayIndex = 3
        Me.RolSurname.Text = "Surname"
        '
        'RolRule
        '
        Me.RolRule.DisplayIndex = 4
        Me.RolRule.Text = "Rule"
        '
        'RolReportItem
        '
        Me.RolReportItem.DisplayIndex = 5
        Me.RolReportItem.Text = "Report Item"
        '
        'PayErrorCode
        '
        Me.PayErrorCode.DisplayIndex = 0
        Me.PayErrorCode.Text = "Error Code"
        '
        'PayEmpID
        '
        Me.PayEmpID.DisplayIndex = 1
        Me.PayEmpID.Text = "Employee Ref"
        '
        'PayForename
        '
        Me.PayForename.DisplayIndex = 2
        Me.PayForename.Text = "Forename"
        '
        'PaySurname
        '
        Me.PaySurname.DisplayIndex = 3
        Me.PaySurname.Text = "Surname"
        '
        'PayRule
        '
        Me.PayRule.DisplayIndex = 4
        Me.PayRule.Text = "Rule"
        '
        'PayReportItem
        '
        Me.PayReportItem.DisplayIndex = 5
        Me.PayReportItem.Text = "Report Item"
        '
        'ConErrorCode
        '
        Me.ConErrorCode.DisplayIndex = 0
        Me.ConErrorCode.Text = "Error Code"
        '
        'ConEmpId
        '
        Me.ConEmpId.DisplayIndex = 1
        Me.ConEmpId.Text = "Employee Ref"
        '
        'ConForename
        '
        Me.ConForename.DisplayIndex = 2
        Me.ConForename.Text = "Forename"
        '
        'ConSurname
        '
        Me.ConSurname.DisplayIndex = 3
        Me.ConSurname.Text = "Surname"
        '
        'ConRule
        '
        Me.ConRule.DisplayIndex = 5
        Me.ConRule.Text = "Rule"
        '
        'ConReportItem
        '
        Me.ConReportItem.DisplayIndex = 4
        Me.ConReportItem.Text = "Report Item"
        '
        'ErrorCode
        '
        Me.ErrorCode.DisplayIndex = 0
        Me.ErrorCode.Text = "Error Code"
        '
        'EmpID
        '
        Me.EmpID.DisplayIndex = 1
        Me.EmpID.Text = "Employee Ref."
        '
        'Forename
        '
        Me.Forename.DisplayIndex = 2
        Me.Forename.Text = "Forename"
        '
        'Surname
        '
        Me.Surname.DisplayIndex = 3
        Me.Surname.Text = "Surname"
        '
        'Rule
        '
        Me.Rule.DisplayIndex = 4
        Me.Rule.Text = "Rule"
        '
        'ReportItem
        '
        Me.ReportItem.DisplayIndex = 5
        Me.ReportItem.Text = "Report Item"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 0)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(133, 30)
        Me.ProgressBar1.TabIndex = 1
        Me.ProgressBar1.Text = "ProgressBar1"
        '
        'ControlContainer
        '
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl1)
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl3)
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl4)
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl5)
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl6)
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl7)
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl8)
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl9)
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl10)
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl2)
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl11)
        Me.ControlContainer.Controls.Add(Me.UltraExplorerBarContainerControl12)
        Me.ControlContainer.Dock = System.Windows.Forms.DockStyle.Fill
        UltraExplorerBarGroup1.Container = Me.UltraExplorerBarContainerControl2
        UltraExplorerBarGroup1.Settings.ContainerHeight = 141
        UltraExplorerBarGroup1.Text = "School Parameters"
        UltraExplorerBarGroup2.Container = Me.UltraExplorerBarContainerControl1
        UltraExplorerBarGroup2.Expanded = False
        UltraExplorerBarItem1.Text = "New Item"
        UltraExplorerBarGroup2.Items.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarItem() {UltraExplorerBarItem1})
        UltraExplorerBarGroup2.Settings.ContainerHeight = 390
        UltraExplorerBarGroup2.Text = "Data Mapping"
        UltraExplorerBarGroup3.Container = Me.UltraExplorerBarContainerControl3
        UltraExplorerBarGroup3.Expanded = False
        UltraExplorerBarGroup3.Settings.ContainerHeight = 335
        UltraExplorerBarGroup3.Text = "Staff Issues"
        UltraExplorerBarGroup4.Container = Me.UltraExplorerBarContainerControl4
        UltraExplorerBarGroup4.Expanded = False
        UltraExplorerBarGroup4.Settings.ContainerHeight = 277
        UltraExplorerBarGroup4.Text = "Contract Issues"
        UltraExplorerBarGroup5.Container = Me.UltraExplorerBarContainerControl5
        UltraExplorerBarGroup5.Expanded = False
        UltraExplorerBarGroup5.Settings.ContainerHeight = 252
        UltraExplorerBarGroup5.Text = "Payment Issues"
        UltraExplorerBarGroup6.Container = Me.UltraExplorerBarContainerControl6
        UltraExplorerBarGroup6.Expanded = False
        UltraExplorerBarGroup6.Settings.ContainerHeight = 259
        UltraExplorerBarGroup6.Text = "Role Issues"
        UltraExplorerBarGroup7.Container = Me.UltraExplorerBarContainerControl7
        UltraExplorerBarGroup7.Expanded = False
        UltraExplorerBarGroup7.Settings.ContainerHeight = 275
        UltraExplorerBarGroup7.Text = "Absence Issues"
        UltraExplorerBarGroup8.Container = Me.UltraExplorerBarContainerControl8
        UltraExplorerBarGroup8.Expanded = False
        UltraExplorerBarGroup8.Settings.ContainerHeight = 261
        UltraExplorerBarGroup8.Text = "Curriculum Issues"
        UltraExplorerBarGroup9.Container = Me.UltraExplorerBarContainerControl9
        UltraExplorerBarGroup9.Expanded = False
        UltraExplorerBarGroup9.Settings.ContainerHeight = 280
        UltraExplorerBarGroup9.Text = "Qualification Issues"
        UltraExplorerBarGroup10.Container = Me.UltraExplorerBarContainerControl11
        UltraExplorerBarGroup10.Expanded = False
        UltraExplorerBarGroup10.Settings.ContainerHeight = 260
        UltraExplorerBarGroup10.Text = "Vacancy Issues"
        UltraExplorerBarGroup11.Container = Me.UltraExplorerBarContainerControl10
        UltraExplorerBarGroup11.Expanded = False
        UltraExplorerBarGroup11.Settings.ContainerHeight = 249
        UltraExplorerBarGroup11.Text = "General Issues"
        UltraExplorerBarGroup12.Container = Me.UltraExplorerBarContainerControl12
        UltraExplorerBarGroup12.Expanded = False
        UltraExplorerBarGroup12.Settings.ContainerHeight = 249
        UltraExplorerBarGroup12.Text = "Excluded from Report"
        Me.ControlContainer.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3, UltraExplorerBarGroup4, UltraExplorerBarGroup5, UltraExplorerBarGroup6, UltraExplorerBarGroup7, UltraExplorerBarGroup8, UltraExplorerBarGroup9, UltraExplorerBarGroup10, UltraExplorerBarGroup11, UltraExplorerBarGroup12})
        Me.ControlContainer.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.ControlContainer
        Me.ControlContainer.Location = New System.Drawing.Point(0, 0)
        Me.ControlContainer.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ControlContainer.Name = "ControlContainer"
        Me.ControlContainer.Size = New System.Drawing.Size(1121, 1100)
        Me.ControlContainer.TabIndex = 3
        '
        'frmCheckData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1121, 1100)
        Me.Controls.Add(Me.ControlContainer)
        Me.Controls.Add(Me.ProgressBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmCheckData"
        Me.Text = "frmCheckData"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Controls.SetChildIndex(Me.ProgressBar1, 0)
        Me.Controls.SetChildIndex(Me.ControlGroups, 0)
        Me.Controls.SetChildIndex(Me.ControlContainer, 0)
        CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExplorerBarContainerControl2.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl2.PerformLayout()
        Me.UltraExplorerBarContainerControl1.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl1.PerformLayout()
        Me.UltraExplorerBarContainerControl3.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl3.PerformLayout()
        Me.UltraExplorerBarContainerControl4.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl4.PerformLayout()
        Me.UltraExplorerBarContainerControl5.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl5.PerformLayout()
        Me.UltraExplorerBarContainerControl6.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl6.PerformLayout()
        Me.UltraExplorerBarContainerControl7.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl7.PerformLayout()
        Me.UltraExplorerBarContainerControl8.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl8.PerformLayout()
        Me.UltraExplorerBarContainerControl9.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl9.PerformLayout()
        Me.UltraExplorerBarContainerControl11.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl11.PerformLayout()
        Me.UltraExplorerBarContainerControl10.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl10.PerformLayout()
        Me.UltraExplorerBarContainerControl12.ResumeLayout(False)
        Me.UltraExplorerBarContainerControl12.PerformLayout()
        CType(Me.ControlContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ControlContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GenErrorCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents GenEmpID As System.Windows.Forms.ColumnHeader
    Friend WithEvents GenForename As System.Windows.Forms.ColumnHeader
    Friend WithEvents GenSurname As System.Windows.Forms.ColumnHeader
    Friend WithEvents GenRule As System.Windows.Forms.ColumnHeader
    Friend WithEvents GenReportItem As System.Windows.Forms.ColumnHeader
    Friend WithEvents QuaErrorCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents QuaEmpID As System.Windows.Forms.ColumnHeader
    Friend WithEvents QuaForename As System.Windows.Forms.ColumnHeader
    Friend WithEvents QuaSurname As System.Windows.Forms.ColumnHeader
    Friend WithEvents QuaRule As System.Windows.Forms.ColumnHeader
    Friend WithEvents QuaReportItem As System.Windows.Forms.ColumnHeader
    Friend WithEvents CurErrorCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents CurEmpID As System.Windows.Forms.ColumnHeader
    Friend WithEvents CurForename As System.Windows.Forms.ColumnHeader
    Friend WithEvents CurSurname As System.Windows.Forms.ColumnHeader
    Friend WithEvents CurRule As System.Windows.Forms.ColumnHeader
    Friend WithEvents CurReportItem As System.Windows.Forms.ColumnHeader
    Friend WithEvents AbsErrorCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents AbsEmpID As System.Windows.Forms.ColumnHeader
    Friend WithEvents AbsForename As System.Windows.Forms.ColumnHeader
    Friend WithEvents AbsSurname As System.Windows.Forms.ColumnHeader
    Friend WithEvents AbsRule As System.Windows.Forms.ColumnHeader
    Friend WithEvents AbsReportItem As System.Windows.Forms.ColumnHeader
    Friend WithEvents RolErrorCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents RolEmpID As System.Windows.Forms.ColumnHeader
    Friend WithEvents RolForename As System.Windows.Forms.ColumnHeader
    Friend WithEvents RolSurname As System.Windows.Forms.ColumnHeader
    Friend WithEvents RolRule As System.Windows.Forms.ColumnHeader
    Friend WithEvents RolReportItem As System.Windows.Forms.ColumnHeader
    Friend WithEvents PayErrorCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents PayEmpID As System.Windows.Forms.ColumnHeader
    Friend WithEvents PayForename As System.Windows.Forms.ColumnHeader
    Friend WithEvents PaySurname As System.Windows.Forms.ColumnHeader
    Friend WithEvents PayRule As System.Windows.Forms.ColumnHeader
    Friend WithEvents PayReportItem As System.Windows.Forms.ColumnHeader
    Friend WithEvents ConErrorCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents ConEmpId As System.Windows.Forms.ColumnHeader
    Friend WithEvents ConForename As System.Windows.Forms.ColumnHeader
    Friend WithEvents ConSurname As System.Windows.Forms.ColumnHeader
    Friend WithEvents ConRule As System.Windows.Forms.ColumnHeader
    Friend WithEvents ConReportItem As System.Windows.Forms.ColumnHeader
    Friend WithEvents ErrorCode As System.Windows.Forms.ColumnHeader
    Friend WithEvents EmpID As System.Windows.Forms.ColumnHeader
    Friend WithEvents Forename As System.Windows.Forms.ColumnHeader
    Friend WithEvents Surname As System.Windows.Forms.ColumnHeader
    Friend WithEvents Rule As System.Windows.Forms.ColumnHeader
    Friend WithEvents ReportItem As System.Windows.Forms.ColumnHeader
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ControlContainer As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBar
    Friend WithEvents UltraExplorerBarContainerControl1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lstAbsCheck As System.Windows.Forms.ListView
    Friend WithEvents lblCBDS As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents UltraExplorerBarContainerControl3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblStaffErrors As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lstStaffIssues As System.Windows.Forms.ListView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents UltraExplorerBarContainerControl4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblConErrors As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lstContractIssues As System.Windows.Forms.ListView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents UltraExplorerBarContainerControl5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblPayErrors As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lstPaymentIssues As System.Windows.Forms.ListView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents UltraExplorerBarContainerControl6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblRoleErrors As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lstRoleIssues As System.Windows.Forms.ListView
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents UltraExplorerBarContainerControl7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblAbsErrors As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lstAbsenceIssues As System.Windows.Forms.ListView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents UltraExplorerBarContainerControl8 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblCurErrors As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lstCurriculumIssues As System.Windows.Forms.ListView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents UltraExplorerBarContainerControl9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblQuaErrors As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lstQualificationIssues As System.Windows.Forms.ListView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents UltraExplorerBarContainerControl10 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblGenErrors As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lstGeneralIssues As System.Windows.Forms.ListView
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents UltraExplorerBarContainerControl2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents xrefLoc As JSLibrary.DrarovikXref
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents UltraExplorerBarContainerControl11 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblVacErrors As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lstVacancyIssues As System.Windows.Forms.ListView
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents btnPrintSummary As System.Windows.Forms.Button
    Friend WithEvents UltraExplorerBarContainerControl12 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lstNotInReport As System.Windows.Forms.ListView
    Friend WithEvents lblProgress As Label
End Class
