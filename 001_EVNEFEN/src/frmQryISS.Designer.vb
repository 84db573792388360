<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQryISS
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
        Me.lblApproval = New System.Windows.Forms.Label()
        Me.cmbApproval = New System.Windows.Forms.ComboBox()
        Me.lblCase = New System.Windows.Forms.Label()
        Me.txtCaseID = New System.Windows.Forms.TextBox()
        Me.lblClaim = New System.Windows.Forms.Label()
        Me.txtClaimID = New System.Windows.Forms.TextBox()
        Me.lblYearWeek = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.lblWeekEnding = New System.Windows.Forms.Label()
        Me.lblClaimStatus = New System.Windows.Forms.Label()
        Me.cmbStatus = New System.Windows.Forms.ComboBox()
        Me.butQuery = New System.Windows.Forms.Button()
        Me.butCancelClaim = New System.Windows.Forms.Button()
        Me.dgvClaims = New System.Windows.Forms.DataGridView()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.dgvClaims, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblApproval
        '
        Me.lblApproval.AutoSize = True
        Me.lblApproval.Location = New System.Drawing.Point(12, 15)
        Me.lblApproval.Name = "lblApproval"
        Me.lblApproval.Size = New System.Drawing.Size(72, 13)
        Me.lblApproval.TabIndex = 0
        Me.lblApproval.Text = "CCB Approval"
        '
        'cmbApproval
        '
        Me.cmbApproval.FormattingEnabled = True
        Me.cmbApproval.Location = New System.Drawing.Point(95, 12)
        Me.cmbApproval.Name = "cmbApproval"
        Me.cmbApproval.Size = New System.Drawing.Size(120, 21)
        Me.cmbApproval.TabIndex = 1
        '
        'lblCase
        '
        Me.lblCase.AutoSize = True
        Me.lblCase.Location = New System.Drawing.Point(225, 15)
        Me.lblCase.Name = "lblCase"
        Me.lblCase.Size = New System.Drawing.Size(54, 13)
        Me.lblCase.TabIndex = 2
        Me.lblCase.Text = "IS Case ID"
        '
        'txtCaseID
        '
        Me.txtCaseID.Location = New System.Drawing.Point(290, 12)
        Me.txtCaseID.Name = "txtCaseID"
        Me.txtCaseID.Size = New System.Drawing.Size(100, 20)
        Me.txtCaseID.TabIndex = 3
        '
        'lblClaim
        '
        Me.lblClaim.AutoSize = True
        Me.lblClaim.Location = New System.Drawing.Point(400, 15)
        Me.lblClaim.Name = "lblClaim"
        Me.lblClaim.Size = New System.Drawing.Size(48, 13)
        Me.lblClaim.TabIndex = 4
        Me.lblClaim.Text = "Claim ID"
        '
        'txtClaimID
        '
        Me.txtClaimID.Location = New System.Drawing.Point(455, 12)
        Me.txtClaimID.Name = "txtClaimID"
        Me.txtClaimID.Size = New System.Drawing.Size(100, 20)
        Me.txtClaimID.TabIndex = 5
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Location = New System.Drawing.Point(12, 43)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.Size = New System.Drawing.Size(61, 13)
        Me.lblYearWeek.TabIndex = 6
        Me.lblYearWeek.Text = "Year Week"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(95, 40)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(40, 20)
        Me.txtYearWeek.TabIndex = 7
        '
        'lblWeekEnding
        '
        Me.lblWeekEnding.AutoSize = True
        Me.lblWeekEnding.Location = New System.Drawing.Point(140, 43)
        Me.lblWeekEnding.Name = "lblWeekEnding"
        Me.lblWeekEnding.Size = New System.Drawing.Size(0, 13)
        Me.lblWeekEnding.TabIndex = 8
        Me.lblWeekEnding.Text = ""
        '
        'lblClaimStatus
        '
        Me.lblClaimStatus.AutoSize = True
        Me.lblClaimStatus.Location = New System.Drawing.Point(225, 43)
        Me.lblClaimStatus.Name = "lblClaimStatus"
        Me.lblClaimStatus.Size = New System.Drawing.Size(37, 13)
        Me.lblClaimStatus.TabIndex = 9
        Me.lblClaimStatus.Text = "Status"
        '
        'cmbStatus
        '
        Me.cmbStatus.FormattingEnabled = True
        Me.cmbStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbStatus.Location = New System.Drawing.Point(290, 40)
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Size = New System.Drawing.Size(100, 21)
        Me.cmbStatus.TabIndex = 10
        '
        'butQuery
        '
        Me.butQuery.Location = New System.Drawing.Point(580, 10)
        Me.butQuery.Name = "butQuery"
        Me.butQuery.Size = New System.Drawing.Size(75, 23)
        Me.butQuery.TabIndex = 11
        Me.butQuery.Text = "Query"
        Me.butQuery.UseVisualStyleBackColor = True
        '
        'butCancelClaim
        '
        Me.butCancelClaim.Location = New System.Drawing.Point(580, 38)
        Me.butCancelClaim.Name = "butCancelClaim"
        Me.butCancelClaim.Size = New System.Drawing.Size(75, 23)
        Me.butCancelClaim.TabIndex = 12
        Me.butCancelClaim.Text = "Cancel Claim"
        Me.butCancelClaim.UseVisualStyleBackColor = True
        '
        'dgvClaims
        '
        Me.dgvClaims.AllowUserToAddRows = False
        Me.dgvClaims.AllowUserToDeleteRows = False
        Me.dgvClaims.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvClaims.ReadOnly = True
        Me.dgvClaims.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvClaims.Location = New System.Drawing.Point(12, 70)
        Me.dgvClaims.Name = "dgvClaims"
        Me.dgvClaims.Size = New System.Drawing.Size(736, 330)
        Me.dgvClaims.TabIndex = 13
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 410)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 14
        Me.lblStatus.Text = ""
        '
        'frmQryISS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 440)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.dgvClaims)
        Me.Controls.Add(Me.butCancelClaim)
        Me.Controls.Add(Me.butQuery)
        Me.Controls.Add(Me.cmbStatus)
        Me.Controls.Add(Me.lblClaimStatus)
        Me.Controls.Add(Me.lblWeekEnding)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.lblYearWeek)
        Me.Controls.Add(Me.txtClaimID)
        Me.Controls.Add(Me.lblClaim)
        Me.Controls.Add(Me.txtCaseID)
        Me.Controls.Add(Me.lblCase)
        Me.Controls.Add(Me.cmbApproval)
        Me.Controls.Add(Me.lblApproval)
        Me.Name = "frmQryISS"
        Me.Text = "Query IS Claims"
        CType(Me.dgvClaims, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblApproval As System.Windows.Forms.Label
    Friend WithEvents cmbApproval As System.Windows.Forms.ComboBox
    Friend WithEvents lblCase As System.Windows.Forms.Label
    Friend WithEvents txtCaseID As System.Windows.Forms.TextBox
    Friend WithEvents lblClaim As System.Windows.Forms.Label
    Friend WithEvents txtClaimID As System.Windows.Forms.TextBox
    Friend WithEvents lblYearWeek As System.Windows.Forms.Label
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblWeekEnding As System.Windows.Forms.Label
    Friend WithEvents lblClaimStatus As System.Windows.Forms.Label
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents butQuery As System.Windows.Forms.Button
    Friend WithEvents butCancelClaim As System.Windows.Forms.Button
    Friend WithEvents dgvClaims As System.Windows.Forms.DataGridView
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
