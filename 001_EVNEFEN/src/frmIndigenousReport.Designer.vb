<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIndigenousReport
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
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
		Me.btnPrint = New System.Windows.Forms.Button()
		Me.lblStatus = New System.Windows.Forms.Label()
		Me.lstStatus = New System.Windows.Forms.ListBox()
		Me.lblEndDate = New System.Windows.Forms.Label()
		Me.lblStartDate = New System.Windows.Forms.Label()
		Me.txtEndYW = New System.Windows.Forms.TextBox()
		Me.txtStartYW = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.lblWeekRange = New System.Windows.Forms.Label()
		Me.chkSummary = New System.Windows.Forms.CheckBox()
		Me.lblSummary = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Location = New System.Drawing.Point(12, 126)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(319, 23)
		Me.ProgressBar1.TabIndex = 35
		Me.ProgressBar1.Visible = False
		'
		'btnPrint
		'
		Me.btnPrint.Location = New System.Drawing.Point(350, 109)
		Me.btnPrint.Name = "btnPrint"
		Me.btnPrint.Size = New System.Drawing.Size(107, 40)
		Me.btnPrint.TabIndex = 34
		Me.btnPrint.Text = "Print"
		Me.btnPrint.UseVisualStyleBackColor = True
		'
		'lblStatus
		'
		Me.lblStatus.AutoSize = True
		Me.lblStatus.Location = New System.Drawing.Point(9, 7)
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.Size = New System.Drawing.Size(92, 13)
		Me.lblStatus.TabIndex = 32
		Me.lblStatus.Text = "Indigenous Status"
		'
		'lstStatus
		'
		Me.lstStatus.FormattingEnabled = True
		Me.lstStatus.Items.AddRange(New Object() {"Aboriginal not TS Islander", "TS Islander not Aboriginal", "Aboriginal and TS Islander", "Not Aboriginal nor TS Islander", "Not Specified"})
		Me.lstStatus.Location = New System.Drawing.Point(12, 25)
		Me.lstStatus.Name = "lstStatus"
		Me.lstStatus.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
		Me.lstStatus.Size = New System.Drawing.Size(319, 95)
		Me.lstStatus.TabIndex = 31
		'
		'lblEndDate
		'
		Me.lblEndDate.AutoSize = True
		Me.lblEndDate.Location = New System.Drawing.Point(509, 68)
		Me.lblEndDate.Name = "lblEndDate"
		Me.lblEndDate.Size = New System.Drawing.Size(51, 13)
		Me.lblEndDate.TabIndex = 30
		Me.lblEndDate.Text = "YW Date"
		'
		'lblStartDate
		'
		Me.lblStartDate.AutoSize = True
		Me.lblStartDate.Location = New System.Drawing.Point(509, 45)
		Me.lblStartDate.Name = "lblStartDate"
		Me.lblStartDate.Size = New System.Drawing.Size(51, 13)
		Me.lblStartDate.TabIndex = 29
		Me.lblStartDate.Text = "YW Date"
		'
		'txtEndYW
		'
		Me.txtEndYW.Location = New System.Drawing.Point(453, 65)
		Me.txtEndYW.Name = "txtEndYW"
		Me.txtEndYW.Size = New System.Drawing.Size(50, 20)
		Me.txtEndYW.TabIndex = 28
		'
		'txtStartYW
		'
		Me.txtStartYW.Location = New System.Drawing.Point(453, 42)
		Me.txtStartYW.Name = "txtStartYW"
		Me.txtStartYW.Size = New System.Drawing.Size(50, 20)
		Me.txtStartYW.TabIndex = 27
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(347, 68)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(83, 13)
		Me.Label2.TabIndex = 26
		Me.Label2.Text = "End Year Week"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(347, 45)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(86, 13)
		Me.Label1.TabIndex = 25
		Me.Label1.Text = "Start Year Week"
		'
		'lblWeekRange
		'
		Me.lblWeekRange.AutoSize = True
		Me.lblWeekRange.Location = New System.Drawing.Point(347, 25)
		Me.lblWeekRange.Name = "lblWeekRange"
		Me.lblWeekRange.Size = New System.Drawing.Size(200, 13)
		Me.lblWeekRange.TabIndex = 38
		Me.lblWeekRange.Text = "Include Children with Bookings Between "
		'
		'chkSummary
		'
		Me.chkSummary.AutoSize = True
		Me.chkSummary.Location = New System.Drawing.Point(453, 91)
		Me.chkSummary.Name = "chkSummary"
		Me.chkSummary.Size = New System.Drawing.Size(15, 14)
		Me.chkSummary.TabIndex = 39
		Me.chkSummary.UseVisualStyleBackColor = True
		'
		'lblSummary
		'
		Me.lblSummary.AutoSize = True
		Me.lblSummary.Location = New System.Drawing.Point(347, 91)
		Me.lblSummary.Name = "lblSummary"
		Me.lblSummary.Size = New System.Drawing.Size(50, 13)
		Me.lblSummary.TabIndex = 40
		Me.lblSummary.Text = "Summary"
		'
		'frmIndigenousReport
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(588, 169)
		Me.Controls.Add(Me.lblSummary)
		Me.Controls.Add(Me.chkSummary)
		Me.Controls.Add(Me.lblWeekRange)
		Me.Controls.Add(Me.ProgressBar1)
		Me.Controls.Add(Me.btnPrint)
		Me.Controls.Add(Me.lblStatus)
		Me.Controls.Add(Me.lstStatus)
		Me.Controls.Add(Me.lblEndDate)
		Me.Controls.Add(Me.lblStartDate)
		Me.Controls.Add(Me.txtEndYW)
		Me.Controls.Add(Me.txtStartYW)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Name = "frmIndigenousReport"
		Me.Text = "Indigenous Report"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	Friend WithEvents btnPrint As System.Windows.Forms.Button
	Friend WithEvents lblStatus As System.Windows.Forms.Label
	Friend WithEvents lstStatus As System.Windows.Forms.ListBox
	Friend WithEvents lblEndDate As System.Windows.Forms.Label
	Friend WithEvents lblStartDate As System.Windows.Forms.Label
	Friend WithEvents txtEndYW As System.Windows.Forms.TextBox
	Friend WithEvents txtStartYW As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lblWeekRange As System.Windows.Forms.Label
	Friend WithEvents chkSummary As System.Windows.Forms.CheckBox
	Friend WithEvents lblSummary As System.Windows.Forms.Label
End Class
