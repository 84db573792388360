<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGenerateFeeCCS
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.chkMonday = New System.Windows.Forms.CheckBox()
        Me.chkTuesday = New System.Windows.Forms.CheckBox()
        Me.chkWednesday = New System.Windows.Forms.CheckBox()
        Me.chkThursday = New System.Windows.Forms.CheckBox()
        Me.chkFriday = New System.Windows.Forms.CheckBox()
        Me.chkSaturday = New System.Windows.Forms.CheckBox()
        Me.chkSunday = New System.Windows.Forms.CheckBox()
        Me.lblNumberOfChildren = New System.Windows.Forms.Label()
        Me.lblFeesGenerated = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lbxProcressComments = New System.Windows.Forms.ListBox()
        Me.butRemove = New System.Windows.Forms.Button()
        Me.btnGenerate = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Week No"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(88, 6)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(49, 20)
        Me.txtYearWeek.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Please select days to be processed"
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(246, 37)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.btnSelectAll.TabIndex = 3
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'chkMonday
        '
        Me.chkMonday.AutoSize = True
        Me.chkMonday.Location = New System.Drawing.Point(135, 70)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.TabIndex = 4
        Me.chkMonday.Text = "Monday"
        Me.chkMonday.UseVisualStyleBackColor = True
        '
        'chkTuesday
        '
        Me.chkTuesday.AutoSize = True
        Me.chkTuesday.Location = New System.Drawing.Point(135, 93)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.TabIndex = 5
        Me.chkTuesday.Text = "Tuesday"
        Me.chkTuesday.UseVisualStyleBackColor = True
        '
        'chkWednesday
        '
        Me.chkWednesday.AutoSize = True
        Me.chkWednesday.Location = New System.Drawing.Point(135, 116)
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.TabIndex = 6
        Me.chkWednesday.Text = "Wednesday"
        Me.chkWednesday.UseVisualStyleBackColor = True
        '
        'chkThursday
        '
        Me.chkThursday.AutoSize = True
        Me.chkThursday.Location = New System.Drawing.Point(135, 139)
        Me.chkThursday.Name = "chkThursday"
        Me.chkThursday.TabIndex = 7
        Me.chkThursday.Text = "Thursday"
        Me.chkThursday.UseVisualStyleBackColor = True
        '
        'chkFriday
        '
        Me.chkFriday.AutoSize = True
        Me.chkFriday.Location = New System.Drawing.Point(135, 162)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.TabIndex = 8
        Me.chkFriday.Text = "Friday"
        Me.chkFriday.UseVisualStyleBackColor = True
        '
        'chkSaturday
        '
        Me.chkSaturday.AutoSize = True
        Me.chkSaturday.Location = New System.Drawing.Point(135, 185)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.TabIndex = 9
        Me.chkSaturday.Text = "Saturday"
        Me.chkSaturday.UseVisualStyleBackColor = True
        '
        'chkSunday
        '
        Me.chkSunday.AutoSize = True
        Me.chkSunday.Location = New System.Drawing.Point(135, 208)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.TabIndex = 10
        Me.chkSunday.Text = "Sunday"
        Me.chkSunday.UseVisualStyleBackColor = True
        '
        'lblNumberOfChildren
        '
        Me.lblNumberOfChildren.AutoSize = True
        Me.lblNumberOfChildren.Location = New System.Drawing.Point(21, 237)
        Me.lblNumberOfChildren.Name = "lblNumberOfChildren"
        Me.lblNumberOfChildren.TabIndex = 11
        Me.lblNumberOfChildren.Text = "# of Children"
        '
        'lblFeesGenerated
        '
        Me.lblFeesGenerated.AutoSize = True
        Me.lblFeesGenerated.Location = New System.Drawing.Point(150, 237)
        Me.lblFeesGenerated.Name = "lblFeesGenerated"
        Me.lblFeesGenerated.TabIndex = 12
        Me.lblFeesGenerated.Text = "Fees Generated"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(24, 258)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(297, 23)
        Me.ProgressBar1.TabIndex = 13
        '
        'lbxProcressComments
        '
        Me.lbxProcressComments.Location = New System.Drawing.Point(327, 35)
        Me.lbxProcressComments.Name = "lbxProcressComments"
        Me.lbxProcressComments.Size = New System.Drawing.Size(254, 244)
        Me.lbxProcressComments.TabIndex = 14
        Me.lbxProcressComments.FormattingEnabled = True
        Me.lbxProcressComments.HorizontalScrollbar = True
        '
        'butRemove
        '
        Me.butRemove.Location = New System.Drawing.Point(24, 287)
        Me.butRemove.Name = "butRemove"
        Me.butRemove.Size = New System.Drawing.Size(118, 36)
        Me.butRemove.TabIndex = 15
        Me.butRemove.Text = "Remove"
        Me.butRemove.UseVisualStyleBackColor = True
        '
        'btnGenerate
        '
        Me.btnGenerate.Location = New System.Drawing.Point(203, 287)
        Me.btnGenerate.Name = "btnGenerate"
        Me.btnGenerate.Size = New System.Drawing.Size(118, 36)
        Me.btnGenerate.TabIndex = 16
        Me.btnGenerate.Text = "Generate"
        Me.btnGenerate.UseVisualStyleBackColor = True
        '
        'frmGenerateFeeCCS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(593, 333)
        Me.Controls.Add(Me.btnGenerate)
        Me.Controls.Add(Me.butRemove)
        Me.Controls.Add(Me.lbxProcressComments)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.lblFeesGenerated)
        Me.Controls.Add(Me.lblNumberOfChildren)
        Me.Controls.Add(Me.chkSunday)
        Me.Controls.Add(Me.chkSaturday)
        Me.Controls.Add(Me.chkFriday)
        Me.Controls.Add(Me.chkThursday)
        Me.Controls.Add(Me.chkWednesday)
        Me.Controls.Add(Me.chkTuesday)
        Me.Controls.Add(Me.chkMonday)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmGenerateFeeCCS"
        Me.Text = "Generate Fees (CCS)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents chkMonday As System.Windows.Forms.CheckBox
    Friend WithEvents chkTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkWednesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkThursday As System.Windows.Forms.CheckBox
    Friend WithEvents chkFriday As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents chkSunday As System.Windows.Forms.CheckBox
    Friend WithEvents lblNumberOfChildren As System.Windows.Forms.Label
    Friend WithEvents lblFeesGenerated As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lbxProcressComments As System.Windows.Forms.ListBox
    Friend WithEvents butRemove As System.Windows.Forms.Button
    Friend WithEvents btnGenerate As System.Windows.Forms.Button
End Class
