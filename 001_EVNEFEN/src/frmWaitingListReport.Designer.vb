<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWaitingListReport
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
        Me.lbClasses = New System.Windows.Forms.ListBox
        Me.lblClasses = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rdoDateApplied = New System.Windows.Forms.RadioButton
        Me.rdoPriority = New System.Windows.Forms.RadioButton
        Me.btnPrint = New System.Windows.Forms.Button
        Me.lblPrintingReport = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkPending = New System.Windows.Forms.CheckBox
        Me.chkExisting = New System.Windows.Forms.CheckBox
        Me.rdoDateRequired = New System.Windows.Forms.RadioButton
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbClasses
        '
        Me.lbClasses.FormattingEnabled = True
        Me.lbClasses.Location = New System.Drawing.Point(12, 26)
        Me.lbClasses.Name = "lbClasses"
        Me.lbClasses.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lbClasses.Size = New System.Drawing.Size(315, 225)
        Me.lbClasses.TabIndex = 0
        '
        'lblClasses
        '
        Me.lblClasses.AutoSize = True
        Me.lblClasses.Location = New System.Drawing.Point(9, 9)
        Me.lblClasses.Name = "lblClasses"
        Me.lblClasses.Size = New System.Drawing.Size(76, 13)
        Me.lblClasses.TabIndex = 1
        Me.lblClasses.Text = "Select Classes"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoDateRequired)
        Me.GroupBox1.Controls.Add(Me.rdoDateApplied)
        Me.GroupBox1.Controls.Add(Me.rdoPriority)
        Me.GroupBox1.Location = New System.Drawing.Point(349, 104)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(125, 84)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Order by"
        '
        'rdoDateApplied
        '
        Me.rdoDateApplied.AutoSize = True
        Me.rdoDateApplied.Checked = True
        Me.rdoDateApplied.Location = New System.Drawing.Point(6, 17)
        Me.rdoDateApplied.Name = "rdoDateApplied"
        Me.rdoDateApplied.Size = New System.Drawing.Size(86, 17)
        Me.rdoDateApplied.TabIndex = 1
        Me.rdoDateApplied.TabStop = True
        Me.rdoDateApplied.Text = "Date Applied"
        Me.rdoDateApplied.UseVisualStyleBackColor = True
        '
        'rdoPriority
        '
        Me.rdoPriority.AutoSize = True
        Me.rdoPriority.Location = New System.Drawing.Point(7, 61)
        Me.rdoPriority.Name = "rdoPriority"
        Me.rdoPriority.Size = New System.Drawing.Size(56, 17)
        Me.rdoPriority.TabIndex = 0
        Me.rdoPriority.Text = "Priority"
        Me.rdoPriority.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(343, 213)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(94, 38)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'lblPrintingReport
        '
        Me.lblPrintingReport.AutoSize = True
        Me.lblPrintingReport.Location = New System.Drawing.Point(443, 225)
        Me.lblPrintingReport.Name = "lblPrintingReport"
        Me.lblPrintingReport.Size = New System.Drawing.Size(98, 13)
        Me.lblPrintingReport.TabIndex = 19
        Me.lblPrintingReport.Text = "Printing Report . . . "
        Me.lblPrintingReport.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkPending)
        Me.GroupBox2.Controls.Add(Me.chkExisting)
        Me.GroupBox2.Location = New System.Drawing.Point(349, 26)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(125, 72)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Include"
        '
        'chkPending
        '
        Me.chkPending.AutoSize = True
        Me.chkPending.Checked = True
        Me.chkPending.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPending.Location = New System.Drawing.Point(7, 42)
        Me.chkPending.Name = "chkPending"
        Me.chkPending.Size = New System.Drawing.Size(106, 17)
        Me.chkPending.TabIndex = 1
        Me.chkPending.Text = "Pending Children"
        Me.chkPending.UseVisualStyleBackColor = True
        '
        'chkExisting
        '
        Me.chkExisting.AutoSize = True
        Me.chkExisting.Checked = True
        Me.chkExisting.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExisting.Location = New System.Drawing.Point(7, 19)
        Me.chkExisting.Name = "chkExisting"
        Me.chkExisting.Size = New System.Drawing.Size(103, 17)
        Me.chkExisting.TabIndex = 0
        Me.chkExisting.Text = "Existing Children"
        Me.chkExisting.UseVisualStyleBackColor = True
        '
        'rdoDateRequired
        '
        Me.rdoDateRequired.AutoSize = True
        Me.rdoDateRequired.Location = New System.Drawing.Point(7, 40)
        Me.rdoDateRequired.Name = "rdoDateRequired"
        Me.rdoDateRequired.Size = New System.Drawing.Size(94, 17)
        Me.rdoDateRequired.TabIndex = 2
        Me.rdoDateRequired.Text = "Date Required"
        Me.rdoDateRequired.UseVisualStyleBackColor = True
        '
        'frmWaitingListReport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 271)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblPrintingReport)
        Me.Controls.Add(Me.lbClasses)
        Me.Controls.Add(Me.lblClasses)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnPrint)
        Me.Name = "frmWaitingListReport"
        Me.Text = "Waiting List"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbClasses As System.Windows.Forms.ListBox
    Friend WithEvents lblClasses As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDateApplied As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPriority As System.Windows.Forms.RadioButton
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents lblPrintingReport As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPending As System.Windows.Forms.CheckBox
    Friend WithEvents chkExisting As System.Windows.Forms.CheckBox
    Friend WithEvents rdoDateRequired As System.Windows.Forms.RadioButton
End Class
