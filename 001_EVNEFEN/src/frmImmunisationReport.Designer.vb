<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImmunisationReport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImmunisationReport))
        Me.lbClasses = New System.Windows.Forms.ListBox
        Me.lblSelectedClassed = New System.Windows.Forms.Label
        Me.lblWeekNo = New System.Windows.Forms.Label
        Me.txtWeekNo = New System.Windows.Forms.TextBox
        Me.lblWeekEnding = New System.Windows.Forms.Label
        Me.lblWeekEndingDate = New System.Windows.Forms.Label
        Me.btnPrintSelected = New System.Windows.Forms.Button
        Me.radReminders = New System.Windows.Forms.RadioButton
        Me.radDetailed = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'lbClasses
        '
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.Location = New System.Drawing.Point(12, 25)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbClasses.Size = New System.Drawing.Size(326, 199)
        Me.lbClasses.TabIndex = 29
        '
        'lblSelectedClassed
        '
        Me.lblSelectedClassed.AutoSize = True
        Me.lblSelectedClassed.Location = New System.Drawing.Point(12, 9)
        Me.lblSelectedClassed.Name = "lblSelectedClassed"
        Me.lblSelectedClassed.Size = New System.Drawing.Size(88, 13)
        Me.lblSelectedClassed.TabIndex = 30
        Me.lblSelectedClassed.Text = "Selected Classes"
        '
        'lblWeekNo
        '
        Me.lblWeekNo.AutoSize = True
        Me.lblWeekNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeekNo.Location = New System.Drawing.Point(344, 25)
        Me.lblWeekNo.Name = "lblWeekNo"
        Me.lblWeekNo.Size = New System.Drawing.Size(64, 13)
        Me.lblWeekNo.TabIndex = 32
        Me.lblWeekNo.Text = "Week No:"
        '
        'txtWeekNo
        '
        Me.txtWeekNo.Location = New System.Drawing.Point(419, 22)
        Me.txtWeekNo.MaxLength = 4
        Me.txtWeekNo.Name = "txtWeekNo"
        Me.txtWeekNo.Size = New System.Drawing.Size(34, 20)
        Me.txtWeekNo.TabIndex = 31
        '
        'lblWeekEnding
        '
        Me.lblWeekEnding.AutoSize = True
        Me.lblWeekEnding.Location = New System.Drawing.Point(346, 45)
        Me.lblWeekEnding.Name = "lblWeekEnding"
        Me.lblWeekEnding.Size = New System.Drawing.Size(72, 13)
        Me.lblWeekEnding.TabIndex = 34
        Me.lblWeekEnding.Text = "Week Ending"
        '
        'lblWeekEndingDate
        '
        Me.lblWeekEndingDate.AutoSize = True
        Me.lblWeekEndingDate.Location = New System.Drawing.Point(416, 45)
        Me.lblWeekEndingDate.Name = "lblWeekEndingDate"
        Me.lblWeekEndingDate.Size = New System.Drawing.Size(92, 13)
        Me.lblWeekEndingDate.TabIndex = 33
        Me.lblWeekEndingDate.Text = "WeekEndingDate"
        '
        'btnPrintSelected
        '
        Me.btnPrintSelected.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintSelected.Location = New System.Drawing.Point(349, 188)
        Me.btnPrintSelected.Name = "btnPrintSelected"
        Me.btnPrintSelected.Size = New System.Drawing.Size(108, 36)
        Me.btnPrintSelected.TabIndex = 35
        Me.btnPrintSelected.Text = "Print"
        Me.btnPrintSelected.UseVisualStyleBackColor = True
        '
        'radReminders
        '
        Me.radReminders.AutoSize = True
        Me.radReminders.Location = New System.Drawing.Point(349, 93)
        Me.radReminders.Name = "radReminders"
        Me.radReminders.Size = New System.Drawing.Size(163, 17)
        Me.radReminders.TabIndex = 37
        Me.radReminders.Text = "Print Immunisation Reminders"
        Me.radReminders.UseVisualStyleBackColor = True
        '
        'radDetailed
        '
        Me.radDetailed.AutoSize = True
        Me.radDetailed.Checked = True
        Me.radDetailed.Location = New System.Drawing.Point(349, 70)
        Me.radDetailed.Name = "radDetailed"
        Me.radDetailed.Size = New System.Drawing.Size(145, 17)
        Me.radDetailed.TabIndex = 38
        Me.radDetailed.TabStop = True
        Me.radDetailed.Text = "Print Immunisation Details"
        Me.radDetailed.UseVisualStyleBackColor = True
        '
        'frmImmunisationReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(614, 245)
        Me.Controls.Add(Me.radDetailed)
        Me.Controls.Add(Me.radReminders)
        Me.Controls.Add(Me.btnPrintSelected)
        Me.Controls.Add(Me.lblWeekEnding)
        Me.Controls.Add(Me.lblWeekEndingDate)
        Me.Controls.Add(Me.lblWeekNo)
        Me.Controls.Add(Me.txtWeekNo)
        Me.Controls.Add(Me.lblSelectedClassed)
        Me.Controls.Add(Me.lbClasses)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmImmunisationReport"
        Me.Text = "Immunisation Report"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbClasses As System.Windows.Forms.ListBox
    Friend WithEvents lblSelectedClassed As System.Windows.Forms.Label
    Friend WithEvents lblWeekNo As System.Windows.Forms.Label
    Friend WithEvents txtWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents lblWeekEnding As System.Windows.Forms.Label
    Friend WithEvents lblWeekEndingDate As System.Windows.Forms.Label
    Friend WithEvents btnPrintSelected As System.Windows.Forms.Button
    Friend WithEvents radReminders As System.Windows.Forms.RadioButton
    Friend WithEvents radDetailed As System.Windows.Forms.RadioButton
End Class
