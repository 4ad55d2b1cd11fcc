<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSummary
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
		Dim UltraExplorerBarGroup1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
		Dim UltraExplorerBarGroup2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup()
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
		Me.UltraExplorerBarContainerControl1 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.lblEstab = New System.Windows.Forms.Label()
		Me.lblLEA = New System.Windows.Forms.Label()
		Me.lblRefDate = New System.Windows.Forms.Label()
		Me.lblSubYear = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.UltraExplorerBarContainerControl2 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.lblOtherCon = New System.Windows.Forms.Label()
		Me.lblFixedCon = New System.Windows.Forms.Label()
		Me.lblPermCon = New System.Windows.Forms.Label()
		Me.lblStaffNoOpen = New System.Windows.Forms.Label()
		Me.lblStaffThreeOpen = New System.Windows.Forms.Label()
		Me.lblStaffTwoOpen = New System.Windows.Forms.Label()
		Me.lblStaffOneOpen = New System.Windows.Forms.Label()
		Me.lblFemales = New System.Windows.Forms.Label()
		Me.lblMales = New System.Windows.Forms.Label()
		Me.lblTotalStaff = New System.Windows.Forms.Label()
		Me.Label16 = New System.Windows.Forms.Label()
		Me.Label15 = New System.Windows.Forms.Label()
		Me.Label14 = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.UltraExplorerBarContainerControl15 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.lblHLTAFALSE = New System.Windows.Forms.Label()
		Me.lblHLTATRUE = New System.Windows.Forms.Label()
		Me.lblEYTSFALSE = New System.Windows.Forms.Label()
		Me.lblEYTSTRUE = New System.Windows.Forms.Label()
		Me.lblQTLSFALSE = New System.Windows.Forms.Label()
		Me.lblQTLSTRUE = New System.Windows.Forms.Label()
		Me.lblQTSFALSE = New System.Windows.Forms.Label()
		Me.lblQTSTRUE = New System.Windows.Forms.Label()
		Me.Label38 = New System.Windows.Forms.Label()
		Me.Label37 = New System.Windows.Forms.Label()
		Me.Label36 = New System.Windows.Forms.Label()
		Me.Label35 = New System.Windows.Forms.Label()
		Me.Label34 = New System.Windows.Forms.Label()
		Me.Label33 = New System.Windows.Forms.Label()
		Me.Label32 = New System.Windows.Forms.Label()
		Me.Label31 = New System.Windows.Forms.Label()
		Me.Label30 = New System.Windows.Forms.Label()
		Me.UltraExplorerBarContainerControl4 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.lblStaffHLTA = New System.Windows.Forms.Label()
		Me.lblStaffEYTS = New System.Windows.Forms.Label()
		Me.lblStaffQTLS = New System.Windows.Forms.Label()
		Me.lblStaffQTS = New System.Windows.Forms.Label()
		Me.lblStaffEth = New System.Windows.Forms.Label()
		Me.lblStaffDOB = New System.Windows.Forms.Label()
		Me.lblStaffNI = New System.Windows.Forms.Label()
		Me.Label23 = New System.Windows.Forms.Label()
		Me.Label22 = New System.Windows.Forms.Label()
		Me.Label21 = New System.Windows.Forms.Label()
		Me.Label20 = New System.Windows.Forms.Label()
		Me.Label19 = New System.Windows.Forms.Label()
		Me.Label18 = New System.Windows.Forms.Label()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.UltraExplorerBarContainerControl3 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.lblConZeroHour = New System.Windows.Forms.Label()
		Me.lblConNoBPorDR = New System.Windows.Forms.Label()
		Me.lblConNoBP = New System.Windows.Forms.Label()
		Me.lblConNoRoles = New System.Windows.Forms.Label()
		Me.Label27 = New System.Windows.Forms.Label()
		Me.Label26 = New System.Windows.Forms.Label()
		Me.Label25 = New System.Windows.Forms.Label()
		Me.Label24 = New System.Windows.Forms.Label()
		Me.UltraExplorerBarContainerControl5 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.grdEthnicity = New System.Windows.Forms.DataGridView()
		Me.grdQualifications = New System.Windows.Forms.DataGridView()
		Me.Label28 = New System.Windows.Forms.Label()
		Me.lblQual = New System.Windows.Forms.Label()
		Me.UltraExplorerBarContainerControl6 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.grdDisability = New System.Windows.Forms.DataGridView()
		Me.Label29 = New System.Windows.Forms.Label()
		Me.UltraExplorerBarContainerControl18 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.UltraExplorerBarContainerControl7 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.grdTeaStaffSCD = New System.Windows.Forms.DataGridView()
		Me.Label40 = New System.Windows.Forms.Label()
		Me.UltraExplorerBarContainerControl11 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.grdSupStaffSCD = New System.Windows.Forms.DataGridView()
		Me.Label54 = New System.Windows.Forms.Label()
		Me.UltraExplorerBarContainerControl9 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.grdPayReviewDates = New System.Windows.Forms.DataGridView()
		Me.Label53 = New System.Windows.Forms.Label()
		Me.UltraExplorerBarContainerControl12 = New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl()
		Me.grdAbsences = New System.Windows.Forms.DataGridView()
		Me.Label41 = New System.Windows.Forms.Label()
		Me.Button1 = New System.Windows.Forms.Button()
		Me.ComboBox1 = New System.Windows.Forms.ComboBox()
		Me.ListBox1 = New System.Windows.Forms.ListBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.Label39 = New System.Windows.Forms.Label()
		CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ControlGroups.SuspendLayout()
		Me.UltraExplorerBarContainerControl1.SuspendLayout()
		Me.UltraExplorerBarContainerControl2.SuspendLayout()
		Me.UltraExplorerBarContainerControl15.SuspendLayout()
		Me.UltraExplorerBarContainerControl4.SuspendLayout()
		Me.UltraExplorerBarContainerControl3.SuspendLayout()
		Me.UltraExplorerBarContainerControl5.SuspendLayout()
		Me.UltraExplorerBarContainerControl18.SuspendLayout()
		CType(Me.grdEthnicity, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.UltraExplorerBarContainerControl6.SuspendLayout()
		CType(Me.grdDisability, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.UltraExplorerBarContainerControl7.SuspendLayout()
		CType(Me.grdTeaStaffSCD, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.UltraExplorerBarContainerControl11.SuspendLayout()
		CType(Me.grdSupStaffSCD, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.UltraExplorerBarContainerControl9.SuspendLayout()
		CType(Me.grdPayReviewDates, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.UltraExplorerBarContainerControl12.SuspendLayout()
		CType(Me.grdAbsences, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdQualifications, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'ControlGroups
		'
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl1)
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl2)
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl3)
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl4)
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl5)
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl6)
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl7)
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl9)
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl11)
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl12)
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl15)
		Me.ControlGroups.Controls.Add(Me.UltraExplorerBarContainerControl18)
		UltraExplorerBarGroup1.Container = Me.UltraExplorerBarContainerControl1
		UltraExplorerBarGroup1.Settings.ContainerHeight = 196
		UltraExplorerBarGroup1.Text = "Summary"
		UltraExplorerBarGroup2.Container = Me.UltraExplorerBarContainerControl2
		UltraExplorerBarGroup2.Expanded = False
		UltraExplorerBarGroup2.Settings.ContainerHeight = 333
		UltraExplorerBarGroup2.Text = "Staff Records"
		UltraExplorerBarGroup3.Container = Me.UltraExplorerBarContainerControl15
		UltraExplorerBarGroup3.Expanded = False
		UltraExplorerBarGroup3.Settings.ContainerHeight = 196
		UltraExplorerBarGroup3.Text = "Staff Details"
		UltraExplorerBarGroup4.Container = Me.UltraExplorerBarContainerControl4
		UltraExplorerBarGroup4.Expanded = False
		UltraExplorerBarGroup4.Settings.ContainerHeight = 162
		UltraExplorerBarGroup4.Text = "Missing Staff Member Details"
		UltraExplorerBarGroup5.Container = Me.UltraExplorerBarContainerControl3
		UltraExplorerBarGroup5.Expanded = False
		UltraExplorerBarGroup5.Settings.ContainerHeight = 171
		UltraExplorerBarGroup5.Text = "Missing Contract Data"
		UltraExplorerBarGroup6.Container = Me.UltraExplorerBarContainerControl5
		UltraExplorerBarGroup6.Expanded = False
		UltraExplorerBarGroup6.Settings.ContainerHeight = 196
		UltraExplorerBarGroup6.Text = "Ethnicity"
		UltraExplorerBarGroup7.Container = Me.UltraExplorerBarContainerControl6
		UltraExplorerBarGroup7.Expanded = False
		UltraExplorerBarGroup7.Settings.ContainerHeight = 196
		UltraExplorerBarGroup7.Text = "Disability"
		UltraExplorerBarGroup8.Container = Me.UltraExplorerBarContainerControl7
		UltraExplorerBarGroup8.Expanded = False
		UltraExplorerBarGroup8.Settings.ContainerHeight = 233
		UltraExplorerBarGroup8.Text = "Contracted Teaching Staff in service on census day"
		UltraExplorerBarGroup9.Container = Me.UltraExplorerBarContainerControl11
		UltraExplorerBarGroup9.Expanded = False
		UltraExplorerBarGroup9.Settings.ContainerHeight = 196
		UltraExplorerBarGroup9.Text = "Current Support Staff in regular service at census date"
		UltraExplorerBarGroup10.Container = Me.UltraExplorerBarContainerControl9
		UltraExplorerBarGroup10.Expanded = False
		UltraExplorerBarGroup10.Settings.ContainerHeight = 196
		UltraExplorerBarGroup10.Text = "Pay Review Dates"
		UltraExplorerBarGroup11.Container = Me.UltraExplorerBarContainerControl12
		UltraExplorerBarGroup11.Expanded = False
		UltraExplorerBarGroup11.Settings.ContainerHeight = 196
		UltraExplorerBarGroup11.Text = "Absences"
		UltraExplorerBarGroup12.Container = Me.UltraExplorerBarContainerControl18
		UltraExplorerBarGroup12.Expanded = False
		UltraExplorerBarGroup12.Settings.ContainerHeight = 196
		UltraExplorerBarGroup12.Text = "Qualification"
		Me.ControlGroups.Groups.AddRange(New Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarGroup() {UltraExplorerBarGroup1, UltraExplorerBarGroup2, UltraExplorerBarGroup3, UltraExplorerBarGroup4, UltraExplorerBarGroup5, UltraExplorerBarGroup6, UltraExplorerBarGroup7, UltraExplorerBarGroup8, UltraExplorerBarGroup9, UltraExplorerBarGroup10, UltraExplorerBarGroup11, UltraExplorerBarGroup12})
		Me.ControlGroups.GroupSettings.AllowDrag = Infragistics.Win.DefaultableBoolean.[False]
		Me.ControlGroups.GroupSettings.Style = Infragistics.Win.UltraWinExplorerBar.GroupStyle.ControlContainer
		Me.ControlGroups.ImageTransparentColor = System.Drawing.Color.White
		Me.ControlGroups.ItemSettings.ForceSerialization = True
		Me.ControlGroups.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.ControlGroups.Margins.ForceSerialization = True
		Me.ControlGroups.Size = New System.Drawing.Size(776, 841)
		Me.ControlGroups.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
		'
		'UltraExplorerBarContainerControl1
		'
		Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblEstab)
		Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblLEA)
		Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblRefDate)
		Me.UltraExplorerBarContainerControl1.Controls.Add(Me.lblSubYear)
		Me.UltraExplorerBarContainerControl1.Controls.Add(Me.Label5)
		Me.UltraExplorerBarContainerControl1.Controls.Add(Me.Label4)
		Me.UltraExplorerBarContainerControl1.Controls.Add(Me.Label3)
		Me.UltraExplorerBarContainerControl1.Controls.Add(Me.Label2)
		Me.UltraExplorerBarContainerControl1.Controls.Add(Me.Label1)
		Me.UltraExplorerBarContainerControl1.Location = New System.Drawing.Point(28, 50)
		Me.UltraExplorerBarContainerControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl1.Name = "UltraExplorerBarContainerControl1"
		Me.UltraExplorerBarContainerControl1.Size = New System.Drawing.Size(727, 196)
		Me.UltraExplorerBarContainerControl1.TabIndex = 0
		'
		'lblEstab
		'
		Me.lblEstab.AutoSize = True
		Me.lblEstab.Location = New System.Drawing.Point(147, 165)
		Me.lblEstab.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEstab.Name = "lblEstab"
		Me.lblEstab.Size = New System.Drawing.Size(47, 17)
		Me.lblEstab.TabIndex = 8
		Me.lblEstab.Text = "Label6"
		'
		'lblLEA
		'
		Me.lblLEA.AutoSize = True
		Me.lblLEA.Location = New System.Drawing.Point(147, 131)
		Me.lblLEA.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblLEA.Name = "lblLEA"
		Me.lblLEA.Size = New System.Drawing.Size(47, 17)
		Me.lblLEA.TabIndex = 7
		Me.lblLEA.Text = "Label7"
		'
		'lblRefDate
		'
		Me.lblRefDate.AutoSize = True
		Me.lblRefDate.Location = New System.Drawing.Point(147, 95)
		Me.lblRefDate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblRefDate.Name = "lblRefDate"
		Me.lblRefDate.Size = New System.Drawing.Size(69, 17)
		Me.lblRefDate.TabIndex = 6
		Me.lblRefDate.Text = "lblRefDate"
		'
		'lblSubYear
		'
		Me.lblSubYear.AutoSize = True
		Me.lblSubYear.Location = New System.Drawing.Point(147, 60)
		Me.lblSubYear.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblSubYear.Name = "lblSubYear"
		Me.lblSubYear.Size = New System.Drawing.Size(47, 17)
		Me.lblSubYear.TabIndex = 5
		Me.lblSubYear.Text = "Label6"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(4, 165)
		Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(97, 17)
		Me.Label5.TabIndex = 4
		Me.Label5.Text = "Establishment:"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(4, 131)
		Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(36, 17)
		Me.Label4.TabIndex = 3
		Me.Label4.Text = "LEA:"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(4, 95)
		Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(107, 17)
		Me.Label3.TabIndex = 2
		Me.Label3.Text = "Reference Date:"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(4, 60)
		Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(116, 17)
		Me.Label2.TabIndex = 1
		Me.Label2.Text = "Submission Year: "
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(5, 5)
		Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(600, 34)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "The following information is a reflection of the latest data check.  " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If a query or location is u" &
	"sed in the check, then the following is a reflection on that subset of data."
		'
		'UltraExplorerBarContainerControl2
		'
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblOtherCon)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblFixedCon)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblPermCon)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblStaffNoOpen)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblStaffThreeOpen)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblStaffTwoOpen)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblStaffOneOpen)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblFemales)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblMales)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.lblTotalStaff)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Label16)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Label15)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Label14)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Label13)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Label12)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Label11)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Label10)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Label9)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Label8)
		Me.UltraExplorerBarContainerControl2.Controls.Add(Me.Label7)
		Me.UltraExplorerBarContainerControl2.Location = New System.Drawing.Point(-13333, -13077)
		Me.UltraExplorerBarContainerControl2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl2.Name = "UltraExplorerBarContainerControl2"
		Me.UltraExplorerBarContainerControl2.Size = New System.Drawing.Size(688, 333)
		Me.UltraExplorerBarContainerControl2.TabIndex = 1
		Me.UltraExplorerBarContainerControl2.Visible = False
		'
		'lblOtherCon
		'
		Me.lblOtherCon.AutoSize = True
		Me.lblOtherCon.Location = New System.Drawing.Point(252, 292)
		Me.lblOtherCon.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblOtherCon.Name = "lblOtherCon"
		Me.lblOtherCon.Size = New System.Drawing.Size(55, 17)
		Me.lblOtherCon.TabIndex = 19
		Me.lblOtherCon.Text = "Label17"
		'
		'lblFixedCon
		'
		Me.lblFixedCon.AutoSize = True
		Me.lblFixedCon.Location = New System.Drawing.Point(252, 259)
		Me.lblFixedCon.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFixedCon.Name = "lblFixedCon"
		Me.lblFixedCon.Size = New System.Drawing.Size(55, 17)
		Me.lblFixedCon.TabIndex = 18
		Me.lblFixedCon.Text = "Label17"
		'
		'lblPermCon
		'
		Me.lblPermCon.AutoSize = True
		Me.lblPermCon.Location = New System.Drawing.Point(252, 226)
		Me.lblPermCon.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblPermCon.Name = "lblPermCon"
		Me.lblPermCon.Size = New System.Drawing.Size(55, 17)
		Me.lblPermCon.TabIndex = 17
		Me.lblPermCon.Text = "Label17"
		'
		'lblStaffNoOpen
		'
		Me.lblStaffNoOpen.AutoSize = True
		Me.lblStaffNoOpen.Location = New System.Drawing.Point(560, 165)
		Me.lblStaffNoOpen.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStaffNoOpen.Name = "lblStaffNoOpen"
		Me.lblStaffNoOpen.Size = New System.Drawing.Size(55, 17)
		Me.lblStaffNoOpen.TabIndex = 16
		Me.lblStaffNoOpen.Text = "Label17"
		'
		'lblStaffThreeOpen
		'
		Me.lblStaffThreeOpen.AutoSize = True
		Me.lblStaffThreeOpen.Location = New System.Drawing.Point(560, 128)
		Me.lblStaffThreeOpen.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStaffThreeOpen.Name = "lblStaffThreeOpen"
		Me.lblStaffThreeOpen.Size = New System.Drawing.Size(55, 17)
		Me.lblStaffThreeOpen.TabIndex = 15
		Me.lblStaffThreeOpen.Text = "Label17"
		'
		'lblStaffTwoOpen
		'
		Me.lblStaffTwoOpen.AutoSize = True
		Me.lblStaffTwoOpen.Location = New System.Drawing.Point(560, 93)
		Me.lblStaffTwoOpen.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStaffTwoOpen.Name = "lblStaffTwoOpen"
		Me.lblStaffTwoOpen.Size = New System.Drawing.Size(55, 17)
		Me.lblStaffTwoOpen.TabIndex = 14
		Me.lblStaffTwoOpen.Text = "Label17"
		'
		'lblStaffOneOpen
		'
		Me.lblStaffOneOpen.AutoSize = True
		Me.lblStaffOneOpen.Location = New System.Drawing.Point(560, 60)
		Me.lblStaffOneOpen.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStaffOneOpen.Name = "lblStaffOneOpen"
		Me.lblStaffOneOpen.Size = New System.Drawing.Size(55, 17)
		Me.lblStaffOneOpen.TabIndex = 13
		Me.lblStaffOneOpen.Text = "Label17"
		'
		'lblFemales
		'
		Me.lblFemales.AutoSize = True
		Me.lblFemales.Location = New System.Drawing.Point(556, 21)
		Me.lblFemales.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblFemales.Name = "lblFemales"
		Me.lblFemales.Size = New System.Drawing.Size(55, 17)
		Me.lblFemales.TabIndex = 12
		Me.lblFemales.Text = "Label17"
		'
		'lblMales
		'
		Me.lblMales.AutoSize = True
		Me.lblMales.Location = New System.Drawing.Point(329, 21)
		Me.lblMales.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblMales.Name = "lblMales"
		Me.lblMales.Size = New System.Drawing.Size(55, 17)
		Me.lblMales.TabIndex = 11
		Me.lblMales.Text = "Label17"
		'
		'lblTotalStaff
		'
		Me.lblTotalStaff.AutoSize = True
		Me.lblTotalStaff.Location = New System.Drawing.Point(139, 21)
		Me.lblTotalStaff.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblTotalStaff.Name = "lblTotalStaff"
		Me.lblTotalStaff.Size = New System.Drawing.Size(20, 17)
		Me.lblTotalStaff.TabIndex = 10
		Me.lblTotalStaff.Text = "lbl"
		'
		'Label16
		'
		Me.Label16.AutoSize = True
		Me.Label16.Location = New System.Drawing.Point(4, 292)
		Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label16.Name = "Label16"
		Me.Label16.Size = New System.Drawing.Size(177, 17)
		Me.Label16.TabIndex = 9
		Me.Label16.Text = "Number of other contracts:"
		'
		'Label15
		'
		Me.Label15.AutoSize = True
		Me.Label15.Location = New System.Drawing.Point(4, 259)
		Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label15.Name = "Label15"
		Me.Label15.Size = New System.Drawing.Size(206, 17)
		Me.Label15.TabIndex = 8
		Me.Label15.Text = "Number of fixed term contracts:"
		'
		'Label14
		'
		Me.Label14.AutoSize = True
		Me.Label14.Location = New System.Drawing.Point(4, 226)
		Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(211, 17)
		Me.Label14.TabIndex = 7
		Me.Label14.Text = "Number of permanent contracts:"
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.Location = New System.Drawing.Point(5, 165)
		Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(408, 17)
		Me.Label13.TabIndex = 6
		Me.Label13.Text = "Number of staff records with no contracts or service agreements:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.Location = New System.Drawing.Point(4, 60)
		Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(516, 17)
		Me.Label12.TabIndex = 5
		Me.Label12.Text = "Number of staff records with one or more open or closed contracts on census day:"
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.Location = New System.Drawing.Point(5, 128)
		Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(525, 17)
		Me.Label11.TabIndex = 4
		Me.Label11.Text = "Number of staff records with three or more open or closed contracts on census day" &
	":"
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Location = New System.Drawing.Point(4, 93)
		Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(516, 17)
		Me.Label10.TabIndex = 3
		Me.Label10.Text = "Number of staff records with two or more open or closed contracts on census day:"
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(480, 21)
		Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(61, 17)
		Me.Label9.TabIndex = 2
		Me.Label9.Text = "Females:"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Location = New System.Drawing.Point(269, 21)
		Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(45, 17)
		Me.Label8.TabIndex = 1
		Me.Label8.Text = "Males:"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(4, 21)
		Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(117, 17)
		Me.Label7.TabIndex = 0
		Me.Label7.Text = "Total Staff Count:"
		'
		'UltraExplorerBarContainerControl15
		'
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.lblHLTAFALSE)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.lblHLTATRUE)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.lblEYTSFALSE)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.lblEYTSTRUE)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.lblQTLSFALSE)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.lblQTLSTRUE)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.lblQTSFALSE)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.lblQTSTRUE)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.Label38)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.Label37)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.Label36)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.Label35)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.Label34)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.Label33)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.Label32)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.Label31)
		Me.UltraExplorerBarContainerControl15.Controls.Add(Me.Label30)
		Me.UltraExplorerBarContainerControl15.Location = New System.Drawing.Point(-13333, -13077)
		Me.UltraExplorerBarContainerControl15.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl15.Name = "UltraExplorerBarContainerControl15"
		Me.UltraExplorerBarContainerControl15.Size = New System.Drawing.Size(688, 196)
		Me.UltraExplorerBarContainerControl15.TabIndex = 14
		Me.UltraExplorerBarContainerControl15.Visible = False
		'
		'lblHLTAFALSE
		'
		Me.lblHLTAFALSE.AutoSize = True
		Me.lblHLTAFALSE.Location = New System.Drawing.Point(585, 160)
		Me.lblHLTAFALSE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHLTAFALSE.Name = "lblHLTAFALSE"
		Me.lblHLTAFALSE.Size = New System.Drawing.Size(55, 17)
		Me.lblHLTAFALSE.TabIndex = 16
		Me.lblHLTAFALSE.Text = "Label39"
		'
		'lblHLTATRUE
		'
		Me.lblHLTATRUE.AutoSize = True
		Me.lblHLTATRUE.Location = New System.Drawing.Point(585, 128)
		Me.lblHLTATRUE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblHLTATRUE.Name = "lblHLTATRUE"
		Me.lblHLTATRUE.Size = New System.Drawing.Size(55, 17)
		Me.lblHLTATRUE.TabIndex = 15
		Me.lblHLTATRUE.Text = "Label39"
		'
		'lblEYTSFALSE
		'
		Me.lblEYTSFALSE.AutoSize = True
		Me.lblEYTSFALSE.Location = New System.Drawing.Point(585, 93)
		Me.lblEYTSFALSE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEYTSFALSE.Name = "lblEYTSFALSE"
		Me.lblEYTSFALSE.Size = New System.Drawing.Size(55, 17)
		Me.lblEYTSFALSE.TabIndex = 14
		Me.lblEYTSFALSE.Text = "Label39"
		'
		'lblEYTSTRUE
		'
		Me.lblEYTSTRUE.AutoSize = True
		Me.lblEYTSTRUE.Location = New System.Drawing.Point(585, 59)
		Me.lblEYTSTRUE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblEYTSTRUE.Name = "lblEYTSTRUE"
		Me.lblEYTSTRUE.Size = New System.Drawing.Size(55, 17)
		Me.lblEYTSTRUE.TabIndex = 13
		Me.lblEYTSTRUE.Text = "Label39"
		'
		'lblQTLSFALSE
		'
		Me.lblQTLSFALSE.AutoSize = True
		Me.lblQTLSFALSE.Location = New System.Drawing.Point(236, 160)
		Me.lblQTLSFALSE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblQTLSFALSE.Name = "lblQTLSFALSE"
		Me.lblQTLSFALSE.Size = New System.Drawing.Size(55, 17)
		Me.lblQTLSFALSE.TabIndex = 12
		Me.lblQTLSFALSE.Text = "Label39"
		'
		'lblQTLSTRUE
		'
		Me.lblQTLSTRUE.AutoSize = True
		Me.lblQTLSTRUE.Location = New System.Drawing.Point(236, 128)
		Me.lblQTLSTRUE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblQTLSTRUE.Name = "lblQTLSTRUE"
		Me.lblQTLSTRUE.Size = New System.Drawing.Size(55, 17)
		Me.lblQTLSTRUE.TabIndex = 11
		Me.lblQTLSTRUE.Text = "Label39"
		'
		'lblQTSFALSE
		'
		Me.lblQTSFALSE.AutoSize = True
		Me.lblQTSFALSE.Location = New System.Drawing.Point(236, 93)
		Me.lblQTSFALSE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblQTSFALSE.Name = "lblQTSFALSE"
		Me.lblQTSFALSE.Size = New System.Drawing.Size(55, 17)
		Me.lblQTSFALSE.TabIndex = 10
		Me.lblQTSFALSE.Text = "Label39"
		'
		'lblQTSTRUE
		'
		Me.lblQTSTRUE.AutoSize = True
		Me.lblQTSTRUE.Location = New System.Drawing.Point(236, 59)
		Me.lblQTSTRUE.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblQTSTRUE.Name = "lblQTSTRUE"
		Me.lblQTSTRUE.Size = New System.Drawing.Size(55, 17)
		Me.lblQTSTRUE.TabIndex = 9
		Me.lblQTSTRUE.Text = "Label39"
		'
		'Label38
		'
		Me.Label38.AutoSize = True
		Me.Label38.Location = New System.Drawing.Point(352, 160)
		Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label38.Name = "Label38"
		Me.Label38.Size = New System.Drawing.Size(186, 17)
		Me.Label38.TabIndex = 8
		Me.Label38.Text = "Where HLTA is stated FALSE:"
		'
		'Label37
		'
		Me.Label37.AutoSize = True
		Me.Label37.Location = New System.Drawing.Point(352, 128)
		Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label37.Name = "Label37"
		Me.Label37.Size = New System.Drawing.Size(182, 17)
		Me.Label37.TabIndex = 7
		Me.Label37.Text = "Where HLTA is stated TRUE:"
		'
		'Label36
		'
		Me.Label36.AutoSize = True
		Me.Label36.Location = New System.Drawing.Point(352, 93)
		Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label36.Name = "Label36"
		Me.Label36.Size = New System.Drawing.Size(186, 17)
		Me.Label36.TabIndex = 6
		Me.Label36.Text = "Where EYTS is stated FALSE:"
		'
		'Label35
		'
		Me.Label35.AutoSize = True
		Me.Label35.Location = New System.Drawing.Point(352, 59)
		Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label35.Name = "Label35"
		Me.Label35.Size = New System.Drawing.Size(182, 17)
		Me.Label35.TabIndex = 5
		Me.Label35.Text = "Where EYTS is stated TRUE:"
		'
		'Label34
		'
		Me.Label34.AutoSize = True
		Me.Label34.Location = New System.Drawing.Point(13, 160)
		Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label34.Name = "Label34"
		Me.Label34.Size = New System.Drawing.Size(187, 17)
		Me.Label34.TabIndex = 4
		Me.Label34.Text = "Where QTLS is stated FALSE:"
		'
		'Label33
		'
		Me.Label33.AutoSize = True
		Me.Label33.Location = New System.Drawing.Point(13, 128)
		Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label33.Name = "Label33"
		Me.Label33.Size = New System.Drawing.Size(183, 17)
		Me.Label33.TabIndex = 3
		Me.Label33.Text = "Where QTLS is stated TRUE:"
		'
		'Label32
		'
		Me.Label32.AutoSize = True
		Me.Label32.Location = New System.Drawing.Point(13, 93)
		Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label32.Name = "Label32"
		Me.Label32.Size = New System.Drawing.Size(180, 17)
		Me.Label32.TabIndex = 2
		Me.Label32.Text = "Where QTS is stated FALSE:"
		'
		'Label31
		'
		Me.Label31.AutoSize = True
		Me.Label31.Location = New System.Drawing.Point(13, 59)
		Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label31.Name = "Label31"
		Me.Label31.Size = New System.Drawing.Size(176, 17)
		Me.Label31.TabIndex = 1
		Me.Label31.Text = "Where QTS is stated TRUE:"
		'
		'Label30
		'
		Me.Label30.AutoSize = True
		Me.Label30.Location = New System.Drawing.Point(5, 12)
		Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label30.Name = "Label30"
		Me.Label30.Size = New System.Drawing.Size(170, 17)
		Me.Label30.TabIndex = 0
		Me.Label30.Text = "Total count of staff details:"
		'
		'UltraExplorerBarContainerControl4
		'
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblStaffHLTA)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblStaffEYTS)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblStaffQTLS)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblStaffQTS)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblStaffEth)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblStaffDOB)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.lblStaffNI)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.Label23)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.Label22)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.Label21)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.Label20)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.Label19)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.Label18)
		Me.UltraExplorerBarContainerControl4.Controls.Add(Me.Label17)
		Me.UltraExplorerBarContainerControl4.Location = New System.Drawing.Point(-13333, -13077)
		Me.UltraExplorerBarContainerControl4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl4.Name = "UltraExplorerBarContainerControl4"
		Me.UltraExplorerBarContainerControl4.Size = New System.Drawing.Size(688, 162)
		Me.UltraExplorerBarContainerControl4.TabIndex = 3
		Me.UltraExplorerBarContainerControl4.Visible = False
		'
		'lblStaffHLTA
		'
		Me.lblStaffHLTA.AutoSize = True
		Me.lblStaffHLTA.Location = New System.Drawing.Point(488, 126)
		Me.lblStaffHLTA.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStaffHLTA.Name = "lblStaffHLTA"
		Me.lblStaffHLTA.Size = New System.Drawing.Size(55, 17)
		Me.lblStaffHLTA.TabIndex = 13
		Me.lblStaffHLTA.Text = "Label24"
		'
		'lblStaffEYTS
		'
		Me.lblStaffEYTS.AutoSize = True
		Me.lblStaffEYTS.Location = New System.Drawing.Point(488, 93)
		Me.lblStaffEYTS.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStaffEYTS.Name = "lblStaffEYTS"
		Me.lblStaffEYTS.Size = New System.Drawing.Size(55, 17)
		Me.lblStaffEYTS.TabIndex = 12
		Me.lblStaffEYTS.Text = "Label24"
		'
		'lblStaffQTLS
		'
		Me.lblStaffQTLS.AutoSize = True
		Me.lblStaffQTLS.Location = New System.Drawing.Point(488, 55)
		Me.lblStaffQTLS.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStaffQTLS.Name = "lblStaffQTLS"
		Me.lblStaffQTLS.Size = New System.Drawing.Size(55, 17)
		Me.lblStaffQTLS.TabIndex = 11
		Me.lblStaffQTLS.Text = "Label24"
		'
		'lblStaffQTS
		'
		Me.lblStaffQTS.AutoSize = True
		Me.lblStaffQTS.Location = New System.Drawing.Point(488, 20)
		Me.lblStaffQTS.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStaffQTS.Name = "lblStaffQTS"
		Me.lblStaffQTS.Size = New System.Drawing.Size(55, 17)
		Me.lblStaffQTS.TabIndex = 10
		Me.lblStaffQTS.Text = "Label24"
		'
		'lblStaffEth
		'
		Me.lblStaffEth.AutoSize = True
		Me.lblStaffEth.Location = New System.Drawing.Point(127, 92)
		Me.lblStaffEth.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStaffEth.Name = "lblStaffEth"
		Me.lblStaffEth.Size = New System.Drawing.Size(55, 17)
		Me.lblStaffEth.TabIndex = 9
		Me.lblStaffEth.Text = "Label24"
		'
		'lblStaffDOB
		'
		Me.lblStaffDOB.AutoSize = True
		Me.lblStaffDOB.Location = New System.Drawing.Point(127, 55)
		Me.lblStaffDOB.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStaffDOB.Name = "lblStaffDOB"
		Me.lblStaffDOB.Size = New System.Drawing.Size(55, 17)
		Me.lblStaffDOB.TabIndex = 8
		Me.lblStaffDOB.Text = "Label24"
		'
		'lblStaffNI
		'
		Me.lblStaffNI.AutoSize = True
		Me.lblStaffNI.Location = New System.Drawing.Point(127, 20)
		Me.lblStaffNI.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblStaffNI.Name = "lblStaffNI"
		Me.lblStaffNI.Size = New System.Drawing.Size(55, 17)
		Me.lblStaffNI.TabIndex = 7
		Me.lblStaffNI.Text = "Label24"
		'
		'Label23
		'
		Me.Label23.AutoSize = True
		Me.Label23.Location = New System.Drawing.Point(333, 126)
		Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label23.Name = "Label23"
		Me.Label23.Size = New System.Drawing.Size(124, 17)
		Me.Label23.TabIndex = 6
		Me.Label23.Text = "No HLTA Indicator:"
		'
		'Label22
		'
		Me.Label22.AutoSize = True
		Me.Label22.Location = New System.Drawing.Point(333, 93)
		Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label22.Name = "Label22"
		Me.Label22.Size = New System.Drawing.Size(124, 17)
		Me.Label22.TabIndex = 5
		Me.Label22.Text = "No EYTS Indicator:"
		'
		'Label21
		'
		Me.Label21.AutoSize = True
		Me.Label21.Location = New System.Drawing.Point(333, 55)
		Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(125, 17)
		Me.Label21.TabIndex = 4
		Me.Label21.Text = "No QTLS Indicator:"
		'
		'Label20
		'
		Me.Label20.AutoSize = True
		Me.Label20.Location = New System.Drawing.Point(335, 20)
		Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label20.Name = "Label20"
		Me.Label20.Size = New System.Drawing.Size(118, 17)
		Me.Label20.TabIndex = 3
		Me.Label20.Text = "No QTS Indicator:"
		'
		'Label19
		'
		Me.Label19.AutoSize = True
		Me.Label19.Location = New System.Drawing.Point(5, 93)
		Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label19.Name = "Label19"
		Me.Label19.Size = New System.Drawing.Size(87, 17)
		Me.Label19.TabIndex = 2
		Me.Label19.Text = "No Ethnicity:"
		'
		'Label18
		'
		Me.Label18.AutoSize = True
		Me.Label18.Location = New System.Drawing.Point(5, 55)
		Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label18.Name = "Label18"
		Me.Label18.Size = New System.Drawing.Size(62, 17)
		Me.Label18.TabIndex = 1
		Me.Label18.Text = "No DOB:"
		'
		'Label17
		'
		Me.Label17.AutoSize = True
		Me.Label17.Location = New System.Drawing.Point(5, 20)
		Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label17.Name = "Label17"
		Me.Label17.Size = New System.Drawing.Size(100, 17)
		Me.Label17.TabIndex = 0
		Me.Label17.Text = "No NI Number:"
		'
		'UltraExplorerBarContainerControl3
		'
		Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblConZeroHour)
		Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblConNoBPorDR)
		Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblConNoBP)
		Me.UltraExplorerBarContainerControl3.Controls.Add(Me.lblConNoRoles)
		Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label27)
		Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label26)
		Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label25)
		Me.UltraExplorerBarContainerControl3.Controls.Add(Me.Label24)
		Me.UltraExplorerBarContainerControl3.Location = New System.Drawing.Point(-13333, -13077)
		Me.UltraExplorerBarContainerControl3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl3.Name = "UltraExplorerBarContainerControl3"
		Me.UltraExplorerBarContainerControl3.Size = New System.Drawing.Size(688, 171)
		Me.UltraExplorerBarContainerControl3.TabIndex = 2
		Me.UltraExplorerBarContainerControl3.Visible = False
		'
		'lblConZeroHour
		'
		Me.lblConZeroHour.AutoSize = True
		Me.lblConZeroHour.Location = New System.Drawing.Point(471, 136)
		Me.lblConZeroHour.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblConZeroHour.Name = "lblConZeroHour"
		Me.lblConZeroHour.Size = New System.Drawing.Size(55, 17)
		Me.lblConZeroHour.TabIndex = 7
		Me.lblConZeroHour.Text = "Label28"
		'
		'lblConNoBPorDR
		'
		Me.lblConNoBPorDR.AutoSize = True
		Me.lblConNoBPorDR.Location = New System.Drawing.Point(471, 97)
		Me.lblConNoBPorDR.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblConNoBPorDR.Name = "lblConNoBPorDR"
		Me.lblConNoBPorDR.Size = New System.Drawing.Size(55, 17)
		Me.lblConNoBPorDR.TabIndex = 6
		Me.lblConNoBPorDR.Text = "Label28"
		'
		'lblConNoBP
		'
		Me.lblConNoBP.AutoSize = True
		Me.lblConNoBP.Location = New System.Drawing.Point(471, 59)
		Me.lblConNoBP.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblConNoBP.Name = "lblConNoBP"
		Me.lblConNoBP.Size = New System.Drawing.Size(55, 17)
		Me.lblConNoBP.TabIndex = 5
		Me.lblConNoBP.Text = "Label28"
		'
		'lblConNoRoles
		'
		Me.lblConNoRoles.AutoSize = True
		Me.lblConNoRoles.Location = New System.Drawing.Point(471, 18)
		Me.lblConNoRoles.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblConNoRoles.Name = "lblConNoRoles"
		Me.lblConNoRoles.Size = New System.Drawing.Size(55, 17)
		Me.lblConNoRoles.TabIndex = 4
		Me.lblConNoRoles.Text = "Label28"
		'
		'Label27
		'
		Me.Label27.AutoSize = True
		Me.Label27.Location = New System.Drawing.Point(5, 136)
		Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label27.Name = "Label27"
		Me.Label27.Size = New System.Drawing.Size(331, 17)
		Me.Label27.TabIndex = 3
		Me.Label27.Text = "Total number of service agreements with zero hours:"
		'
		'Label26
		'
		Me.Label26.AutoSize = True
		Me.Label26.Location = New System.Drawing.Point(4, 97)
		Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label26.Name = "Label26"
		Me.Label26.Size = New System.Drawing.Size(417, 17)
		Me.Label26.TabIndex = 2
		Me.Label26.Text = "Total number of service agreements with no base pay or daily rate:"
		'
		'Label25
		'
		Me.Label25.AutoSize = True
		Me.Label25.Location = New System.Drawing.Point(4, 59)
		Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label25.Name = "Label25"
		Me.Label25.Size = New System.Drawing.Size(341, 17)
		Me.Label25.TabIndex = 1
		Me.Label25.Text = "Total number of service agreements with no base pay:"
		'
		'Label24
		'
		Me.Label24.AutoSize = True
		Me.Label24.Location = New System.Drawing.Point(4, 18)
		Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label24.Name = "Label24"
		Me.Label24.Size = New System.Drawing.Size(364, 17)
		Me.Label24.TabIndex = 0
		Me.Label24.Text = "Total number of contract service agreements with no role:"
		'
		'UltraExplorerBarContainerControl5
		'
		Me.UltraExplorerBarContainerControl5.Controls.Add(Me.grdEthnicity)
		Me.UltraExplorerBarContainerControl5.Controls.Add(Me.Label28)
		Me.UltraExplorerBarContainerControl5.Location = New System.Drawing.Point(-13333, -13077)
		Me.UltraExplorerBarContainerControl5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl5.Name = "UltraExplorerBarContainerControl5"
		Me.UltraExplorerBarContainerControl5.Size = New System.Drawing.Size(688, 196)
		Me.UltraExplorerBarContainerControl5.TabIndex = 4
		Me.UltraExplorerBarContainerControl5.Visible = False
		'
		'UltraExplorerBarContainerControl18
		'
		Me.UltraExplorerBarContainerControl18.Controls.Add(Me.grdQualifications)
		Me.UltraExplorerBarContainerControl18.Controls.Add(Me.lblQual)
		Me.UltraExplorerBarContainerControl18.Location = New System.Drawing.Point(-13333, -13077)
		Me.UltraExplorerBarContainerControl18.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl18.Name = "UltraExplorerBarContainerControl18"
		Me.UltraExplorerBarContainerControl18.Size = New System.Drawing.Size(688, 196)
		Me.UltraExplorerBarContainerControl18.TabIndex = 4
		Me.UltraExplorerBarContainerControl18.Visible = False
		'
		'grdQualifications
		'
		Me.grdQualifications.AllowUserToAddRows = False
		Me.grdQualifications.AllowUserToDeleteRows = False
		Me.grdQualifications.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdQualifications.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.grdQualifications.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		Me.grdQualifications.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdQualifications.Location = New System.Drawing.Point(0, 35)
		Me.grdQualifications.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.grdQualifications.Name = "grdQualifications"
		Me.grdQualifications.ReadOnly = True
		Me.grdQualifications.RowHeadersWidth = 51
		Me.grdQualifications.Size = New System.Drawing.Size(667, 157)
		Me.grdQualifications.TabIndex = 4
		'
		'grdEthnicity
		'
		Me.grdEthnicity.AllowUserToAddRows = False
		Me.grdEthnicity.AllowUserToDeleteRows = False
		Me.grdEthnicity.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdEthnicity.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.grdEthnicity.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		Me.grdEthnicity.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdEthnicity.Location = New System.Drawing.Point(0, 35)
		Me.grdEthnicity.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.grdEthnicity.Name = "grdEthnicity"
		Me.grdEthnicity.ReadOnly = True
		Me.grdEthnicity.RowHeadersWidth = 51
		Me.grdEthnicity.Size = New System.Drawing.Size(667, 157)
		Me.grdEthnicity.TabIndex = 4
		'
		'Label28
		'
		Me.Label28.AutoSize = True
		Me.Label28.Location = New System.Drawing.Point(4, 0)
		Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label28.Name = "Label28"
		Me.Label28.Size = New System.Drawing.Size(532, 17)
		Me.Label28.TabIndex = 0
		Me.Label28.Text = "Below are all the current Ethnicity codes in this submission with a count of each code: "
		'
		'lblQual
		'
		Me.lblQual.AutoSize = True
		Me.lblQual.Location = New System.Drawing.Point(4, 0)
		Me.lblQual.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.lblQual.Name = "lblQual"
		Me.lblQual.Size = New System.Drawing.Size(532, 17)
		Me.lblQual.TabIndex = 0
		Me.lblQual.Text = "Below are all the current Qualification codes in this submission with a count of each code: "
		'
		'UltraExplorerBarContainerControl6
		'
		Me.UltraExplorerBarContainerControl6.Controls.Add(Me.grdDisability)
		Me.UltraExplorerBarContainerControl6.Controls.Add(Me.Label29)
		Me.UltraExplorerBarContainerControl6.Location = New System.Drawing.Point(-13333, -13077)
		Me.UltraExplorerBarContainerControl6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl6.Name = "UltraExplorerBarContainerControl6"
		Me.UltraExplorerBarContainerControl6.Size = New System.Drawing.Size(688, 196)
		Me.UltraExplorerBarContainerControl6.TabIndex = 5
		Me.UltraExplorerBarContainerControl6.Visible = False
		'
		'grdDisability
		'
		Me.grdDisability.AllowUserToAddRows = False
		Me.grdDisability.AllowUserToDeleteRows = False
		Me.grdDisability.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdDisability.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.grdDisability.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		Me.grdDisability.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdDisability.Location = New System.Drawing.Point(0, 35)
		Me.grdDisability.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.grdDisability.Name = "grdDisability"
		Me.grdDisability.ReadOnly = True
		Me.grdDisability.RowHeadersWidth = 51
		Me.grdDisability.Size = New System.Drawing.Size(667, 157)
		Me.grdDisability.TabIndex = 3
		'
		'Label29
		'
		Me.Label29.AutoSize = True
		Me.Label29.Location = New System.Drawing.Point(5, 0)
		Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label29.Name = "Label29"
		Me.Label29.Size = New System.Drawing.Size(531, 17)
		Me.Label29.TabIndex = 1
		Me.Label29.Text = "Below are all the current Disability codes in this submission with a count of each code: "
		'
		'UltraExplorerBarContainerControl7
		'
		Me.UltraExplorerBarContainerControl7.Controls.Add(Me.grdTeaStaffSCD)
		Me.UltraExplorerBarContainerControl7.Controls.Add(Me.Label40)
		Me.UltraExplorerBarContainerControl7.Location = New System.Drawing.Point(-13333, -13077)
		Me.UltraExplorerBarContainerControl7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl7.Name = "UltraExplorerBarContainerControl7"
		Me.UltraExplorerBarContainerControl7.Size = New System.Drawing.Size(688, 233)
		Me.UltraExplorerBarContainerControl7.TabIndex = 6
		Me.UltraExplorerBarContainerControl7.Visible = False
		'
		'grdTeaStaffSCD
		'
		Me.grdTeaStaffSCD.AllowUserToAddRows = False
		Me.grdTeaStaffSCD.AllowUserToDeleteRows = False
		Me.grdTeaStaffSCD.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdTeaStaffSCD.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.grdTeaStaffSCD.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		Me.grdTeaStaffSCD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdTeaStaffSCD.Location = New System.Drawing.Point(0, 24)
		Me.grdTeaStaffSCD.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.grdTeaStaffSCD.Name = "grdTeaStaffSCD"
		Me.grdTeaStaffSCD.ReadOnly = True
		Me.grdTeaStaffSCD.RowHeadersWidth = 51
		Me.grdTeaStaffSCD.Size = New System.Drawing.Size(667, 205)
		Me.grdTeaStaffSCD.TabIndex = 4
		'
		'Label40
		'
		Me.Label40.AutoSize = True
		Me.Label40.Location = New System.Drawing.Point(5, 3)
		Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label40.Name = "Label40"
		Me.Label40.Size = New System.Drawing.Size(388, 17)
		Me.Label40.TabIndex = 0
		Me.Label40.Text = "Number of contracted teaching staff in service on census day:"
		'
		'UltraExplorerBarContainerControl11
		'
		Me.UltraExplorerBarContainerControl11.Controls.Add(Me.grdSupStaffSCD)
		Me.UltraExplorerBarContainerControl11.Controls.Add(Me.Label54)
		Me.UltraExplorerBarContainerControl11.Location = New System.Drawing.Point(-13333, -13077)
		Me.UltraExplorerBarContainerControl11.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl11.Name = "UltraExplorerBarContainerControl11"
		Me.UltraExplorerBarContainerControl11.Size = New System.Drawing.Size(688, 196)
		Me.UltraExplorerBarContainerControl11.TabIndex = 10
		Me.UltraExplorerBarContainerControl11.Visible = False
		'
		'grdSupStaffSCD
		'
		Me.grdSupStaffSCD.AllowUserToAddRows = False
		Me.grdSupStaffSCD.AllowUserToDeleteRows = False
		Me.grdSupStaffSCD.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdSupStaffSCD.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.grdSupStaffSCD.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		Me.grdSupStaffSCD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdSupStaffSCD.Location = New System.Drawing.Point(0, 39)
		Me.grdSupStaffSCD.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.grdSupStaffSCD.Name = "grdSupStaffSCD"
		Me.grdSupStaffSCD.ReadOnly = True
		Me.grdSupStaffSCD.RowHeadersWidth = 51
		Me.grdSupStaffSCD.Size = New System.Drawing.Size(667, 157)
		Me.grdSupStaffSCD.TabIndex = 4
		'
		'Label54
		'
		Me.Label54.AutoSize = True
		Me.Label54.Location = New System.Drawing.Point(5, 12)
		Me.Label54.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label54.Name = "Label54"
		Me.Label54.Size = New System.Drawing.Size(384, 17)
		Me.Label54.TabIndex = 1
		Me.Label54.Text = "Number of contracted support staff in service on census day:"
		'
		'UltraExplorerBarContainerControl9
		'
		Me.UltraExplorerBarContainerControl9.Controls.Add(Me.grdPayReviewDates)
		Me.UltraExplorerBarContainerControl9.Controls.Add(Me.Label53)
		Me.UltraExplorerBarContainerControl9.Location = New System.Drawing.Point(-13333, -13077)
		Me.UltraExplorerBarContainerControl9.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl9.Name = "UltraExplorerBarContainerControl9"
		Me.UltraExplorerBarContainerControl9.Size = New System.Drawing.Size(688, 196)
		Me.UltraExplorerBarContainerControl9.TabIndex = 8
		Me.UltraExplorerBarContainerControl9.Visible = False
		'
		'grdPayReviewDates
		'
		Me.grdPayReviewDates.AllowUserToAddRows = False
		Me.grdPayReviewDates.AllowUserToDeleteRows = False
		Me.grdPayReviewDates.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdPayReviewDates.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.grdPayReviewDates.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		Me.grdPayReviewDates.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdPayReviewDates.Location = New System.Drawing.Point(0, 39)
		Me.grdPayReviewDates.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.grdPayReviewDates.Name = "grdPayReviewDates"
		Me.grdPayReviewDates.ReadOnly = True
		Me.grdPayReviewDates.RowHeadersWidth = 51
		Me.grdPayReviewDates.Size = New System.Drawing.Size(667, 157)
		Me.grdPayReviewDates.TabIndex = 4
		'
		'Label53
		'
		Me.Label53.AutoSize = True
		Me.Label53.Location = New System.Drawing.Point(5, 7)
		Me.Label53.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label53.Name = "Label53"
		Me.Label53.Size = New System.Drawing.Size(536, 17)
		Me.Label53.TabIndex = 0
		Me.Label53.Text = "The following are a list of pay review dates and the number of employees on that " &
	"date:"
		'
		'UltraExplorerBarContainerControl12
		'
		Me.UltraExplorerBarContainerControl12.Controls.Add(Me.grdAbsences)
		Me.UltraExplorerBarContainerControl12.Controls.Add(Me.Label41)
		Me.UltraExplorerBarContainerControl12.Location = New System.Drawing.Point(-13333, -13077)
		Me.UltraExplorerBarContainerControl12.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.UltraExplorerBarContainerControl12.Name = "UltraExplorerBarContainerControl12"
		Me.UltraExplorerBarContainerControl12.Size = New System.Drawing.Size(688, 196)
		Me.UltraExplorerBarContainerControl12.TabIndex = 11
		Me.UltraExplorerBarContainerControl12.Visible = False
		'
		'grdAbsences
		'
		Me.grdAbsences.AllowUserToAddRows = False
		Me.grdAbsences.AllowUserToDeleteRows = False
		Me.grdAbsences.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdAbsences.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.grdAbsences.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
		Me.grdAbsences.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.grdAbsences.Location = New System.Drawing.Point(0, 39)
		Me.grdAbsences.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.grdAbsences.Name = "grdAbsences"
		Me.grdAbsences.ReadOnly = True
		Me.grdAbsences.RowHeadersWidth = 51
		Me.grdAbsences.Size = New System.Drawing.Size(667, 157)
		Me.grdAbsences.TabIndex = 4
		'
		'Label41
		'
		Me.Label41.AutoSize = True
		Me.Label41.Location = New System.Drawing.Point(5, 5)
		Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label41.Name = "Label41"
		Me.Label41.Size = New System.Drawing.Size(351, 17)
		Me.Label41.TabIndex = 2
		Me.Label41.Text = "Number of types of absences during the academic year:"
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(417, 103)
		Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(100, 30)
		Me.Button1.TabIndex = 0
		Me.Button1.Text = "Button1"
		Me.Button1.UseVisualStyleBackColor = True
		'
		'ComboBox1
		'
		Me.ComboBox1.FormattingEnabled = True
		Me.ComboBox1.Location = New System.Drawing.Point(483, 262)
		Me.ComboBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.ComboBox1.Name = "ComboBox1"
		Me.ComboBox1.Size = New System.Drawing.Size(160, 25)
		Me.ComboBox1.TabIndex = 1
		'
		'ListBox1
		'
		Me.ListBox1.FormattingEnabled = True
		Me.ListBox1.ItemHeight = 17
		Me.ListBox1.Location = New System.Drawing.Point(483, 541)
		Me.ListBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.ListBox1.Name = "ListBox1"
		Me.ListBox1.Size = New System.Drawing.Size(159, 123)
		Me.ListBox1.TabIndex = 2
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(0, 0)
		Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(47, 17)
		Me.Label6.TabIndex = 3
		Me.Label6.Text = "Label6"
		'
		'Label39
		'
		Me.Label39.AutoSize = True
		Me.Label39.Location = New System.Drawing.Point(0, 0)
		Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
		Me.Label39.Name = "Label39"
		Me.Label39.Size = New System.Drawing.Size(332, 17)
		Me.Label39.TabIndex = 4
		Me.Label39.Text = "Number of contracted staff in service on census day:"
		'
		'frmSummary
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 17.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(776, 841)
		Me.Controls.Add(Me.ListBox1)
		Me.Controls.Add(Me.ComboBox1)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label39)
		Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
		Me.Name = "frmSummary"
		Me.Text = "Workforce Census Summary"
		Me.Controls.SetChildIndex(Me.Label39, 0)
		Me.Controls.SetChildIndex(Me.Label6, 0)
		Me.Controls.SetChildIndex(Me.Button1, 0)
		Me.Controls.SetChildIndex(Me.ComboBox1, 0)
		Me.Controls.SetChildIndex(Me.ListBox1, 0)
		Me.Controls.SetChildIndex(Me.ControlGroups, 0)
		CType(Me.ControlGroups, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ControlGroups.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl1.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl1.PerformLayout()
		Me.UltraExplorerBarContainerControl2.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl2.PerformLayout()
		Me.UltraExplorerBarContainerControl15.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl15.PerformLayout()
		Me.UltraExplorerBarContainerControl4.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl4.PerformLayout()
		Me.UltraExplorerBarContainerControl3.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl3.PerformLayout()
		Me.UltraExplorerBarContainerControl5.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl5.PerformLayout()
		CType(Me.grdEthnicity, System.ComponentModel.ISupportInitialize).EndInit()
		Me.UltraExplorerBarContainerControl18.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl18.PerformLayout()
		CType(Me.grdQualifications, System.ComponentModel.ISupportInitialize).EndInit()
		Me.UltraExplorerBarContainerControl6.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl6.PerformLayout()
		CType(Me.grdDisability, System.ComponentModel.ISupportInitialize).EndInit()
		Me.UltraExplorerBarContainerControl7.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl7.PerformLayout()
		CType(Me.grdTeaStaffSCD, System.ComponentModel.ISupportInitialize).EndInit()
		Me.UltraExplorerBarContainerControl11.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl11.PerformLayout()
		CType(Me.grdSupStaffSCD, System.ComponentModel.ISupportInitialize).EndInit()
		Me.UltraExplorerBarContainerControl9.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl9.PerformLayout()
		CType(Me.grdPayReviewDates, System.ComponentModel.ISupportInitialize).EndInit()
		Me.UltraExplorerBarContainerControl12.ResumeLayout(False)
		Me.UltraExplorerBarContainerControl12.PerformLayout()
		CType(Me.grdAbsences, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents UltraExplorerBarContainerControl1 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl2 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl3 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl4 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl5 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl6 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl7 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl9 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl11 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl12 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents UltraExplorerBarContainerControl18 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblEstab As System.Windows.Forms.Label
    Friend WithEvents lblLEA As System.Windows.Forms.Label
    Friend WithEvents lblRefDate As System.Windows.Forms.Label
    Friend WithEvents lblSubYear As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblOtherCon As System.Windows.Forms.Label
    Friend WithEvents lblFixedCon As System.Windows.Forms.Label
    Friend WithEvents lblPermCon As System.Windows.Forms.Label
    Friend WithEvents lblStaffNoOpen As System.Windows.Forms.Label
    Friend WithEvents lblStaffThreeOpen As System.Windows.Forms.Label
    Friend WithEvents lblStaffTwoOpen As System.Windows.Forms.Label
    Friend WithEvents lblStaffOneOpen As System.Windows.Forms.Label
    Friend WithEvents lblFemales As System.Windows.Forms.Label
    Friend WithEvents lblMales As System.Windows.Forms.Label
    Friend WithEvents lblTotalStaff As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblStaffHLTA As System.Windows.Forms.Label
    Friend WithEvents lblStaffEYTS As System.Windows.Forms.Label
    Friend WithEvents lblStaffQTLS As System.Windows.Forms.Label
    Friend WithEvents lblStaffQTS As System.Windows.Forms.Label
    Friend WithEvents lblStaffEth As System.Windows.Forms.Label
    Friend WithEvents lblStaffDOB As System.Windows.Forms.Label
    Friend WithEvents lblStaffNI As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblConZeroHour As System.Windows.Forms.Label
    Friend WithEvents lblConNoBPorDR As System.Windows.Forms.Label
    Friend WithEvents lblConNoBP As System.Windows.Forms.Label
    Friend WithEvents lblConNoRoles As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents lblQual As System.Windows.Forms.Label
    Friend WithEvents UltraExplorerBarContainerControl15 As Infragistics.Win.UltraWinExplorerBar.UltraExplorerBarContainerControl
    Friend WithEvents lblEYTSFALSE As System.Windows.Forms.Label
    Friend WithEvents lblEYTSTRUE As System.Windows.Forms.Label
    Friend WithEvents lblQTLSFALSE As System.Windows.Forms.Label
    Friend WithEvents lblQTLSTRUE As System.Windows.Forms.Label
    Friend WithEvents lblQTSFALSE As System.Windows.Forms.Label
    Friend WithEvents lblQTSTRUE As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents lblHLTAFALSE As System.Windows.Forms.Label
    Friend WithEvents lblHLTATRUE As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents grdDisability As System.Windows.Forms.DataGridView
    Friend WithEvents grdEthnicity As System.Windows.Forms.DataGridView
    Friend WithEvents grdQualifications As System.Windows.Forms.DataGridView
    Friend WithEvents grdTeaStaffSCD As DataGridView
    Friend WithEvents grdPayReviewDates As DataGridView
    Friend WithEvents grdSupStaffSCD As DataGridView
    Friend WithEvents grdAbsences As DataGridView
End Class
