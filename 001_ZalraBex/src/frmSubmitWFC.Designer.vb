<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSubmitWFC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSubmitWFC))
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.txtFileResult = New System.Windows.Forms.TextBox()
        Me.btnFindFile = New System.Windows.Forms.Button()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picQLX = New System.Windows.Forms.PictureBox()
        Me.lblSecondTitle = New System.Windows.Forms.Label()
        Me.lblMainTitle = New System.Windows.Forms.Label()
        Me.fraHelp = New System.Windows.Forms.GroupBox()
        Me.objStatus = New System.Windows.Forms.StatusStrip()
        Me.ObjStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblQualQuery = New System.Windows.Forms.Label()
        Me.btnSelectQuery = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtVacPath = New System.Windows.Forms.TextBox()
        Me.TxtAgencyPath = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnFindVac = New System.Windows.Forms.Button()
        Me.btnFindAgent = New System.Windows.Forms.Button()
        Me.lblVacWarn = New System.Windows.Forms.Label()
        Me.lblAgWarn = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Panel1.SuspendLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraHelp.SuspendLayout()
        Me.objStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHelp
        '
        Me.lblHelp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHelp.Location = New System.Drawing.Point(6, 21)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(376, 185)
        Me.lblHelp.TabIndex = 0
        '
        'txtFileResult
        '
        Me.txtFileResult.Location = New System.Drawing.Point(10, 545)
        Me.txtFileResult.Name = "txtFileResult"
        Me.txtFileResult.Size = New System.Drawing.Size(364, 21)
        Me.txtFileResult.TabIndex = 18
        '
        'btnFindFile
        '
        Me.btnFindFile.Location = New System.Drawing.Point(380, 545)
        Me.btnFindFile.Name = "btnFindFile"
        Me.btnFindFile.Size = New System.Drawing.Size(27, 21)
        Me.btnFindFile.TabIndex = 19
        Me.btnFindFile.Text = "..."
        Me.btnFindFile.UseVisualStyleBackColor = True
        '
        'btnSubmit
        '
        Me.btnSubmit.Location = New System.Drawing.Point(262, 572)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(70, 25)
        Me.btnSubmit.TabIndex = 30
        Me.btnSubmit.Text = "&Run"
        Me.btnSubmit.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(338, 572)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(70, 25)
        Me.btnCancel.TabIndex = 31
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.picQLX)
        Me.Panel1.Controls.Add(Me.lblSecondTitle)
        Me.Panel1.Controls.Add(Me.lblMainTitle)
        Me.Panel1.Location = New System.Drawing.Point(0, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(413, 65)
        Me.Panel1.TabIndex = 5
        '
        'picQLX
        '
        Me.picQLX.Location = New System.Drawing.Point(343, 0)
        Me.picQLX.Name = "picQLX"
        Me.picQLX.Size = New System.Drawing.Size(70, 65)
        Me.picQLX.TabIndex = 2
        Me.picQLX.TabStop = False
        '
        'lblSecondTitle
        '
        Me.lblSecondTitle.Location = New System.Drawing.Point(24, 30)
        Me.lblSecondTitle.Name = "lblSecondTitle"
        Me.lblSecondTitle.Size = New System.Drawing.Size(313, 28)
        Me.lblSecondTitle.TabIndex = 1
        Me.lblSecondTitle.Text = "Lesser Title"
        '
        'lblMainTitle
        '
        Me.lblMainTitle.AutoSize = True
        Me.lblMainTitle.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainTitle.Location = New System.Drawing.Point(20, 9)
        Me.lblMainTitle.Name = "lblMainTitle"
        Me.lblMainTitle.Size = New System.Drawing.Size(62, 13)
        Me.lblMainTitle.TabIndex = 0
        Me.lblMainTitle.Text = "Main Title"
        '
        'fraHelp
        '
        Me.fraHelp.Controls.Add(Me.lblHelp)
        Me.fraHelp.Location = New System.Drawing.Point(12, 68)
        Me.fraHelp.Name = "fraHelp"
        Me.fraHelp.Size = New System.Drawing.Size(388, 209)
        Me.fraHelp.TabIndex = 6
        Me.fraHelp.TabStop = False
        Me.fraHelp.Text = "Help"
        '
        'objStatus
        '
        Me.objStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ObjStatusLabel})
        Me.objStatus.Location = New System.Drawing.Point(0, 597)
        Me.objStatus.Name = "objStatus"
        Me.objStatus.Size = New System.Drawing.Size(413, 22)
        Me.objStatus.SizingGrip = False
        Me.objStatus.TabIndex = 7
        Me.objStatus.Text = "StatusStrip1"
        '
        'ObjStatusLabel
        '
        Me.ObjStatusLabel.Name = "ObjStatusLabel"
        Me.ObjStatusLabel.Size = New System.Drawing.Size(0, 17)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 280)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Qualifying Query:"
        '
        'lblQualQuery
        '
        Me.lblQualQuery.BackColor = System.Drawing.SystemColors.HighlightText
        Me.lblQualQuery.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQualQuery.Location = New System.Drawing.Point(10, 299)
        Me.lblQualQuery.Name = "lblQualQuery"
        Me.lblQualQuery.Size = New System.Drawing.Size(364, 20)
        Me.lblQualQuery.TabIndex = 9
        Me.lblQualQuery.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSelectQuery
        '
        Me.btnSelectQuery.Location = New System.Drawing.Point(380, 299)
        Me.btnSelectQuery.Name = "btnSelectQuery"
        Me.btnSelectQuery.Size = New System.Drawing.Size(27, 20)
        Me.btnSelectQuery.TabIndex = 10
        Me.btnSelectQuery.Text = "..."
        Me.btnSelectQuery.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 324)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Location(s):"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 529)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "File output path:"
        '
        'txtVacPath
        '
        Me.txtVacPath.Location = New System.Drawing.Point(10, 464)
        Me.txtVacPath.Name = "txtVacPath"
        Me.txtVacPath.Size = New System.Drawing.Size(363, 21)
        Me.txtVacPath.TabIndex = 14
        '
        'TxtAgencyPath
        '
        Me.TxtAgencyPath.Location = New System.Drawing.Point(10, 505)
        Me.TxtAgencyPath.Name = "TxtAgencyPath"
        Me.TxtAgencyPath.Size = New System.Drawing.Size(363, 21)
        Me.TxtAgencyPath.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 448)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Vacancy data file:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 489)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Agency data file:"
        '
        'btnFindVac
        '
        Me.btnFindVac.Location = New System.Drawing.Point(380, 464)
        Me.btnFindVac.Name = "btnFindVac"
        Me.btnFindVac.Size = New System.Drawing.Size(27, 21)
        Me.btnFindVac.TabIndex = 15
        Me.btnFindVac.Text = "..."
        Me.btnFindVac.UseVisualStyleBackColor = True
        '
        'btnFindAgent
        '
        Me.btnFindAgent.Location = New System.Drawing.Point(380, 504)
        Me.btnFindAgent.Name = "btnFindAgent"
        Me.btnFindAgent.Size = New System.Drawing.Size(27, 21)
        Me.btnFindAgent.TabIndex = 17
        Me.btnFindAgent.Text = "..."
        Me.btnFindAgent.UseVisualStyleBackColor = True
        '
        'lblVacWarn
        '
        Me.lblVacWarn.AutoSize = True
        Me.lblVacWarn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVacWarn.ForeColor = System.Drawing.Color.DarkRed
        Me.lblVacWarn.Location = New System.Drawing.Point(99, 448)
        Me.lblVacWarn.Name = "lblVacWarn"
        Me.lblVacWarn.Size = New System.Drawing.Size(44, 13)
        Me.lblVacWarn.TabIndex = 20
        Me.lblVacWarn.Text = "Label6"
        '
        'lblAgWarn
        '
        Me.lblAgWarn.AutoSize = True
        Me.lblAgWarn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAgWarn.ForeColor = System.Drawing.Color.DarkRed
        Me.lblAgWarn.Location = New System.Drawing.Point(99, 488)
        Me.lblAgWarn.Name = "lblAgWarn"
        Me.lblAgWarn.Size = New System.Drawing.Size(44, 13)
        Me.lblAgWarn.TabIndex = 21
        Me.lblAgWarn.Text = "Label6"
        '
        'ListView1
        '
        Me.ListView1.CheckBoxes = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(12, 341)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(361, 104)
        Me.ListView1.TabIndex = 11
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'frmSubmitWFC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 619)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.lblAgWarn)
        Me.Controls.Add(Me.lblVacWarn)
        Me.Controls.Add(Me.btnFindAgent)
        Me.Controls.Add(Me.btnFindVac)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TxtAgencyPath)
        Me.Controls.Add(Me.txtVacPath)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnSelectQuery)
        Me.Controls.Add(Me.lblQualQuery)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.objStatus)
        Me.Controls.Add(Me.btnSubmit)
        Me.Controls.Add(Me.fraHelp)
        Me.Controls.Add(Me.txtFileResult)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnFindFile)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSubmitWFC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Workforce Census XML"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picQLX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraHelp.ResumeLayout(False)
        Me.objStatus.ResumeLayout(False)
        Me.objStatus.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents txtFileResult As System.Windows.Forms.TextBox
    Friend WithEvents btnFindFile As System.Windows.Forms.Button
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblMainTitle As System.Windows.Forms.Label
    Friend WithEvents lblSecondTitle As System.Windows.Forms.Label
    Friend WithEvents picQLX As System.Windows.Forms.PictureBox
    Friend WithEvents fraHelp As System.Windows.Forms.GroupBox
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents ObjStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label1 As Label
    Friend WithEvents lblQualQuery As Label
    Friend WithEvents btnSelectQuery As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtVacPath As System.Windows.Forms.TextBox
    Friend WithEvents TxtAgencyPath As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnFindVac As System.Windows.Forms.Button
    Friend WithEvents btnFindAgent As System.Windows.Forms.Button
    Friend WithEvents lblVacWarn As System.Windows.Forms.Label
    Friend WithEvents lblAgWarn As System.Windows.Forms.Label
    Friend WithEvents ListView1 As ListView
End Class
