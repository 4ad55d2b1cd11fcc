<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectQuery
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
        Me.cboQuerySelect = New System.Windows.Forms.ComboBox()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.grdQuery = New System.Windows.Forms.DataGridView()
        Me.btnNoQuery = New System.Windows.Forms.Button()
        CType(Me.grdQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboQuerySelect
        '
        Me.cboQuerySelect.FormattingEnabled = True
        Me.cboQuerySelect.Location = New System.Drawing.Point(188, 22)
        Me.cboQuerySelect.Name = "cboQuerySelect"
        Me.cboQuerySelect.Size = New System.Drawing.Size(807, 21)
        Me.cboQuerySelect.TabIndex = 0
        '
        'btnSelect
        '
        Me.btnSelect.Location = New System.Drawing.Point(1001, 12)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(96, 38)
        Me.btnSelect.TabIndex = 1
        Me.btnSelect.Text = "Select"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Please select a qualifying query:"
        '
        'grdQuery
        '
        Me.grdQuery.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdQuery.Location = New System.Drawing.Point(15, 56)
        Me.grdQuery.Name = "grdQuery"
        Me.grdQuery.Size = New System.Drawing.Size(1184, 507)
        Me.grdQuery.TabIndex = 3
        '
        'btnNoQuery
        '
        Me.btnNoQuery.Location = New System.Drawing.Point(1103, 11)
        Me.btnNoQuery.Name = "btnNoQuery"
        Me.btnNoQuery.Size = New System.Drawing.Size(96, 38)
        Me.btnNoQuery.TabIndex = 4
        Me.btnNoQuery.Text = "No Query"
        Me.btnNoQuery.UseVisualStyleBackColor = True
        '
        'frmSelectQuery
        '
        Me.AcceptButton = Me.btnSelect
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1215, 575)
        Me.Controls.Add(Me.btnNoQuery)
        Me.Controls.Add(Me.grdQuery)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnSelect)
        Me.Controls.Add(Me.cboQuerySelect)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectQuery"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select a Qualifying Query"
        CType(Me.grdQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cboQuerySelect As System.Windows.Forms.ComboBox
    Friend WithEvents btnSelect As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grdQuery As System.Windows.Forms.DataGridView
    Friend WithEvents btnNoQuery As System.Windows.Forms.Button
End Class
