<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCMSEnrolmentAdv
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
        Me.chkAll = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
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
        Me.GroupBox1.Location = New System.Drawing.Point(12, 35)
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
        Me.btnReport.Location = New System.Drawing.Point(250, 170)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(75, 23)
        Me.btnReport.TabIndex = 1
        Me.btnReport.Text = "Print"
        Me.btnReport.UseVisualStyleBackColor = True
        '
        'lblTypeOfCare
        '
        Me.lblTypeOfCare.AutoSize = True
        Me.lblTypeOfCare.Location = New System.Drawing.Point(27, 139)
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
        Me.cmbTypeOfCare.Location = New System.Drawing.Point(162, 136)
        Me.cmbTypeOfCare.Name = "cmbTypeOfCare"
        Me.cmbTypeOfCare.Size = New System.Drawing.Size(163, 21)
        Me.cmbTypeOfCare.TabIndex = 5
        Me.cmbTypeOfCare.Visible = False
        '
        'chkAll
        '
        Me.chkAll.AutoSize = True
        Me.chkAll.Location = New System.Drawing.Point(16, 12)
        Me.chkAll.Name = "chkAll"
        Me.chkAll.Size = New System.Drawing.Size(37, 17)
        Me.chkAll.TabIndex = 6
        Me.chkAll.Text = "All"
        Me.chkAll.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(22, 174)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(111, 23)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Print Still Active"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'frmCCMSEnrolmentAdv
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(357, 209)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chkAll)
        Me.Controls.Add(Me.cmbTypeOfCare)
        Me.Controls.Add(Me.lblTypeOfCare)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmCCMSEnrolmentAdv"
        Me.Text = "CCMS Enrolment Advance"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents lblDates As Label
    Friend WithEvents txtYearWeek As TextBox
    Friend WithEvents rdoWeekNumber As RadioButton
    Friend WithEvents btnReport As Button
    Friend WithEvents rdoClearingNumber As RadioButton
    Friend WithEvents cmbClearingNumbers As ComboBox
    Friend WithEvents rdoChild As RadioButton
    Friend WithEvents lblTypeOfCare As Label
    Friend WithEvents cmbTypeOfCare As ComboBox
    Friend WithEvents cmbChild As ComboBox
    Friend WithEvents chkAll As CheckBox
    Friend WithEvents Button1 As Button
End Class
