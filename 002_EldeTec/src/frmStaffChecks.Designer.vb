<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmStaffChecks
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.gbCollection = New System.Windows.Forms.GroupBox()
        Me.btnCheck = New System.Windows.Forms.Button()
        Me.cmbLocation = New System.Windows.Forms.ComboBox()
        Me.lblYear = New System.Windows.Forms.Label()
        Me.cmbYears = New System.Windows.Forms.ComboBox()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.gbFilters = New System.Windows.Forms.GroupBox()
        Me.txtFilterReportItem = New System.Windows.Forms.TextBox()
        Me.lblFilterReportItem = New System.Windows.Forms.Label()
        Me.txtFilterSurname = New System.Windows.Forms.TextBox()
        Me.lblFilterSurname = New System.Windows.Forms.Label()
        Me.txtFilterForename = New System.Windows.Forms.TextBox()
        Me.lblFilterForename = New System.Windows.Forms.Label()
        Me.txtFilterErrorMessage = New System.Windows.Forms.TextBox()
        Me.lblFilterErrorMessage = New System.Windows.Forms.Label()
        Me.txtFilterEmpId = New System.Windows.Forms.TextBox()
        Me.lblFilterEmpId = New System.Windows.Forms.Label()
        Me.btnClearFilters = New System.Windows.Forms.Button()
        Me.btnFilter = New System.Windows.Forms.Button()
        Me.txtFilterErrorCode = New System.Windows.Forms.TextBox()
        Me.lblFilterErrorCode = New System.Windows.Forms.Label()
        Me.gbSummary = New System.Windows.Forms.GroupBox()
        Me.lblTotalEmployeeCount = New System.Windows.Forms.Label()
        Me.lblTotalEmployees = New System.Windows.Forms.Label()
        Me.lblPercentage = New System.Windows.Forms.Label()
        Me.lblPercentageComplete = New System.Windows.Forms.Label()
        Me.lblErrorCount = New System.Windows.Forms.Label()
        Me.lblTotalErrors = New System.Windows.Forms.Label()
        Me.gbFunctions = New System.Windows.Forms.GroupBox()
        Me.btnUpdateDefinitions = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnResetCompletionStatus = New System.Windows.Forms.Button()
        Me.dgvErrors = New System.Windows.Forms.DataGridView()
        Me.tlpMain.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.gbCollection.SuspendLayout()
        Me.gbFilters.SuspendLayout()
        Me.gbSummary.SuspendLayout()
        Me.gbFunctions.SuspendLayout()
        CType(Me.dgvErrors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tlpMain
        '
        Me.tlpMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpMain.AutoScroll = True
        Me.tlpMain.AutoScrollMargin = New System.Drawing.Size(5, 5)
        Me.tlpMain.AutoScrollMinSize = New System.Drawing.Size(5, 5)
        Me.tlpMain.AutoSize = True
        Me.tlpMain.ColumnCount = 1
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.tlpMain.Controls.Add(Me.dgvErrors, 0, 1)
        Me.tlpMain.Location = New System.Drawing.Point(15, 18)
        Me.tlpMain.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 2
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tlpMain.Size = New System.Drawing.Size(1906, 859)
        Me.tlpMain.TabIndex = 23
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.gbCollection)
        Me.FlowLayoutPanel1.Controls.Add(Me.gbFilters)
        Me.FlowLayoutPanel1.Controls.Add(Me.gbSummary)
        Me.FlowLayoutPanel1.Controls.Add(Me.gbFunctions)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(4, 5)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(1898, 210)
        Me.FlowLayoutPanel1.TabIndex = 23
        '
        'gbCollection
        '
        Me.gbCollection.Controls.Add(Me.btnCheck)
        Me.gbCollection.Controls.Add(Me.cmbLocation)
        Me.gbCollection.Controls.Add(Me.lblYear)
        Me.gbCollection.Controls.Add(Me.cmbYears)
        Me.gbCollection.Controls.Add(Me.lblLocation)
        Me.gbCollection.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbCollection.Location = New System.Drawing.Point(4, 5)
        Me.gbCollection.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbCollection.Name = "gbCollection"
        Me.gbCollection.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbCollection.Size = New System.Drawing.Size(432, 200)
        Me.gbCollection.TabIndex = 22
        Me.gbCollection.TabStop = False
        Me.gbCollection.Text = "Collection"
        '
        'btnCheck
        '
        Me.btnCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCheck.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCheck.Location = New System.Drawing.Point(333, 132)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(84, 45)
        Me.btnCheck.TabIndex = 11
        Me.btnCheck.Text = "Check"
        Me.btnCheck.UseVisualStyleBackColor = True
        '
        'cmbLocation
        '
        Me.cmbLocation.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbLocation.FormattingEnabled = True
        Me.cmbLocation.Location = New System.Drawing.Point(124, 91)
        Me.cmbLocation.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmbLocation.Name = "cmbLocation"
        Me.cmbLocation.Size = New System.Drawing.Size(290, 22)
        Me.cmbLocation.TabIndex = 10
        '
        'lblYear
        '
        Me.lblYear.AutoSize = True
        Me.lblYear.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYear.Location = New System.Drawing.Point(10, 52)
        Me.lblYear.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblYear.Name = "lblYear"
        Me.lblYear.Size = New System.Drawing.Size(32, 14)
        Me.lblYear.TabIndex = 4
        Me.lblYear.Text = "Year"
        '
        'cmbYears
        '
        Me.cmbYears.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbYears.FormattingEnabled = True
        Me.cmbYears.Location = New System.Drawing.Point(124, 49)
        Me.cmbYears.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmbYears.Name = "cmbYears"
        Me.cmbYears.Size = New System.Drawing.Size(128, 22)
        Me.cmbYears.TabIndex = 9
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.Location = New System.Drawing.Point(10, 94)
        Me.lblLocation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(53, 14)
        Me.lblLocation.TabIndex = 10
        Me.lblLocation.Text = "Location"
        '
        'gbFilters
        '
        Me.gbFilters.Controls.Add(Me.txtFilterReportItem)
        Me.gbFilters.Controls.Add(Me.lblFilterReportItem)
        Me.gbFilters.Controls.Add(Me.txtFilterSurname)
        Me.gbFilters.Controls.Add(Me.lblFilterSurname)
        Me.gbFilters.Controls.Add(Me.txtFilterForename)
        Me.gbFilters.Controls.Add(Me.lblFilterForename)
        Me.gbFilters.Controls.Add(Me.txtFilterErrorMessage)
        Me.gbFilters.Controls.Add(Me.lblFilterErrorMessage)
        Me.gbFilters.Controls.Add(Me.txtFilterEmpId)
        Me.gbFilters.Controls.Add(Me.lblFilterEmpId)
        Me.gbFilters.Controls.Add(Me.btnClearFilters)
        Me.gbFilters.Controls.Add(Me.btnFilter)
        Me.gbFilters.Controls.Add(Me.txtFilterErrorCode)
        Me.gbFilters.Controls.Add(Me.lblFilterErrorCode)
        Me.gbFilters.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFilters.Location = New System.Drawing.Point(444, 5)
        Me.gbFilters.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbFilters.Name = "gbFilters"
        Me.gbFilters.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbFilters.Size = New System.Drawing.Size(872, 200)
        Me.gbFilters.TabIndex = 23
        Me.gbFilters.TabStop = False
        Me.gbFilters.Text = "Filters"
        '
        'txtFilterReportItem
        '
        Me.txtFilterReportItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterReportItem.Location = New System.Drawing.Point(232, 152)
        Me.txtFilterReportItem.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFilterReportItem.Name = "txtFilterReportItem"
        Me.txtFilterReportItem.Size = New System.Drawing.Size(148, 22)
        Me.txtFilterReportItem.TabIndex = 17
        '
        'lblFilterReportItem
        '
        Me.lblFilterReportItem.AutoSize = True
        Me.lblFilterReportItem.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterReportItem.Location = New System.Drawing.Point(14, 155)
        Me.lblFilterReportItem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilterReportItem.Name = "lblFilterReportItem"
        Me.lblFilterReportItem.Size = New System.Drawing.Size(74, 14)
        Me.lblFilterReportItem.TabIndex = 25
        Me.lblFilterReportItem.Text = "Report Item"
        '
        'txtFilterSurname
        '
        Me.txtFilterSurname.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterSurname.Location = New System.Drawing.Point(232, 112)
        Me.txtFilterSurname.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFilterSurname.Name = "txtFilterSurname"
        Me.txtFilterSurname.Size = New System.Drawing.Size(148, 22)
        Me.txtFilterSurname.TabIndex = 16
        '
        'lblFilterSurname
        '
        Me.lblFilterSurname.AutoSize = True
        Me.lblFilterSurname.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterSurname.Location = New System.Drawing.Point(14, 115)
        Me.lblFilterSurname.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilterSurname.Name = "lblFilterSurname"
        Me.lblFilterSurname.Size = New System.Drawing.Size(55, 14)
        Me.lblFilterSurname.TabIndex = 23
        Me.lblFilterSurname.Text = "Surname"
        '
        'txtFilterForename
        '
        Me.txtFilterForename.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterForename.Location = New System.Drawing.Point(232, 71)
        Me.txtFilterForename.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFilterForename.Name = "txtFilterForename"
        Me.txtFilterForename.Size = New System.Drawing.Size(148, 22)
        Me.txtFilterForename.TabIndex = 15
        '
        'lblFilterForename
        '
        Me.lblFilterForename.AutoSize = True
        Me.lblFilterForename.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterForename.Location = New System.Drawing.Point(14, 74)
        Me.lblFilterForename.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilterForename.Name = "lblFilterForename"
        Me.lblFilterForename.Size = New System.Drawing.Size(61, 14)
        Me.lblFilterForename.TabIndex = 21
        Me.lblFilterForename.Text = "Forename"
        '
        'txtFilterErrorMessage
        '
        Me.txtFilterErrorMessage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterErrorMessage.Location = New System.Drawing.Point(572, 74)
        Me.txtFilterErrorMessage.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFilterErrorMessage.Name = "txtFilterErrorMessage"
        Me.txtFilterErrorMessage.Size = New System.Drawing.Size(289, 22)
        Me.txtFilterErrorMessage.TabIndex = 19
        '
        'lblFilterErrorMessage
        '
        Me.lblFilterErrorMessage.AutoSize = True
        Me.lblFilterErrorMessage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterErrorMessage.Location = New System.Drawing.Point(408, 77)
        Me.lblFilterErrorMessage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilterErrorMessage.Name = "lblFilterErrorMessage"
        Me.lblFilterErrorMessage.Size = New System.Drawing.Size(83, 14)
        Me.lblFilterErrorMessage.TabIndex = 19
        Me.lblFilterErrorMessage.Text = "Error Message"
        '
        'txtFilterEmpId
        '
        Me.txtFilterEmpId.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterEmpId.Location = New System.Drawing.Point(232, 29)
        Me.txtFilterEmpId.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFilterEmpId.Name = "txtFilterEmpId"
        Me.txtFilterEmpId.Size = New System.Drawing.Size(148, 22)
        Me.txtFilterEmpId.TabIndex = 14
        '
        'lblFilterEmpId
        '
        Me.lblFilterEmpId.AutoSize = True
        Me.lblFilterEmpId.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterEmpId.Location = New System.Drawing.Point(14, 32)
        Me.lblFilterEmpId.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilterEmpId.Name = "lblFilterEmpId"
        Me.lblFilterEmpId.Size = New System.Drawing.Size(120, 14)
        Me.lblFilterEmpId.TabIndex = 12
        Me.lblFilterEmpId.Text = "Employee Reference"
        '
        'btnClearFilters
        '
        Me.btnClearFilters.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClearFilters.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearFilters.Location = New System.Drawing.Point(780, 145)
        Me.btnClearFilters.Name = "btnClearFilters"
        Me.btnClearFilters.Size = New System.Drawing.Size(84, 45)
        Me.btnClearFilters.TabIndex = 21
        Me.btnClearFilters.Text = "Clear"
        Me.btnClearFilters.UseVisualStyleBackColor = True
        '
        'btnFilter
        '
        Me.btnFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFilter.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFilter.Location = New System.Drawing.Point(690, 145)
        Me.btnFilter.Name = "btnFilter"
        Me.btnFilter.Size = New System.Drawing.Size(84, 45)
        Me.btnFilter.TabIndex = 20
        Me.btnFilter.Text = "Filter"
        Me.btnFilter.UseVisualStyleBackColor = True
        '
        'txtFilterErrorCode
        '
        Me.txtFilterErrorCode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFilterErrorCode.Location = New System.Drawing.Point(572, 29)
        Me.txtFilterErrorCode.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtFilterErrorCode.Name = "txtFilterErrorCode"
        Me.txtFilterErrorCode.Size = New System.Drawing.Size(148, 22)
        Me.txtFilterErrorCode.TabIndex = 18
        '
        'lblFilterErrorCode
        '
        Me.lblFilterErrorCode.AutoSize = True
        Me.lblFilterErrorCode.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilterErrorCode.Location = New System.Drawing.Point(408, 34)
        Me.lblFilterErrorCode.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilterErrorCode.Name = "lblFilterErrorCode"
        Me.lblFilterErrorCode.Size = New System.Drawing.Size(65, 14)
        Me.lblFilterErrorCode.TabIndex = 17
        Me.lblFilterErrorCode.Text = "Error Code"
        '
        'gbSummary
        '
        Me.gbSummary.Controls.Add(Me.lblTotalEmployeeCount)
        Me.gbSummary.Controls.Add(Me.lblTotalEmployees)
        Me.gbSummary.Controls.Add(Me.lblPercentage)
        Me.gbSummary.Controls.Add(Me.lblPercentageComplete)
        Me.gbSummary.Controls.Add(Me.lblErrorCount)
        Me.gbSummary.Controls.Add(Me.lblTotalErrors)
        Me.gbSummary.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbSummary.Location = New System.Drawing.Point(1324, 5)
        Me.gbSummary.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbSummary.Name = "gbSummary"
        Me.gbSummary.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbSummary.Size = New System.Drawing.Size(300, 200)
        Me.gbSummary.TabIndex = 24
        Me.gbSummary.TabStop = False
        Me.gbSummary.Text = "Summary"
        '
        'lblTotalEmployeeCount
        '
        Me.lblTotalEmployeeCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalEmployeeCount.AutoSize = True
        Me.lblTotalEmployeeCount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalEmployeeCount.Location = New System.Drawing.Point(222, 112)
        Me.lblTotalEmployeeCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalEmployeeCount.Name = "lblTotalEmployeeCount"
        Me.lblTotalEmployeeCount.Size = New System.Drawing.Size(15, 14)
        Me.lblTotalEmployeeCount.TabIndex = 14
        Me.lblTotalEmployeeCount.Text = "0"
        '
        'lblTotalEmployees
        '
        Me.lblTotalEmployees.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalEmployees.AutoSize = True
        Me.lblTotalEmployees.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalEmployees.Location = New System.Drawing.Point(9, 112)
        Me.lblTotalEmployees.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalEmployees.Name = "lblTotalEmployees"
        Me.lblTotalEmployees.Size = New System.Drawing.Size(97, 14)
        Me.lblTotalEmployees.TabIndex = 13
        Me.lblTotalEmployees.Text = "Total Employees"
        '
        'lblPercentage
        '
        Me.lblPercentage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPercentage.AutoSize = True
        Me.lblPercentage.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercentage.Location = New System.Drawing.Point(222, 74)
        Me.lblPercentage.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPercentage.Name = "lblPercentage"
        Me.lblPercentage.Size = New System.Drawing.Size(15, 14)
        Me.lblPercentage.TabIndex = 12
        Me.lblPercentage.Text = "0"
        '
        'lblPercentageComplete
        '
        Me.lblPercentageComplete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblPercentageComplete.AutoSize = True
        Me.lblPercentageComplete.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercentageComplete.Location = New System.Drawing.Point(9, 74)
        Me.lblPercentageComplete.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPercentageComplete.Name = "lblPercentageComplete"
        Me.lblPercentageComplete.Size = New System.Drawing.Size(126, 14)
        Me.lblPercentageComplete.TabIndex = 11
        Me.lblPercentageComplete.Text = "Percentage Complete"
        '
        'lblErrorCount
        '
        Me.lblErrorCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblErrorCount.AutoSize = True
        Me.lblErrorCount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrorCount.Location = New System.Drawing.Point(222, 32)
        Me.lblErrorCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblErrorCount.Name = "lblErrorCount"
        Me.lblErrorCount.Size = New System.Drawing.Size(15, 14)
        Me.lblErrorCount.TabIndex = 10
        Me.lblErrorCount.Text = "0"
        '
        'lblTotalErrors
        '
        Me.lblTotalErrors.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotalErrors.AutoSize = True
        Me.lblTotalErrors.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalErrors.Location = New System.Drawing.Point(9, 32)
        Me.lblTotalErrors.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTotalErrors.Name = "lblTotalErrors"
        Me.lblTotalErrors.Size = New System.Drawing.Size(70, 14)
        Me.lblTotalErrors.TabIndex = 9
        Me.lblTotalErrors.Text = "Total Errors"
        '
        'gbFunctions
        '
        Me.gbFunctions.Controls.Add(Me.btnUpdateDefinitions)
        Me.gbFunctions.Controls.Add(Me.btnExport)
        Me.gbFunctions.Controls.Add(Me.btnResetCompletionStatus)
        Me.gbFunctions.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbFunctions.Location = New System.Drawing.Point(1632, 5)
        Me.gbFunctions.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbFunctions.Name = "gbFunctions"
        Me.gbFunctions.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.gbFunctions.Size = New System.Drawing.Size(255, 200)
        Me.gbFunctions.TabIndex = 25
        Me.gbFunctions.TabStop = False
        Me.gbFunctions.Text = "Functions"
        '
        'btnUpdateDefinitions
        '
        Me.btnUpdateDefinitions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateDefinitions.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpdateDefinitions.Location = New System.Drawing.Point(8, 135)
        Me.btnUpdateDefinitions.Name = "btnUpdateDefinitions"
        Me.btnUpdateDefinitions.Size = New System.Drawing.Size(237, 42)
        Me.btnUpdateDefinitions.TabIndex = 13
        Me.btnUpdateDefinitions.Text = "Update Definitions"
        Me.btnUpdateDefinitions.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExport.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExport.Location = New System.Drawing.Point(8, 83)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(237, 42)
        Me.btnExport.TabIndex = 12
        Me.btnExport.Text = "Export Data Grid"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnResetCompletionStatus
        '
        Me.btnResetCompletionStatus.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResetCompletionStatus.Location = New System.Drawing.Point(9, 29)
        Me.btnResetCompletionStatus.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnResetCompletionStatus.Name = "btnResetCompletionStatus"
        Me.btnResetCompletionStatus.Size = New System.Drawing.Size(237, 45)
        Me.btnResetCompletionStatus.TabIndex = 0
        Me.btnResetCompletionStatus.Text = "Reset Completion Status"
        Me.btnResetCompletionStatus.UseVisualStyleBackColor = True
        '
        'dgvErrors
        '
        Me.dgvErrors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvErrors.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvErrors.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvErrors.Location = New System.Drawing.Point(4, 225)
        Me.dgvErrors.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dgvErrors.Name = "dgvErrors"
        Me.dgvErrors.RowHeadersWidth = 62
        Me.dgvErrors.Size = New System.Drawing.Size(1898, 629)
        Me.dgvErrors.TabIndex = 24
        '
        'frmStaffChecks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(1924, 889)
        Me.Controls.Add(Me.tlpMain)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "frmStaffChecks"
        Me.Text = FORM_TITLE
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.gbCollection.ResumeLayout(False)
        Me.gbCollection.PerformLayout()
        Me.gbFilters.ResumeLayout(False)
        Me.gbFilters.PerformLayout()
        Me.gbSummary.ResumeLayout(False)
        Me.gbSummary.PerformLayout()
        Me.gbFunctions.ResumeLayout(False)
        CType(Me.dgvErrors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tlpMain As TableLayoutPanel
    Friend WithEvents dgvErrors As DataGridView
    Friend WithEvents FlowLayoutPanel1 As FlowLayoutPanel
    Friend WithEvents gbCollection As GroupBox
    Friend WithEvents btnExport As Button
    Friend WithEvents btnCheck As Button
    Friend WithEvents cmbLocation As ComboBox
    Friend WithEvents lblYear As Label
    Friend WithEvents cmbYears As ComboBox
    Friend WithEvents lblLocation As Label
    Friend WithEvents gbFilters As GroupBox
    Friend WithEvents gbSummary As GroupBox
    Friend WithEvents lblErrorCount As Label
    Friend WithEvents lblTotalErrors As Label
    Friend WithEvents txtFilterReportItem As TextBox
    Friend WithEvents lblFilterReportItem As Label
    Friend WithEvents txtFilterSurname As TextBox
    Friend WithEvents lblFilterSurname As Label
    Friend WithEvents txtFilterForename As TextBox
    Friend WithEvents lblFilterForename As Label
    Friend WithEvents txtFilterErrorMessage As TextBox
    Friend WithEvents lblFilterErrorMessage As Label
    Friend WithEvents txtFilterEmpId As TextBox
    Friend WithEvents lblFilterEmpId As Label
    Friend WithEvents btnClearFilters As Button
    Friend WithEvents btnFilter As Button
    Friend WithEvents txtFilterErrorCode As TextBox
    Friend WithEvents lblFilterErrorCode As Label
    Friend WithEvents gbFunctions As GroupBox
    Friend WithEvents btnResetCompletionStatus As Button
    Friend WithEvents lblPercentage As Label
    Friend WithEvents lblPercentageComplete As Label
    Friend WithEvents lblTotalEmployeeCount As Label
    Friend WithEvents lblTotalEmployees As Label
    Friend WithEvents btnUpdateDefinitions As Button
End Class
