<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCMSPayments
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbChild = New System.Windows.Forms.ComboBox()
        Me.rdoChild = New System.Windows.Forms.RadioButton()
        Me.cmbClearingNumbers = New System.Windows.Forms.ComboBox()
        Me.rdoClearingNumber = New System.Windows.Forms.RadioButton()
        Me.lblDates = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.rdoWeekNumber = New System.Windows.Forms.RadioButton()
        Me.btnReport = New System.Windows.Forms.Button()
        Me.lblTypeOfCare = New System.Windows.Forms.Label()
        Me.cmbTypeOfCare = New System.Windows.Forms.ComboBox()
        Me.lblWeekRange = New System.Windows.Forms.Label()
        Me.txtFromWeek = New System.Windows.Forms.TextBox()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.txtToWeek = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbChild)
        Me.GroupBox1.Controls.Add(Me.rdoChild)
        Me.GroupBox1.Controls.Add(Me.cmbClearingNumbers)
        Me.GroupBox1.Controls.Add(Me.rdoClearingNumber)
        Me.GroupBox1.Controls.Add(Me.lblDates)
        Me.GroupBox1.Controls.Add(Me.txtYearWeek)
        Me.GroupBox1.Controls.Add(Me.rdoWeekNumber)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(333, 99)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Report By"
        '
        'cmbChild
        '
        Me.cmbChild.FormattingEnabled = True
        Me.cmbChild.Location = New System.Drawing.Point(150, 65)
        Me.cmbChild.Name = "cmbChild"
        Me.cmbChild.Size = New System.Drawing.Size(163, 21)
        Me.cmbChild.TabIndex = 6
        '
        'rdoChild
        '
        Me.rdoChild.AutoSize = True
        Me.rdoChild.Location = New System.Drawing.Point(18, 65)
        Me.rdoChild.Name = "rdoChild"
        Me.rdoChild.Size = New System.Drawing.Size(48, 17)
        Me.rdoChild.TabIndex = 5
        Me.rdoChild.TabStop = True
        Me.rdoChild.Text = "Child"
        Me.rdoChild.UseVisualStyleBackColor = True
        '
        'cmbClearingNumbers
        '
        Me.cmbClearingNumbers.FormattingEnabled = True
        Me.cmbClearingNumbers.Location = New System.Drawing.Point(150, 40)
        Me.cmbClearingNumbers.Name = "cmbClearingNumbers"
        Me.cmbClearingNumbers.Size = New System.Drawing.Size(163, 21)
        Me.cmbClearingNumbers.TabIndex = 4
        '
        'rdoClearingNumber
        '
        Me.rdoClearingNumber.AutoSize = True
        Me.rdoClearingNumber.Location = New System.Drawing.Point(18, 42)
        Me.rdoClearingNumber.Name = "rdoClearingNumber"
        Me.rdoClearingNumber.Size = New System.Drawing.Size(103, 17)
        Me.rdoClearingNumber.TabIndex = 3
        Me.rdoClearingNumber.TabStop = True
        Me.rdoClearingNumber.Text = "Clearing Number"
        Me.rdoClearingNumber.UseVisualStyleBackColor = True
        '
        'lblDates
        '
        Me.lblDates.AutoSize = True
        Me.lblDates.Location = New System.Drawing.Point(195, 21)
        Me.lblDates.Name = "lblDates"
        Me.lblDates.Size = New System.Drawing.Size(72, 13)
        Me.lblDates.TabIndex = 2
        Me.lblDates.Text = "Display Dates"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(150, 16)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(40, 20)
        Me.txtYearWeek.TabIndex = 1
        '
        'rdoWeekNumber
        '
        Me.rdoWeekNumber.AutoSize = True
        Me.rdoWeekNumber.Checked = True
        Me.rdoWeekNumber.Location = New System.Drawing.Point(18, 19)
        Me.rdoWeekNumber.Name = "rdoWeekNumber"
        Me.rdoWeekNumber.Size = New System.Drawing.Size(94, 17)
        Me.rdoWeekNumber.TabIndex = 0
        Me.rdoWeekNumber.TabStop = True
        Me.rdoWeekNumber.Text = "Week Number"
        Me.rdoWeekNumber.UseVisualStyleBackColor = True
        '
        'btnReport
        '
        Me.btnReport.Location = New System.Drawing.Point(250, 171)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(75, 23)
        Me.btnReport.TabIndex = 1
        Me.btnReport.Text = "Print"
        Me.btnReport.UseVisualStyleBackColor = True
        '
        'lblTypeOfCare
        '
        Me.lblTypeOfCare.AutoSize = True
        Me.lblTypeOfCare.Location = New System.Drawing.Point(27, 118)
        Me.lblTypeOfCare.Name = "lblTypeOfCare"
        Me.lblTypeOfCare.Size = New System.Drawing.Size(70, 13)
        Me.lblTypeOfCare.TabIndex = 2
        Me.lblTypeOfCare.Text = "Type Of Care"
        Me.lblTypeOfCare.Visible = False
        '
        'cmbTypeOfCare
        '
        Me.cmbTypeOfCare.FormattingEnabled = True
        Me.cmbTypeOfCare.Items.AddRange(New Object() {"All"})
        Me.cmbTypeOfCare.Location = New System.Drawing.Point(162, 115)
        Me.cmbTypeOfCare.Name = "cmbTypeOfCare"
        Me.cmbTypeOfCare.Size = New System.Drawing.Size(163, 21)
        Me.cmbTypeOfCare.TabIndex = 5
        Me.cmbTypeOfCare.Visible = False
        '
        'lblWeekRange
        '
        Me.lblWeekRange.AutoSize = True
        Me.lblWeekRange.Location = New System.Drawing.Point(27, 144)
        Me.lblWeekRange.Name = "lblWeekRange"
        Me.lblWeekRange.Size = New System.Drawing.Size(71, 13)
        Me.lblWeekRange.TabIndex = 6
        Me.lblWeekRange.Text = "Week Range"
        Me.lblWeekRange.Visible = False
        '
        'txtFromWeek
        '
        Me.txtFromWeek.Location = New System.Drawing.Point(162, 141)
        Me.txtFromWeek.Name = "txtFromWeek"
        Me.txtFromWeek.Size = New System.Drawing.Size(40, 20)
        Me.txtFromWeek.TabIndex = 7
        Me.txtFromWeek.Visible = False
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(207, 146)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Size = New System.Drawing.Size(20, 13)
        Me.lblTo.TabIndex = 8
        Me.lblTo.Text = "To"
        Me.lblTo.Visible = False
        '
        'txtToWeek
        '
        Me.txtToWeek.Location = New System.Drawing.Point(232, 141)
        Me.txtToWeek.Name = "txtToWeek"
        Me.txtToWeek.Size = New System.Drawing.Size(40, 20)
        Me.txtToWeek.TabIndex = 9
        Me.txtToWeek.Visible = False
        '
        'frmCCMSPayments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(357, 210)
        Me.Controls.Add(Me.txtToWeek)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.txtFromWeek)
        Me.Controls.Add(Me.lblWeekRange)
        Me.Controls.Add(Me.cmbTypeOfCare)
        Me.Controls.Add(Me.lblTypeOfCare)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmCCMSPayments"
        Me.Text = "CCMS Payments"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDates As System.Windows.Forms.Label
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents rdoWeekNumber As System.Windows.Forms.RadioButton
    Friend WithEvents btnReport As System.Windows.Forms.Button
    Friend WithEvents rdoClearingNumber As System.Windows.Forms.RadioButton
    Friend WithEvents cmbClearingNumbers As System.Windows.Forms.ComboBox
    Friend WithEvents rdoChild As System.Windows.Forms.RadioButton
    Friend WithEvents lblTypeOfCare As System.Windows.Forms.Label
    Friend WithEvents cmbTypeOfCare As System.Windows.Forms.ComboBox
    Friend WithEvents cmbChild As System.Windows.Forms.ComboBox
    Friend WithEvents lblWeekRange As Label
    Friend WithEvents txtFromWeek As TextBox
    Friend WithEvents lblTo As Label
    Friend WithEvents txtToWeek As TextBox
End Class
