<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlTeachersRollSelection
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
        Me.txtMaximum = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtMinimum = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblWeekEndingDate = New System.Windows.Forms.Label()
        Me.txtWeekNo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkSunday = New System.Windows.Forms.CheckBox()
        Me.chkSaturday = New System.Windows.Forms.CheckBox()
        Me.chkFriday = New System.Windows.Forms.CheckBox()
        Me.chkThursday = New System.Windows.Forms.CheckBox()
        Me.chkWednesday = New System.Windows.Forms.CheckBox()
        Me.chkTuesday = New System.Windows.Forms.CheckBox()
        Me.chkMonday = New System.Windows.Forms.CheckBox()
        Me.rdoLandscape = New System.Windows.Forms.RadioButton()
        Me.rdoPortrait = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkByClass = New System.Windows.Forms.CheckBox()
        Me.chkByAge = New System.Windows.Forms.CheckBox()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbClasses
        '
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.Location = New System.Drawing.Point(4, 29)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbClasses.Size = New System.Drawing.Size(240, 199)
        Me.lbClasses.TabIndex = 76
        '
        'txtMaximum
        '
        Me.txtMaximum.Location = New System.Drawing.Point(373, 306)
        Me.txtMaximum.Name = "txtMaximum"
        Me.txtMaximum.Size = New System.Drawing.Size(36, 20)
        Me.txtMaximum.TabIndex = 75
        Me.txtMaximum.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(314, 309)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 74
        Me.Label6.Text = "Maximum"
        Me.Label6.Visible = False
        '
        'txtMinimum
        '
        Me.txtMinimum.Location = New System.Drawing.Point(373, 286)
        Me.txtMinimum.Name = "txtMinimum"
        Me.txtMinimum.Size = New System.Drawing.Size(36, 20)
        Me.txtMinimum.TabIndex = 73
        Me.txtMinimum.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(314, 289)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "Minimum"
        Me.Label5.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(254, 267)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(155, 13)
        Me.Label4.TabIndex = 71
        Me.Label4.Text = "Blank Lines on each page"
        Me.Label4.Visible = False
        '
        'lblWeekEndingDate
        '
        Me.lblWeekEndingDate.AutoSize = True
        Me.lblWeekEndingDate.Location = New System.Drawing.Point(264, 8)
        Me.lblWeekEndingDate.Name = "lblWeekEndingDate"
        Me.lblWeekEndingDate.Size = New System.Drawing.Size(41, 13)
        Me.lblWeekEndingDate.TabIndex = 70
        Me.lblWeekEndingDate.Text = "Display"
        '
        'txtWeekNo
        '
        Me.txtWeekNo.Location = New System.Drawing.Point(318, 29)
        Me.txtWeekNo.Name = "txtWeekNo"
        Me.txtWeekNo.Size = New System.Drawing.Size(47, 20)
        Me.txtWeekNo.TabIndex = 69
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(259, 32)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 68
        Me.Label2.Text = "Week No"
        '
        'chkSunday
        '
        Me.chkSunday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSunday.Location = New System.Drawing.Point(267, 192)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.Size = New System.Drawing.Size(115, 20)
        Me.chkSunday.TabIndex = 67
        Me.chkSunday.Text = "Sunday"
        Me.chkSunday.UseVisualStyleBackColor = True
        '
        'chkSaturday
        '
        Me.chkSaturday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSaturday.Location = New System.Drawing.Point(267, 172)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.Size = New System.Drawing.Size(115, 20)
        Me.chkSaturday.TabIndex = 66
        Me.chkSaturday.Text = "Saturday"
        Me.chkSaturday.UseVisualStyleBackColor = True
        '
        'chkFriday
        '
        Me.chkFriday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFriday.Checked = True
        Me.chkFriday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFriday.Location = New System.Drawing.Point(267, 152)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.Size = New System.Drawing.Size(115, 20)
        Me.chkFriday.TabIndex = 65
        Me.chkFriday.Text = "Friday"
        Me.chkFriday.UseVisualStyleBackColor = True
        '
        'chkThursday
        '
        Me.chkThursday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkThursday.Checked = True
        Me.chkThursday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkThursday.Location = New System.Drawing.Point(267, 132)
        Me.chkThursday.Name = "chkThursday"
        Me.chkThursday.Size = New System.Drawing.Size(115, 20)
        Me.chkThursday.TabIndex = 64
        Me.chkThursday.Text = "Thursday"
        Me.chkThursday.UseVisualStyleBackColor = True
        '
        'chkWednesday
        '
        Me.chkWednesday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkWednesday.Checked = True
        Me.chkWednesday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWednesday.Location = New System.Drawing.Point(267, 112)
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.Size = New System.Drawing.Size(115, 20)
        Me.chkWednesday.TabIndex = 63
        Me.chkWednesday.Text = "Wednesday"
        Me.chkWednesday.UseVisualStyleBackColor = True
        '
        'chkTuesday
        '
        Me.chkTuesday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTuesday.Checked = True
        Me.chkTuesday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTuesday.Location = New System.Drawing.Point(267, 92)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.Size = New System.Drawing.Size(115, 18)
        Me.chkTuesday.TabIndex = 62
        Me.chkTuesday.Text = "Tuesday"
        Me.chkTuesday.UseVisualStyleBackColor = True
        '
        'chkMonday
        '
        Me.chkMonday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMonday.Checked = True
        Me.chkMonday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMonday.Location = New System.Drawing.Point(267, 72)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Size = New System.Drawing.Size(115, 20)
        Me.chkMonday.TabIndex = 61
        Me.chkMonday.Text = "Monday"
        Me.chkMonday.UseVisualStyleBackColor = True
        '
        'rdoLandscape
        '
        Me.rdoLandscape.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoLandscape.Location = New System.Drawing.Point(22, 327)
        Me.rdoLandscape.Name = "rdoLandscape"
        Me.rdoLandscape.Size = New System.Drawing.Size(124, 24)
        Me.rdoLandscape.TabIndex = 60
        Me.rdoLandscape.Text = "Landscape"
        Me.rdoLandscape.UseVisualStyleBackColor = True
        '
        'rdoPortrait
        '
        Me.rdoPortrait.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoPortrait.Checked = True
        Me.rdoPortrait.Location = New System.Drawing.Point(22, 307)
        Me.rdoPortrait.Name = "rdoPortrait"
        Me.rdoPortrait.Size = New System.Drawing.Size(124, 24)
        Me.rdoPortrait.TabIndex = 59
        Me.rdoPortrait.TabStop = True
        Me.rdoPortrait.Text = "Portrait"
        Me.rdoPortrait.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 291)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "Report Format"
        '
        'chkByClass
        '
        Me.chkByClass.AutoSize = True
        Me.chkByClass.Checked = True
        Me.chkByClass.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkByClass.Location = New System.Drawing.Point(7, 236)
        Me.chkByClass.Name = "chkByClass"
        Me.chkByClass.Size = New System.Drawing.Size(66, 17)
        Me.chkByClass.TabIndex = 57
        Me.chkByClass.Text = "By Class"
        Me.chkByClass.UseVisualStyleBackColor = True
        '
        'chkByAge
        '
        Me.chkByAge.AutoSize = True
        Me.chkByAge.Location = New System.Drawing.Point(22, 259)
        Me.chkByAge.Name = "chkByAge"
        Me.chkByAge.Size = New System.Drawing.Size(60, 17)
        Me.chkByAge.TabIndex = 77
        Me.chkByAge.Text = "By Age"
        Me.chkByAge.UseVisualStyleBackColor = True
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(7, 3)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 78
        Me.butSelectAll.Text = "All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'CtrlTeachersRollSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.chkByAge)
        Me.Controls.Add(Me.lbClasses)
        Me.Controls.Add(Me.txtMaximum)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtMinimum)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblWeekEndingDate)
        Me.Controls.Add(Me.txtWeekNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkSunday)
        Me.Controls.Add(Me.chkSaturday)
        Me.Controls.Add(Me.chkFriday)
        Me.Controls.Add(Me.chkThursday)
        Me.Controls.Add(Me.chkWednesday)
        Me.Controls.Add(Me.chkTuesday)
        Me.Controls.Add(Me.chkMonday)
        Me.Controls.Add(Me.rdoLandscape)
        Me.Controls.Add(Me.rdoPortrait)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkByClass)
        Me.Name = "CtrlTeachersRollSelection"
        Me.Size = New System.Drawing.Size(430, 365)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbClasses As System.Windows.Forms.ListBox
    Friend WithEvents txtMaximum As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMinimum As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblWeekEndingDate As System.Windows.Forms.Label
    Friend WithEvents txtWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkSunday As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents chkFriday As System.Windows.Forms.CheckBox
    Friend WithEvents chkThursday As System.Windows.Forms.CheckBox
    Friend WithEvents chkWednesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonday As System.Windows.Forms.CheckBox
    Friend WithEvents rdoLandscape As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPortrait As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkByClass As System.Windows.Forms.CheckBox
    Friend WithEvents chkByAge As System.Windows.Forms.CheckBox
    Friend WithEvents butSelectAll As System.Windows.Forms.Button

End Class
