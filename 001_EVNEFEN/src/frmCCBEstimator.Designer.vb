<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCBEstimator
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
        Me.lblChild = New System.Windows.Forms.Label()
        Me.cmbChild = New System.Windows.Forms.ComboBox()
        Me.lblYearWeek = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.lblCCBPercentage = New System.Windows.Forms.Label()
        Me.txtCCBPercentage = New System.Windows.Forms.TextBox()
        Me.lblNominatedHours = New System.Windows.Forms.Label()
        Me.txtNominatedHours = New System.Windows.Forms.TextBox()
        Me.lblWeeklyHours = New System.Windows.Forms.Label()
        Me.txtWeeklyHours = New System.Windows.Forms.TextBox()
        Me.lblWeeklyFee = New System.Windows.Forms.Label()
        Me.txtWeeklyFee = New System.Windows.Forms.TextBox()
        Me.chkSchoolAge = New System.Windows.Forms.CheckBox()
        Me.chkEstimateCCR = New System.Windows.Forms.CheckBox()
        Me.butEstimate = New System.Windows.Forms.Button()
        Me.lblCCBAmount = New System.Windows.Forms.Label()
        Me.txtCCBAmount = New System.Windows.Forms.TextBox()
        Me.lblCCRAmount = New System.Windows.Forms.Label()
        Me.txtCCRAmount = New System.Windows.Forms.TextBox()
        Me.lblJetAmount = New System.Windows.Forms.Label()
        Me.txtJetAmount = New System.Windows.Forms.TextBox()
        Me.lblGapFee = New System.Windows.Forms.Label()
        Me.txtGapFee = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'lblChild
        '
        Me.lblChild.AutoSize = True
        Me.lblChild.Location = New System.Drawing.Point(12, 15)
        Me.lblChild.Name = "lblChild"
        Me.lblChild.Size = New System.Drawing.Size(30, 13)
        Me.lblChild.TabIndex = 0
        Me.lblChild.Text = "Child"
        '
        'cmbChild
        '
        Me.cmbChild.FormattingEnabled = True
        Me.cmbChild.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChild.Location = New System.Drawing.Point(150, 12)
        Me.cmbChild.Name = "cmbChild"
        Me.cmbChild.Size = New System.Drawing.Size(220, 21)
        Me.cmbChild.TabIndex = 1
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Location = New System.Drawing.Point(12, 42)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.Size = New System.Drawing.Size(61, 13)
        Me.lblYearWeek.TabIndex = 2
        Me.lblYearWeek.Text = "Year Week"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(150, 39)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(40, 20)
        Me.txtYearWeek.TabIndex = 3
        '
        'lblCCBPercentage
        '
        Me.lblCCBPercentage.AutoSize = True
        Me.lblCCBPercentage.Location = New System.Drawing.Point(12, 69)
        Me.lblCCBPercentage.Name = "lblCCBPercentage"
        Me.lblCCBPercentage.Size = New System.Drawing.Size(81, 13)
        Me.lblCCBPercentage.TabIndex = 4
        Me.lblCCBPercentage.Text = "CCB Percentage"
        '
        'txtCCBPercentage
        '
        Me.txtCCBPercentage.Location = New System.Drawing.Point(150, 66)
        Me.txtCCBPercentage.Name = "txtCCBPercentage"
        Me.txtCCBPercentage.Size = New System.Drawing.Size(60, 20)
        Me.txtCCBPercentage.TabIndex = 5
        '
        'lblNominatedHours
        '
        Me.lblNominatedHours.AutoSize = True
        Me.lblNominatedHours.Location = New System.Drawing.Point(12, 96)
        Me.lblNominatedHours.Name = "lblNominatedHours"
        Me.lblNominatedHours.Size = New System.Drawing.Size(94, 13)
        Me.lblNominatedHours.TabIndex = 6
        Me.lblNominatedHours.Text = "Nominated Hours"
        '
        'txtNominatedHours
        '
        Me.txtNominatedHours.Location = New System.Drawing.Point(150, 93)
        Me.txtNominatedHours.Name = "txtNominatedHours"
        Me.txtNominatedHours.Size = New System.Drawing.Size(60, 20)
        Me.txtNominatedHours.TabIndex = 7
        '
        'lblWeeklyHours
        '
        Me.lblWeeklyHours.AutoSize = True
        Me.lblWeeklyHours.Location = New System.Drawing.Point(12, 123)
        Me.lblWeeklyHours.Name = "lblWeeklyHours"
        Me.lblWeeklyHours.Size = New System.Drawing.Size(73, 13)
        Me.lblWeeklyHours.TabIndex = 8
        Me.lblWeeklyHours.Text = "Weekly Hours"
        '
        'txtWeeklyHours
        '
        Me.txtWeeklyHours.Location = New System.Drawing.Point(150, 120)
        Me.txtWeeklyHours.Name = "txtWeeklyHours"
        Me.txtWeeklyHours.Size = New System.Drawing.Size(60, 20)
        Me.txtWeeklyHours.TabIndex = 9
        '
        'lblWeeklyFee
        '
        Me.lblWeeklyFee.AutoSize = True
        Me.lblWeeklyFee.Location = New System.Drawing.Point(12, 150)
        Me.lblWeeklyFee.Name = "lblWeeklyFee"
        Me.lblWeeklyFee.Size = New System.Drawing.Size(65, 13)
        Me.lblWeeklyFee.TabIndex = 10
        Me.lblWeeklyFee.Text = "Weekly Fee"
        '
        'txtWeeklyFee
        '
        Me.txtWeeklyFee.Location = New System.Drawing.Point(150, 147)
        Me.txtWeeklyFee.Name = "txtWeeklyFee"
        Me.txtWeeklyFee.Size = New System.Drawing.Size(60, 20)
        Me.txtWeeklyFee.TabIndex = 11
        '
        'chkSchoolAge
        '
        Me.chkSchoolAge.AutoSize = True
        Me.chkSchoolAge.Location = New System.Drawing.Point(230, 68)
        Me.chkSchoolAge.Name = "chkSchoolAge"
        Me.chkSchoolAge.Size = New System.Drawing.Size(76, 17)
        Me.chkSchoolAge.TabIndex = 12
        Me.chkSchoolAge.Text = "School Age"
        Me.chkSchoolAge.UseVisualStyleBackColor = True
        '
        'chkEstimateCCR
        '
        Me.chkEstimateCCR.AutoSize = True
        Me.chkEstimateCCR.Location = New System.Drawing.Point(230, 95)
        Me.chkEstimateCCR.Name = "chkEstimateCCR"
        Me.chkEstimateCCR.Size = New System.Drawing.Size(96, 17)
        Me.chkEstimateCCR.TabIndex = 13
        Me.chkEstimateCCR.Text = "Estimate CCR"
        Me.chkEstimateCCR.UseVisualStyleBackColor = True
        '
        'butEstimate
        '
        Me.butEstimate.Location = New System.Drawing.Point(295, 145)
        Me.butEstimate.Name = "butEstimate"
        Me.butEstimate.Size = New System.Drawing.Size(75, 23)
        Me.butEstimate.TabIndex = 14
        Me.butEstimate.Text = "Estimate"
        Me.butEstimate.UseVisualStyleBackColor = True
        '
        'lblCCBAmount
        '
        Me.lblCCBAmount.AutoSize = True
        Me.lblCCBAmount.Location = New System.Drawing.Point(12, 190)
        Me.lblCCBAmount.Name = "lblCCBAmount"
        Me.lblCCBAmount.Size = New System.Drawing.Size(67, 13)
        Me.lblCCBAmount.TabIndex = 15
        Me.lblCCBAmount.Text = "CCB Amount"
        '
        'txtCCBAmount
        '
        Me.txtCCBAmount.ReadOnly = True
        Me.txtCCBAmount.Location = New System.Drawing.Point(150, 187)
        Me.txtCCBAmount.Name = "txtCCBAmount"
        Me.txtCCBAmount.Size = New System.Drawing.Size(80, 20)
        Me.txtCCBAmount.TabIndex = 16
        '
        'lblCCRAmount
        '
        Me.lblCCRAmount.AutoSize = True
        Me.lblCCRAmount.Location = New System.Drawing.Point(12, 217)
        Me.lblCCRAmount.Name = "lblCCRAmount"
        Me.lblCCRAmount.Size = New System.Drawing.Size(68, 13)
        Me.lblCCRAmount.TabIndex = 17
        Me.lblCCRAmount.Text = "CCR Amount"
        '
        'txtCCRAmount
        '
        Me.txtCCRAmount.ReadOnly = True
        Me.txtCCRAmount.Location = New System.Drawing.Point(150, 214)
        Me.txtCCRAmount.Name = "txtCCRAmount"
        Me.txtCCRAmount.Size = New System.Drawing.Size(80, 20)
        Me.txtCCRAmount.TabIndex = 18
        '
        'lblJetAmount
        '
        Me.lblJetAmount.AutoSize = True
        Me.lblJetAmount.Location = New System.Drawing.Point(12, 244)
        Me.lblJetAmount.Name = "lblJetAmount"
        Me.lblJetAmount.Size = New System.Drawing.Size(64, 13)
        Me.lblJetAmount.TabIndex = 19
        Me.lblJetAmount.Text = "JET Amount"
        '
        'txtJetAmount
        '
        Me.txtJetAmount.ReadOnly = True
        Me.txtJetAmount.Location = New System.Drawing.Point(150, 241)
        Me.txtJetAmount.Name = "txtJetAmount"
        Me.txtJetAmount.Size = New System.Drawing.Size(80, 20)
        Me.txtJetAmount.TabIndex = 20
        '
        'lblGapFee
        '
        Me.lblGapFee.AutoSize = True
        Me.lblGapFee.Location = New System.Drawing.Point(12, 271)
        Me.lblGapFee.Name = "lblGapFee"
        Me.lblGapFee.Size = New System.Drawing.Size(52, 13)
        Me.lblGapFee.TabIndex = 21
        Me.lblGapFee.Text = "Gap Fee"
        '
        'txtGapFee
        '
        Me.txtGapFee.ReadOnly = True
        Me.txtGapFee.Location = New System.Drawing.Point(150, 268)
        Me.txtGapFee.Name = "txtGapFee"
        Me.txtGapFee.Size = New System.Drawing.Size(80, 20)
        Me.txtGapFee.TabIndex = 22
        '
        'frmCCBEstimator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(390, 330)
        Me.Controls.Add(Me.txtGapFee)
        Me.Controls.Add(Me.lblGapFee)
        Me.Controls.Add(Me.txtJetAmount)
        Me.Controls.Add(Me.lblJetAmount)
        Me.Controls.Add(Me.txtCCRAmount)
        Me.Controls.Add(Me.lblCCRAmount)
        Me.Controls.Add(Me.txtCCBAmount)
        Me.Controls.Add(Me.lblCCBAmount)
        Me.Controls.Add(Me.butEstimate)
        Me.Controls.Add(Me.chkEstimateCCR)
        Me.Controls.Add(Me.chkSchoolAge)
        Me.Controls.Add(Me.txtWeeklyFee)
        Me.Controls.Add(Me.lblWeeklyFee)
        Me.Controls.Add(Me.txtWeeklyHours)
        Me.Controls.Add(Me.lblWeeklyHours)
        Me.Controls.Add(Me.txtNominatedHours)
        Me.Controls.Add(Me.lblNominatedHours)
        Me.Controls.Add(Me.txtCCBPercentage)
        Me.Controls.Add(Me.lblCCBPercentage)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.lblYearWeek)
        Me.Controls.Add(Me.cmbChild)
        Me.Controls.Add(Me.lblChild)
        Me.Name = "frmCCBEstimator"
        Me.Text = "CCB Estimator"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblChild As System.Windows.Forms.Label
    Friend WithEvents cmbChild As System.Windows.Forms.ComboBox
    Friend WithEvents lblYearWeek As System.Windows.Forms.Label
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblCCBPercentage As System.Windows.Forms.Label
    Friend WithEvents txtCCBPercentage As System.Windows.Forms.TextBox
    Friend WithEvents lblNominatedHours As System.Windows.Forms.Label
    Friend WithEvents txtNominatedHours As System.Windows.Forms.TextBox
    Friend WithEvents lblWeeklyHours As System.Windows.Forms.Label
    Friend WithEvents txtWeeklyHours As System.Windows.Forms.TextBox
    Friend WithEvents lblWeeklyFee As System.Windows.Forms.Label
    Friend WithEvents txtWeeklyFee As System.Windows.Forms.TextBox
    Friend WithEvents chkSchoolAge As System.Windows.Forms.CheckBox
    Friend WithEvents chkEstimateCCR As System.Windows.Forms.CheckBox
    Friend WithEvents butEstimate As System.Windows.Forms.Button
    Friend WithEvents lblCCBAmount As System.Windows.Forms.Label
    Friend WithEvents txtCCBAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblCCRAmount As System.Windows.Forms.Label
    Friend WithEvents txtCCRAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblJetAmount As System.Windows.Forms.Label
    Friend WithEvents txtJetAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblGapFee As System.Windows.Forms.Label
    Friend WithEvents txtGapFee As System.Windows.Forms.TextBox
End Class
