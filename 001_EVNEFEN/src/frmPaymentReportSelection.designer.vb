<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPaymentReportSelection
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
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoOrderByReceipt = New System.Windows.Forms.RadioButton
        Me.rdoOrderByDate = New System.Windows.Forms.RadioButton
        Me.rdoOrderByWeek = New System.Windows.Forms.RadioButton
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rdoOptionRefundsOnly = New System.Windows.Forms.RadioButton
        Me.rdoOptionPaymentsOnly = New System.Windows.Forms.RadioButton
        Me.rdoOptionPaymentsAndRefunds = New System.Windows.Forms.RadioButton
		Me.lblStart = New System.Windows.Forms.Label
		Me.lblEnd = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.txtStart = New System.Windows.Forms.TextBox
		Me.txtEnd = New System.Windows.Forms.TextBox
		Me.cmbStartFamily = New System.Windows.Forms.ComboBox
		Me.cmbEndFamily = New System.Windows.Forms.ComboBox
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
		Me.butPrintReport = New System.Windows.Forms.Button
		Me.cmbPaymentType = New System.Windows.Forms.ComboBox
		Me.lblPaymentType = New System.Windows.Forms.Label
		Me.cmbRefundType = New System.Windows.Forms.ComboBox
		Me.lblRefundType = New System.Windows.Forms.Label
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.rdoOrderByReceipt)
		Me.GroupBox1.Controls.Add(Me.rdoOrderByDate)
		Me.GroupBox1.Controls.Add(Me.rdoOrderByWeek)
		Me.GroupBox1.Location = New System.Drawing.Point(191, 5)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(192, 108)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Order By"
		'
		'rdoOrderByReceipt
		'
		Me.rdoOrderByReceipt.AutoSize = True
		Me.rdoOrderByReceipt.Location = New System.Drawing.Point(17, 67)
		Me.rdoOrderByReceipt.Name = "rdoOrderByReceipt"
		Me.rdoOrderByReceipt.Size = New System.Drawing.Size(79, 17)
		Me.rdoOrderByReceipt.TabIndex = 2
		Me.rdoOrderByReceipt.TabStop = True
		Me.rdoOrderByReceipt.Text = "Receipt No"
		Me.rdoOrderByReceipt.UseVisualStyleBackColor = True
		Me.rdoOrderByReceipt.Visible = False
		'
		'rdoOrderByDate
		'
		Me.rdoOrderByDate.AutoSize = True
		Me.rdoOrderByDate.Location = New System.Drawing.Point(17, 44)
		Me.rdoOrderByDate.Name = "rdoOrderByDate"
		Me.rdoOrderByDate.Size = New System.Drawing.Size(48, 17)
		Me.rdoOrderByDate.TabIndex = 1
		Me.rdoOrderByDate.TabStop = True
		Me.rdoOrderByDate.Text = "Date"
		Me.rdoOrderByDate.UseVisualStyleBackColor = True
		'
		'rdoOrderByWeek
		'
		Me.rdoOrderByWeek.AutoSize = True
		Me.rdoOrderByWeek.Checked = True
		Me.rdoOrderByWeek.Location = New System.Drawing.Point(17, 21)
		Me.rdoOrderByWeek.Name = "rdoOrderByWeek"
		Me.rdoOrderByWeek.Size = New System.Drawing.Size(54, 17)
		Me.rdoOrderByWeek.TabIndex = 0
		Me.rdoOrderByWeek.TabStop = True
		Me.rdoOrderByWeek.Text = "Week"
		Me.rdoOrderByWeek.UseVisualStyleBackColor = True
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.rdoOptionRefundsOnly)
		Me.GroupBox2.Controls.Add(Me.rdoOptionPaymentsOnly)
		Me.GroupBox2.Controls.Add(Me.rdoOptionPaymentsAndRefunds)
		Me.GroupBox2.Location = New System.Drawing.Point(6, 5)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(165, 108)
		Me.GroupBox2.TabIndex = 1
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Options"
		'
		'rdoOptionRefundsOnly
		'
		Me.rdoOptionRefundsOnly.AutoSize = True
		Me.rdoOptionRefundsOnly.Location = New System.Drawing.Point(17, 65)
		Me.rdoOptionRefundsOnly.Name = "rdoOptionRefundsOnly"
		Me.rdoOptionRefundsOnly.Size = New System.Drawing.Size(89, 17)
		Me.rdoOptionRefundsOnly.TabIndex = 5
		Me.rdoOptionRefundsOnly.TabStop = True
		Me.rdoOptionRefundsOnly.Text = "Refunds Only"
		Me.rdoOptionRefundsOnly.UseVisualStyleBackColor = True
		'
		'rdoOptionPaymentsOnly
		'
		Me.rdoOptionPaymentsOnly.AutoSize = True
		Me.rdoOptionPaymentsOnly.Location = New System.Drawing.Point(17, 42)
		Me.rdoOptionPaymentsOnly.Name = "rdoOptionPaymentsOnly"
		Me.rdoOptionPaymentsOnly.Size = New System.Drawing.Size(95, 17)
		Me.rdoOptionPaymentsOnly.TabIndex = 4
		Me.rdoOptionPaymentsOnly.TabStop = True
		Me.rdoOptionPaymentsOnly.Text = "Payments Only"
		Me.rdoOptionPaymentsOnly.UseVisualStyleBackColor = True
		'
		'rdoOptionPaymentsAndRefunds
		'
		Me.rdoOptionPaymentsAndRefunds.AutoSize = True
		Me.rdoOptionPaymentsAndRefunds.Checked = True
		Me.rdoOptionPaymentsAndRefunds.Location = New System.Drawing.Point(17, 19)
		Me.rdoOptionPaymentsAndRefunds.Name = "rdoOptionPaymentsAndRefunds"
		Me.rdoOptionPaymentsAndRefunds.Size = New System.Drawing.Size(135, 17)
		Me.rdoOptionPaymentsAndRefunds.TabIndex = 3
		Me.rdoOptionPaymentsAndRefunds.TabStop = True
		Me.rdoOptionPaymentsAndRefunds.Text = "Payments and Refunds"
		Me.rdoOptionPaymentsAndRefunds.UseVisualStyleBackColor = True
		'
		'lblStart
		'
		Me.lblStart.AutoSize = True
		Me.lblStart.Location = New System.Drawing.Point(12, 136)
		Me.lblStart.Name = "lblStart"
		Me.lblStart.Size = New System.Drawing.Size(61, 13)
		Me.lblStart.TabIndex = 2
		Me.lblStart.Text = "Start Week"
		'
		'lblEnd
		'
		Me.lblEnd.AutoSize = True
		Me.lblEnd.Location = New System.Drawing.Point(12, 160)
		Me.lblEnd.Name = "lblEnd"
		Me.lblEnd.Size = New System.Drawing.Size(58, 13)
		Me.lblEnd.TabIndex = 3
		Me.lblEnd.Text = "End Week"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(12, 185)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(75, 13)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "Starting Family"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(12, 212)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(72, 13)
		Me.Label4.TabIndex = 5
		Me.Label4.Text = "Ending Family"
		'
		'txtStart
		'
		Me.txtStart.Location = New System.Drawing.Point(104, 133)
		Me.txtStart.Name = "txtStart"
		Me.txtStart.Size = New System.Drawing.Size(83, 20)
		Me.txtStart.TabIndex = 6
		'
		'txtEnd
		'
		Me.txtEnd.Location = New System.Drawing.Point(104, 157)
		Me.txtEnd.Name = "txtEnd"
		Me.txtEnd.Size = New System.Drawing.Size(83, 20)
		Me.txtEnd.TabIndex = 7
		'
		'cmbStartFamily
		'
		Me.cmbStartFamily.FormattingEnabled = True
		Me.cmbStartFamily.Location = New System.Drawing.Point(104, 182)
		Me.cmbStartFamily.Name = "cmbStartFamily"
		Me.cmbStartFamily.Size = New System.Drawing.Size(206, 21)
		Me.cmbStartFamily.TabIndex = 8
		'
		'cmbEndFamily
		'
		Me.cmbEndFamily.FormattingEnabled = True
		Me.cmbEndFamily.Location = New System.Drawing.Point(104, 209)
		Me.cmbEndFamily.Name = "cmbEndFamily"
		Me.cmbEndFamily.Size = New System.Drawing.Size(206, 21)
		Me.cmbEndFamily.TabIndex = 9
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Location = New System.Drawing.Point(12, 284)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(419, 21)
		Me.ProgressBar1.TabIndex = 11
		Me.ProgressBar1.Visible = False
		'
		'butPrintReport
		'
		Me.butPrintReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.butPrintReport.Location = New System.Drawing.Point(316, 240)
		Me.butPrintReport.Name = "butPrintReport"
		Me.butPrintReport.Size = New System.Drawing.Size(100, 38)
		Me.butPrintReport.TabIndex = 13
		Me.butPrintReport.Text = "Print Report"
		Me.butPrintReport.UseVisualStyleBackColor = True
		'
		'cmbPaymentType
		'
		Me.cmbPaymentType.FormattingEnabled = True
		Me.cmbPaymentType.Location = New System.Drawing.Point(104, 236)
		Me.cmbPaymentType.Name = "cmbPaymentType"
		Me.cmbPaymentType.Size = New System.Drawing.Size(206, 21)
		Me.cmbPaymentType.TabIndex = 15
		'
		'lblPaymentType
		'
		Me.lblPaymentType.AutoSize = True
		Me.lblPaymentType.Location = New System.Drawing.Point(12, 239)
		Me.lblPaymentType.Name = "lblPaymentType"
		Me.lblPaymentType.Size = New System.Drawing.Size(75, 13)
		Me.lblPaymentType.TabIndex = 14
		Me.lblPaymentType.Text = "Payment Type"
		'
		'cmbRefundType
		'
		Me.cmbRefundType.FormattingEnabled = True
		Me.cmbRefundType.Location = New System.Drawing.Point(104, 251)
		Me.cmbRefundType.Name = "cmbRefundType"
		Me.cmbRefundType.Size = New System.Drawing.Size(206, 21)
		Me.cmbRefundType.TabIndex = 17
		'
		'lblRefundType
		'
		Me.lblRefundType.AutoSize = True
		Me.lblRefundType.Location = New System.Drawing.Point(12, 254)
		Me.lblRefundType.Name = "lblRefundType"
		Me.lblRefundType.Size = New System.Drawing.Size(69, 13)
		Me.lblRefundType.TabIndex = 16
		Me.lblRefundType.Text = "Refund Type"
		'
		'frmPaymentReportSelection
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(443, 313)
		Me.Controls.Add(Me.cmbRefundType)
		Me.Controls.Add(Me.lblRefundType)
		Me.Controls.Add(Me.cmbPaymentType)
		Me.Controls.Add(Me.lblPaymentType)
		Me.Controls.Add(Me.butPrintReport)
		Me.Controls.Add(Me.ProgressBar1)
		Me.Controls.Add(Me.cmbEndFamily)
		Me.Controls.Add(Me.cmbStartFamily)
		Me.Controls.Add(Me.txtEnd)
		Me.Controls.Add(Me.txtStart)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.lblEnd)
		Me.Controls.Add(Me.lblStart)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Name = "frmPaymentReportSelection"
		Me.Text = "Payment Report Selection"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoOrderByReceipt As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOrderByDate As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOrderByWeek As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOptionRefundsOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOptionPaymentsOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rdoOptionPaymentsAndRefunds As System.Windows.Forms.RadioButton
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtStart As System.Windows.Forms.TextBox
    Friend WithEvents txtEnd As System.Windows.Forms.TextBox
    Friend WithEvents cmbStartFamily As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEndFamily As System.Windows.Forms.ComboBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents butPrintReport As System.Windows.Forms.Button
    Friend WithEvents cmbPaymentType As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaymentType As System.Windows.Forms.Label
    Friend WithEvents cmbRefundType As System.Windows.Forms.ComboBox
    Friend WithEvents lblRefundType As System.Windows.Forms.Label
End Class
