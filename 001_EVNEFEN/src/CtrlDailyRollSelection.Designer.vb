<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CtrlDailyRollSelection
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
        Me.txtExtraBlankLines = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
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
        Me.lbClasses = New System.Windows.Forms.ListBox()
        Me.chkPrintNumbers = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkPrintMessage = New System.Windows.Forms.CheckBox()
        Me.chkAddBlankPage = New System.Windows.Forms.CheckBox()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.rdoCustom = New System.Windows.Forms.RadioButton()
        Me.lblRowHeight = New System.Windows.Forms.Label()
        Me.txtRowHeight = New System.Windows.Forms.TextBox()
        Me.chkSessionNames = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'txtExtraBlankLines
        '
        Me.txtExtraBlankLines.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtExtraBlankLines.Location = New System.Drawing.Point(14, 316)
        Me.txtExtraBlankLines.Name = "txtExtraBlankLines"
        Me.txtExtraBlankLines.Size = New System.Drawing.Size(24, 20)
        Me.txtExtraBlankLines.TabIndex = 55
        Me.txtExtraBlankLines.Text = "5"
        Me.txtExtraBlankLines.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(41, 319)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 13)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "Add Extra Blank Lines"
        '
        'lblWeekEndingDate
        '
        Me.lblWeekEndingDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWeekEndingDate.AutoSize = True
        Me.lblWeekEndingDate.Location = New System.Drawing.Point(260, 6)
        Me.lblWeekEndingDate.Name = "lblWeekEndingDate"
        Me.lblWeekEndingDate.Size = New System.Drawing.Size(65, 13)
        Me.lblWeekEndingDate.TabIndex = 50
        Me.lblWeekEndingDate.Text = "Date Range"
        '
        'txtWeekNo
        '
        Me.txtWeekNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtWeekNo.Location = New System.Drawing.Point(331, 22)
        Me.txtWeekNo.Name = "txtWeekNo"
        Me.txtWeekNo.Size = New System.Drawing.Size(47, 20)
        Me.txtWeekNo.TabIndex = 49
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(260, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Week No"
        '
        'chkSunday
        '
        Me.chkSunday.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSunday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSunday.Location = New System.Drawing.Point(263, 165)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.Size = New System.Drawing.Size(115, 20)
        Me.chkSunday.TabIndex = 47
        Me.chkSunday.Text = "Sunday"
        Me.chkSunday.UseVisualStyleBackColor = True
        '
        'chkSaturday
        '
        Me.chkSaturday.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSaturday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSaturday.Location = New System.Drawing.Point(263, 145)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.Size = New System.Drawing.Size(115, 20)
        Me.chkSaturday.TabIndex = 46
        Me.chkSaturday.Text = "Saturday"
        Me.chkSaturday.UseVisualStyleBackColor = True
        '
        'chkFriday
        '
        Me.chkFriday.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkFriday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFriday.Checked = True
        Me.chkFriday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFriday.Location = New System.Drawing.Point(263, 125)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.Size = New System.Drawing.Size(115, 20)
        Me.chkFriday.TabIndex = 45
        Me.chkFriday.Text = "Friday"
        Me.chkFriday.UseVisualStyleBackColor = True
        '
        'chkThursday
        '
        Me.chkThursday.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkThursday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkThursday.Checked = True
        Me.chkThursday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkThursday.Location = New System.Drawing.Point(263, 105)
        Me.chkThursday.Name = "chkThursday"
        Me.chkThursday.Size = New System.Drawing.Size(115, 20)
        Me.chkThursday.TabIndex = 44
        Me.chkThursday.Text = "Thursday"
        Me.chkThursday.UseVisualStyleBackColor = True
        '
        'chkWednesday
        '
        Me.chkWednesday.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkWednesday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkWednesday.Checked = True
        Me.chkWednesday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWednesday.Location = New System.Drawing.Point(263, 85)
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.Size = New System.Drawing.Size(115, 20)
        Me.chkWednesday.TabIndex = 43
        Me.chkWednesday.Text = "Wednesday"
        Me.chkWednesday.UseVisualStyleBackColor = True
        '
        'chkTuesday
        '
        Me.chkTuesday.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTuesday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTuesday.Checked = True
        Me.chkTuesday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTuesday.Location = New System.Drawing.Point(263, 65)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.Size = New System.Drawing.Size(115, 20)
        Me.chkTuesday.TabIndex = 42
        Me.chkTuesday.Text = "Tuesday"
        Me.chkTuesday.UseVisualStyleBackColor = True
        '
        'chkMonday
        '
        Me.chkMonday.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMonday.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMonday.Checked = True
        Me.chkMonday.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMonday.Location = New System.Drawing.Point(263, 45)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Size = New System.Drawing.Size(115, 20)
        Me.chkMonday.TabIndex = 41
        Me.chkMonday.Text = "Monday"
        Me.chkMonday.UseVisualStyleBackColor = True
        '
        'rdoLandscape
        '
        Me.rdoLandscape.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdoLandscape.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoLandscape.Location = New System.Drawing.Point(191, 251)
        Me.rdoLandscape.Name = "rdoLandscape"
        Me.rdoLandscape.Size = New System.Drawing.Size(124, 24)
        Me.rdoLandscape.TabIndex = 40
        Me.rdoLandscape.Text = "Landscape"
        Me.rdoLandscape.UseVisualStyleBackColor = True
        '
        'rdoPortrait
        '
        Me.rdoPortrait.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdoPortrait.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoPortrait.Checked = True
        Me.rdoPortrait.Location = New System.Drawing.Point(191, 231)
        Me.rdoPortrait.Name = "rdoPortrait"
        Me.rdoPortrait.Size = New System.Drawing.Size(124, 24)
        Me.rdoPortrait.TabIndex = 39
        Me.rdoPortrait.TabStop = True
        Me.rdoPortrait.Text = "Portrait"
        Me.rdoPortrait.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(180, 219)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 38
        Me.Label1.Text = "Report Format"
        '
        'chkByClass
        '
        Me.chkByClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkByClass.AutoSize = True
        Me.chkByClass.Checked = True
        Me.chkByClass.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkByClass.Location = New System.Drawing.Point(24, 237)
        Me.chkByClass.Name = "chkByClass"
        Me.chkByClass.Size = New System.Drawing.Size(66, 17)
        Me.chkByClass.TabIndex = 34
        Me.chkByClass.Text = "By Class"
        Me.chkByClass.UseVisualStyleBackColor = True
        '
        'lbClasses
        '
        Me.lbClasses.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.Location = New System.Drawing.Point(5, 30)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbClasses.Size = New System.Drawing.Size(240, 186)
        Me.lbClasses.TabIndex = 56
        '
        'chkPrintNumbers
        '
        Me.chkPrintNumbers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrintNumbers.AutoSize = True
        Me.chkPrintNumbers.Checked = True
        Me.chkPrintNumbers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrintNumbers.Location = New System.Drawing.Point(24, 255)
        Me.chkPrintNumbers.Name = "chkPrintNumbers"
        Me.chkPrintNumbers.Size = New System.Drawing.Size(115, 17)
        Me.chkPrintNumbers.TabIndex = 57
        Me.chkPrintNumbers.Text = "Print Line Numbers"
        Me.chkPrintNumbers.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 219)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Report Options"
        '
        'chkPrintMessage
        '
        Me.chkPrintMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPrintMessage.AutoSize = True
        Me.chkPrintMessage.Location = New System.Drawing.Point(24, 275)
        Me.chkPrintMessage.Name = "chkPrintMessage"
        Me.chkPrintMessage.Size = New System.Drawing.Size(121, 17)
        Me.chkPrintMessage.TabIndex = 59
        Me.chkPrintMessage.Text = "Print Class Message"
        Me.chkPrintMessage.UseVisualStyleBackColor = True
        '
        'chkAddBlankPage
        '
        Me.chkAddBlankPage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAddBlankPage.AutoSize = True
        Me.chkAddBlankPage.Location = New System.Drawing.Point(24, 342)
        Me.chkAddBlankPage.Name = "chkAddBlankPage"
        Me.chkAddBlankPage.Size = New System.Drawing.Size(103, 17)
        Me.chkAddBlankPage.TabIndex = 60
        Me.chkAddBlankPage.Text = "Add Blank Page"
        Me.chkAddBlankPage.UseVisualStyleBackColor = True
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(5, 5)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.butSelectAll.TabIndex = 61
        Me.butSelectAll.Text = "All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'rdoCustom
        '
        Me.rdoCustom.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.rdoCustom.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.rdoCustom.Location = New System.Drawing.Point(191, 273)
        Me.rdoCustom.Name = "rdoCustom"
        Me.rdoCustom.Size = New System.Drawing.Size(124, 24)
        Me.rdoCustom.TabIndex = 62
        Me.rdoCustom.Text = "Custom"
        Me.rdoCustom.UseVisualStyleBackColor = True
        '
        'lblRowHeight
        '
        Me.lblRowHeight.AutoSize = True
        Me.lblRowHeight.Location = New System.Drawing.Point(192, 303)
        Me.lblRowHeight.Name = "lblRowHeight"
        Me.lblRowHeight.Size = New System.Drawing.Size(63, 13)
        Me.lblRowHeight.TabIndex = 63
        Me.lblRowHeight.Text = "Row Heigth"
        '
        'txtRowHeight
        '
        Me.txtRowHeight.Location = New System.Drawing.Point(282, 301)
        Me.txtRowHeight.Name = "txtRowHeight"
        Me.txtRowHeight.Size = New System.Drawing.Size(36, 20)
        Me.txtRowHeight.TabIndex = 64
        '
        'chkSessionNames
        '
        Me.chkSessionNames.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSessionNames.AutoSize = True
        Me.chkSessionNames.Location = New System.Drawing.Point(24, 296)
        Me.chkSessionNames.Name = "chkSessionNames"
        Me.chkSessionNames.Size = New System.Drawing.Size(132, 17)
        Me.chkSessionNames.TabIndex = 65
        Me.chkSessionNames.Text = "Include Session Name"
        Me.chkSessionNames.UseVisualStyleBackColor = True
        '
        'CtrlDailyRollSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.chkSessionNames)
        Me.Controls.Add(Me.txtRowHeight)
        Me.Controls.Add(Me.lblRowHeight)
        Me.Controls.Add(Me.rdoCustom)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.chkAddBlankPage)
        Me.Controls.Add(Me.chkPrintMessage)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.chkPrintNumbers)
        Me.Controls.Add(Me.lbClasses)
        Me.Controls.Add(Me.txtExtraBlankLines)
        Me.Controls.Add(Me.Label5)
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
        Me.Name = "CtrlDailyRollSelection"
        Me.Size = New System.Drawing.Size(430, 368)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtExtraBlankLines As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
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
    Friend WithEvents lbClasses As System.Windows.Forms.ListBox
    Friend WithEvents chkPrintNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkPrintMessage As System.Windows.Forms.CheckBox
    Friend WithEvents chkAddBlankPage As System.Windows.Forms.CheckBox
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents rdoCustom As System.Windows.Forms.RadioButton
    Friend WithEvents lblRowHeight As System.Windows.Forms.Label
    Friend WithEvents txtRowHeight As System.Windows.Forms.TextBox
    Friend WithEvents chkSessionNames As System.Windows.Forms.CheckBox
End Class
