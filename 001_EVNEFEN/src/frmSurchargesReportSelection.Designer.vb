<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSurchargesReportSelection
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
        Me.cmbEndFamily = New System.Windows.Forms.ComboBox()
        Me.cmbStartFamily = New System.Windows.Forms.ComboBox()
        Me.txtEnd = New System.Windows.Forms.TextBox()
        Me.txtStart = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdoCredit = New System.Windows.Forms.RadioButton()
        Me.rdoSur = New System.Windows.Forms.RadioButton()
        Me.rdoSurAndCredit = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdoDate = New System.Windows.Forms.RadioButton()
        Me.rdoWeek = New System.Windows.Forms.RadioButton()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(8, 283)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(371, 21)
        Me.ProgressBar1.TabIndex = 23
        Me.ProgressBar1.Visible = False
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(138, 237)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(107, 38)
        Me.btnPrint.TabIndex = 22
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'cmbEndFamily
        '
        Me.cmbEndFamily.FormattingEnabled = True
        Me.cmbEndFamily.Location = New System.Drawing.Point(100, 210)
        Me.cmbEndFamily.Name = "cmbEndFamily"
        Me.cmbEndFamily.Size = New System.Drawing.Size(200, 21)
        Me.cmbEndFamily.TabIndex = 21
        '
        'cmbStartFamily
        '
        Me.cmbStartFamily.FormattingEnabled = True
        Me.cmbStartFamily.Location = New System.Drawing.Point(100, 183)
        Me.cmbStartFamily.Name = "cmbStartFamily"
        Me.cmbStartFamily.Size = New System.Drawing.Size(200, 21)
        Me.cmbStartFamily.TabIndex = 20
        '
        'txtEnd
        '
        Me.txtEnd.Location = New System.Drawing.Point(100, 158)
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(100, 20)
        Me.txtEnd.TabIndex = 19
        '
        'txtStart
        '
        Me.txtStart.Location = New System.Drawing.Point(100, 134)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(100, 20)
        Me.txtStart.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 213)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Ending Family"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 186)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "Starting Family"
        '
        'lblEnd
        '
        Me.lblEnd.AutoSize = True
        Me.lblEnd.Location = New System.Drawing.Point(8, 161)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(58, 13)
        Me.lblEnd.TabIndex = 15
        Me.lblEnd.Text = "End Week"
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(8, 137)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(61, 13)
        Me.lblStart.TabIndex = 14
        Me.lblStart.Text = "Start Week"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdoCredit)
        Me.GroupBox2.Controls.Add(Me.rdoSur)
        Me.GroupBox2.Controls.Add(Me.rdoSurAndCredit)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(165, 106)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Options"
        '
        'rdoCredit
        '
        Me.rdoCredit.AutoSize = True
        Me.rdoCredit.Location = New System.Drawing.Point(17, 65)
        Me.rdoCredit.Name = "rdoCredit"
        Me.rdoCredit.Size = New System.Drawing.Size(81, 17)
        Me.rdoCredit.TabIndex = 5
        Me.rdoCredit.TabStop = True
        Me.rdoCredit.Text = "Credits Only"
        Me.rdoCredit.UseVisualStyleBackColor = True
        '
        'rdoSur
        '
        Me.rdoSur.AutoSize = True
        Me.rdoSur.Location = New System.Drawing.Point(17, 42)
        Me.rdoSur.Name = "rdoSur"
        Me.rdoSur.Size = New System.Drawing.Size(103, 17)
        Me.rdoSur.TabIndex = 4
        Me.rdoSur.TabStop = True
        Me.rdoSur.Text = "Surcharges Only"
        Me.rdoSur.UseVisualStyleBackColor = True
        '
        'rdoSurAndCredit
        '
        Me.rdoSurAndCredit.AutoSize = True
        Me.rdoSurAndCredit.Checked = True
        Me.rdoSurAndCredit.Location = New System.Drawing.Point(17, 19)
        Me.rdoSurAndCredit.Name = "rdoSurAndCredit"
        Me.rdoSurAndCredit.Size = New System.Drawing.Size(136, 17)
        Me.rdoSurAndCredit.TabIndex = 3
        Me.rdoSurAndCredit.TabStop = True
        Me.rdoSurAndCredit.Text = "Surcharges And Credits"
        Me.rdoSurAndCredit.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoDate)
        Me.GroupBox1.Controls.Add(Me.rdoWeek)
        Me.GroupBox1.Location = New System.Drawing.Point(191, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 106)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Order By"
        '
        'rdoDate
        '
        Me.rdoDate.AutoSize = True
        Me.rdoDate.Location = New System.Drawing.Point(17, 51)
        Me.rdoDate.Name = "rdoDate"
        Me.rdoDate.Size = New System.Drawing.Size(48, 17)
        Me.rdoDate.TabIndex = 1
        Me.rdoDate.TabStop = True
        Me.rdoDate.Text = "Date"
        Me.rdoDate.UseVisualStyleBackColor = True
        '
        'rdoWeek
        '
        Me.rdoWeek.AutoSize = True
        Me.rdoWeek.Checked = True
        Me.rdoWeek.Location = New System.Drawing.Point(17, 28)
        Me.rdoWeek.Name = "rdoWeek"
        Me.rdoWeek.Size = New System.Drawing.Size(54, 17)
        Me.rdoWeek.TabIndex = 0
        Me.rdoWeek.TabStop = True
        Me.rdoWeek.Text = "Week"
        Me.rdoWeek.UseVisualStyleBackColor = True
        '
        'frmSurchargesReportSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(395, 322)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnPrint)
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
        Me.Name = "frmSurchargesReportSelection"
        Me.Text = "Surcharges Report Selection"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents cmbEndFamily As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStartFamily As System.Windows.Forms.ComboBox
    Friend WithEvents txtEnd As System.Windows.Forms.TextBox
    Friend WithEvents txtStart As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoCredit As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSur As System.Windows.Forms.RadioButton
    Friend WithEvents rdoSurAndCredit As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdoDate As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWeek As System.Windows.Forms.RadioButton
End Class
