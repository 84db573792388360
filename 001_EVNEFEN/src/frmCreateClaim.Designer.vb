<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateClaim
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
        Me.cmbCase = New System.Windows.Forms.ComboBox()
        Me.lblYearWeek = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.lblWeekEnding = New System.Windows.Forms.Label()
        Me.lblPaymentType = New System.Windows.Forms.Label()
        Me.cmbPaymentType = New System.Windows.Forms.ComboBox()
        Me.lblServiceProvision = New System.Windows.Forms.Label()
        Me.cmbServiceProvision = New System.Windows.Forms.ComboBox()
        Me.lblHours = New System.Windows.Forms.Label()
        Me.txtHoursClaimed = New System.Windows.Forms.TextBox()
        Me.butCreate = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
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
        Me.cmbApproval.Location = New System.Drawing.Point(130, 12)
        Me.cmbApproval.Name = "cmbApproval"
        Me.cmbApproval.Size = New System.Drawing.Size(140, 21)
        Me.cmbApproval.TabIndex = 1
        '
        'lblCase
        '
        Me.lblCase.AutoSize = True
        Me.lblCase.Location = New System.Drawing.Point(12, 42)
        Me.lblCase.Name = "lblCase"
        Me.lblCase.Size = New System.Drawing.Size(54, 13)
        Me.lblCase.TabIndex = 2
        Me.lblCase.Text = "IS Case ID"
        '
        'cmbCase
        '
        Me.cmbCase.FormattingEnabled = True
        Me.cmbCase.Location = New System.Drawing.Point(130, 39)
        Me.cmbCase.Name = "cmbCase"
        Me.cmbCase.Size = New System.Drawing.Size(140, 21)
        Me.cmbCase.TabIndex = 3
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Location = New System.Drawing.Point(12, 69)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.Size = New System.Drawing.Size(61, 13)
        Me.lblYearWeek.TabIndex = 4
        Me.lblYearWeek.Text = "Year Week"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(130, 66)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(40, 20)
        Me.txtYearWeek.TabIndex = 5
        '
        'lblWeekEnding
        '
        Me.lblWeekEnding.AutoSize = True
        Me.lblWeekEnding.Location = New System.Drawing.Point(180, 69)
        Me.lblWeekEnding.Name = "lblWeekEnding"
        Me.lblWeekEnding.Size = New System.Drawing.Size(0, 13)
        Me.lblWeekEnding.TabIndex = 6
        Me.lblWeekEnding.Text = ""
        '
        'lblPaymentType
        '
        Me.lblPaymentType.AutoSize = True
        Me.lblPaymentType.Location = New System.Drawing.Point(12, 96)
        Me.lblPaymentType.Name = "lblPaymentType"
        Me.lblPaymentType.Size = New System.Drawing.Size(72, 13)
        Me.lblPaymentType.TabIndex = 7
        Me.lblPaymentType.Text = "Payment Type"
        '
        'cmbPaymentType
        '
        Me.cmbPaymentType.FormattingEnabled = True
        Me.cmbPaymentType.Location = New System.Drawing.Point(130, 93)
        Me.cmbPaymentType.Name = "cmbPaymentType"
        Me.cmbPaymentType.Size = New System.Drawing.Size(230, 21)
        Me.cmbPaymentType.TabIndex = 8
        '
        'lblServiceProvision
        '
        Me.lblServiceProvision.AutoSize = True
        Me.lblServiceProvision.Location = New System.Drawing.Point(12, 123)
        Me.lblServiceProvision.Name = "lblServiceProvision"
        Me.lblServiceProvision.Size = New System.Drawing.Size(92, 13)
        Me.lblServiceProvision.TabIndex = 9
        Me.lblServiceProvision.Text = "Service Provision"
        '
        'cmbServiceProvision
        '
        Me.cmbServiceProvision.FormattingEnabled = True
        Me.cmbServiceProvision.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbServiceProvision.Location = New System.Drawing.Point(130, 120)
        Me.cmbServiceProvision.Name = "cmbServiceProvision"
        Me.cmbServiceProvision.Size = New System.Drawing.Size(140, 21)
        Me.cmbServiceProvision.TabIndex = 10
        '
        'lblHours
        '
        Me.lblHours.AutoSize = True
        Me.lblHours.Location = New System.Drawing.Point(12, 150)
        Me.lblHours.Name = "lblHours"
        Me.lblHours.Size = New System.Drawing.Size(75, 13)
        Me.lblHours.TabIndex = 11
        Me.lblHours.Text = "Hours Claimed"
        '
        'txtHoursClaimed
        '
        Me.txtHoursClaimed.Location = New System.Drawing.Point(130, 147)
        Me.txtHoursClaimed.Name = "txtHoursClaimed"
        Me.txtHoursClaimed.Size = New System.Drawing.Size(60, 20)
        Me.txtHoursClaimed.TabIndex = 12
        '
        'butCreate
        '
        Me.butCreate.Location = New System.Drawing.Point(245, 185)
        Me.butCreate.Name = "butCreate"
        Me.butCreate.Size = New System.Drawing.Size(115, 23)
        Me.butCreate.TabIndex = 13
        Me.butCreate.Text = "Create Claim"
        Me.butCreate.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 225)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 14
        Me.lblStatus.Text = ""
        '
        'frmCreateClaim
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(380, 285)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.butCreate)
        Me.Controls.Add(Me.txtHoursClaimed)
        Me.Controls.Add(Me.lblHours)
        Me.Controls.Add(Me.cmbServiceProvision)
        Me.Controls.Add(Me.lblServiceProvision)
        Me.Controls.Add(Me.cmbPaymentType)
        Me.Controls.Add(Me.lblPaymentType)
        Me.Controls.Add(Me.lblWeekEnding)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.lblYearWeek)
        Me.Controls.Add(Me.cmbCase)
        Me.Controls.Add(Me.lblCase)
        Me.Controls.Add(Me.cmbApproval)
        Me.Controls.Add(Me.lblApproval)
        Me.Name = "frmCreateClaim"
        Me.Text = "Create ISS Claim"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblApproval As System.Windows.Forms.Label
    Friend WithEvents cmbApproval As System.Windows.Forms.ComboBox
    Friend WithEvents lblCase As System.Windows.Forms.Label
    Friend WithEvents cmbCase As System.Windows.Forms.ComboBox
    Friend WithEvents lblYearWeek As System.Windows.Forms.Label
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblWeekEnding As System.Windows.Forms.Label
    Friend WithEvents lblPaymentType As System.Windows.Forms.Label
    Friend WithEvents cmbPaymentType As System.Windows.Forms.ComboBox
    Friend WithEvents lblServiceProvision As System.Windows.Forms.Label
    Friend WithEvents cmbServiceProvision As System.Windows.Forms.ComboBox
    Friend WithEvents lblHours As System.Windows.Forms.Label
    Friend WithEvents txtHoursClaimed As System.Windows.Forms.TextBox
    Friend WithEvents butCreate As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
