<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlBookingsSelection
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.lbClasses = New System.Windows.Forms.ListBox()
        Me.lblWeekEndingDate = New System.Windows.Forms.Label()
        Me.txtWeekNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkSummary = New System.Windows.Forms.CheckBox()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.lblFormat = New System.Windows.Forms.Label()
        Me.lblIncludeGuardianDetails = New System.Windows.Forms.Label()
        Me.chkIncludeGuardianDetails = New System.Windows.Forms.CheckBox()
        Me.lblStandardFormat = New System.Windows.Forms.Label()
        Me.chkStandardFormat = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'lbClasses
        '
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.Location = New System.Drawing.Point(5, 30)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbClasses.Size = New System.Drawing.Size(240, 212)
        Me.lbClasses.TabIndex = 1
        '
        'lblWeekEndingDate
        '
        Me.lblWeekEndingDate.AutoSize = True
        Me.lblWeekEndingDate.Location = New System.Drawing.Point(264, 10)
        Me.lblWeekEndingDate.Name = "lblWeekEndingDate"
        Me.lblWeekEndingDate.Size = New System.Drawing.Size(65, 13)
        Me.lblWeekEndingDate.TabIndex = 56
        Me.lblWeekEndingDate.Text = "Date Range"
        '
        'txtWeekNo
        '
        Me.txtWeekNo.Location = New System.Drawing.Point(316, 30)
        Me.txtWeekNo.Name = "txtWeekNo"
        Me.txtWeekNo.Size = New System.Drawing.Size(48, 20)
        Me.txtWeekNo.TabIndex = 55
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(256, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Week No"
        '
        'chkSummary
        '
        Me.chkSummary.AutoSize = True
        Me.chkSummary.Location = New System.Drawing.Point(407, 121)
        Me.chkSummary.Name = "chkSummary"
        Me.chkSummary.Size = New System.Drawing.Size(44, 17)
        Me.chkSummary.TabIndex = 57
        Me.chkSummary.Text = "Yes"
        Me.chkSummary.UseVisualStyleBackColor = True
        '
        'lblSummary
        '
        Me.lblSummary.AutoSize = True
        Me.lblSummary.Location = New System.Drawing.Point(313, 122)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(50, 13)
        Me.lblSummary.TabIndex = 58
        Me.lblSummary.Text = "Summary"
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(5, 5)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 62
        Me.butSelectAll.Text = "All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'lblFormat
        '
        Me.lblFormat.AutoSize = True
        Me.lblFormat.Location = New System.Drawing.Point(259, 78)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(78, 13)
        Me.lblFormat.TabIndex = 63
        Me.lblFormat.Text = "Report Options"
        '
        'lblIncludeGuardianDetails
        '
        Me.lblIncludeGuardianDetails.AutoSize = True
        Me.lblIncludeGuardianDetails.Location = New System.Drawing.Point(278, 169)
        Me.lblIncludeGuardianDetails.Name = "lblIncludeGuardianDetails"
        Me.lblIncludeGuardianDetails.Size = New System.Drawing.Size(123, 13)
        Me.lblIncludeGuardianDetails.TabIndex = 65
        Me.lblIncludeGuardianDetails.Text = "Include Guardian Details"
        '
        'chkIncludeGuardianDetails
        '
        Me.chkIncludeGuardianDetails.AutoSize = True
        Me.chkIncludeGuardianDetails.Location = New System.Drawing.Point(407, 169)
        Me.chkIncludeGuardianDetails.Name = "chkIncludeGuardianDetails"
        Me.chkIncludeGuardianDetails.Size = New System.Drawing.Size(44, 17)
        Me.chkIncludeGuardianDetails.TabIndex = 64
        Me.chkIncludeGuardianDetails.Text = "Yes"
        Me.chkIncludeGuardianDetails.UseVisualStyleBackColor = True
        '
        'lblStandardFormat
        '
        Me.lblStandardFormat.AutoSize = True
        Me.lblStandardFormat.Location = New System.Drawing.Point(278, 98)
        Me.lblStandardFormat.Name = "lblStandardFormat"
        Me.lblStandardFormat.Size = New System.Drawing.Size(85, 13)
        Me.lblStandardFormat.TabIndex = 66
        Me.lblStandardFormat.Text = "Standard Format"
        '
        'chkStandardFormat
        '
        Me.chkStandardFormat.AutoSize = True
        Me.chkStandardFormat.Checked = True
        Me.chkStandardFormat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStandardFormat.Location = New System.Drawing.Point(407, 98)
        Me.chkStandardFormat.Name = "chkStandardFormat"
        Me.chkStandardFormat.Size = New System.Drawing.Size(44, 17)
        Me.chkStandardFormat.TabIndex = 67
        Me.chkStandardFormat.Text = "Yes"
        Me.chkStandardFormat.UseVisualStyleBackColor = True
        '
        'CtrlBookingsSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkStandardFormat)
        Me.Controls.Add(Me.lblStandardFormat)
        Me.Controls.Add(Me.lblIncludeGuardianDetails)
        Me.Controls.Add(Me.chkIncludeGuardianDetails)
        Me.Controls.Add(Me.lblFormat)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.lblSummary)
        Me.Controls.Add(Me.chkSummary)
        Me.Controls.Add(Me.lblWeekEndingDate)
        Me.Controls.Add(Me.txtWeekNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lbClasses)
        Me.Name = "CtrlBookingsSelection"
        Me.Size = New System.Drawing.Size(460, 340)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbClasses As System.Windows.Forms.ListBox
    Friend WithEvents lblWeekEndingDate As System.Windows.Forms.Label
    Friend WithEvents txtWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkSummary As System.Windows.Forms.CheckBox
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents lblIncludeGuardianDetails As System.Windows.Forms.Label
    Friend WithEvents chkIncludeGuardianDetails As System.Windows.Forms.CheckBox
    Friend WithEvents lblStandardFormat As System.Windows.Forms.Label
    Friend WithEvents chkStandardFormat As System.Windows.Forms.CheckBox
End Class
