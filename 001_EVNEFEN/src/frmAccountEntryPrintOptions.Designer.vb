<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountEntryPrintOptions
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
        Me.butPrint = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblEnvelopeLayout = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblShowClass = New System.Windows.Forms.Label()
        Me.chkClass = New System.Windows.Forms.CheckBox()
        Me.chkBond = New System.Windows.Forms.CheckBox()
        Me.chkSummary = New System.Windows.Forms.CheckBox()
        Me.chkEnvelop = New System.Windows.Forms.CheckBox()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtToWeekNo = New System.Windows.Forms.TextBox()
        Me.txtFromWeekNo = New System.Windows.Forms.TextBox()
        Me.lblProgressText = New System.Windows.Forms.Label()
        Me.progbarUpdate = New System.Windows.Forms.ProgressBar()
        Me.butEmail = New System.Windows.Forms.Button()
        Me.txtGuardianEmail = New System.Windows.Forms.TextBox()
        Me.txtPartnerEmail = New System.Windows.Forms.TextBox()
        Me.chkIncludeEmail2 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.chkCCSEntitlements = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.chkTransactions = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkUseNewReportLayout = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblSubject = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'butPrint
        '
        Me.butPrint.BackColor = System.Drawing.Color.PaleTurquoise
        Me.butPrint.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butPrint.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butPrint.Location = New System.Drawing.Point(307, 456)
        Me.butPrint.Name = "butPrint"
        Me.butPrint.Size = New System.Drawing.Size(124, 39)
        Me.butPrint.TabIndex = 49
        Me.butPrint.Text = "Preview"
        Me.butPrint.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(6, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 20)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Summary"
        '
        'lblEnvelopeLayout
        '
        Me.lblEnvelopeLayout.AutoSize = True
        Me.lblEnvelopeLayout.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnvelopeLayout.Location = New System.Drawing.Point(6, 146)
        Me.lblEnvelopeLayout.Name = "lblEnvelopeLayout"
        Me.lblEnvelopeLayout.Size = New System.Drawing.Size(118, 20)
        Me.lblEnvelopeLayout.TabIndex = 47
        Me.lblEnvelopeLayout.Text = "Envelope Layout"
        Me.lblEnvelopeLayout.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 122)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 20)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Show Bond"
        '
        'lblShowClass
        '
        Me.lblShowClass.AutoSize = True
        Me.lblShowClass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShowClass.Location = New System.Drawing.Point(6, 170)
        Me.lblShowClass.Name = "lblShowClass"
        Me.lblShowClass.Size = New System.Drawing.Size(82, 20)
        Me.lblShowClass.TabIndex = 45
        Me.lblShowClass.Text = "Show Class"
        Me.lblShowClass.Visible = False
        '
        'chkClass
        '
        Me.chkClass.AutoSize = True
        Me.chkClass.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkClass.Location = New System.Drawing.Point(169, 169)
        Me.chkClass.Name = "chkClass"
        Me.chkClass.Size = New System.Drawing.Size(49, 24)
        Me.chkClass.TabIndex = 44
        Me.chkClass.Text = "Yes"
        Me.chkClass.UseVisualStyleBackColor = True
        Me.chkClass.Visible = False
        '
        'chkBond
        '
        Me.chkBond.AutoSize = True
        Me.chkBond.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBond.Location = New System.Drawing.Point(169, 121)
        Me.chkBond.Name = "chkBond"
        Me.chkBond.Size = New System.Drawing.Size(49, 24)
        Me.chkBond.TabIndex = 43
        Me.chkBond.Text = "Yes"
        Me.chkBond.UseVisualStyleBackColor = True
        '
        'chkSummary
        '
        Me.chkSummary.AutoSize = True
        Me.chkSummary.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSummary.Location = New System.Drawing.Point(169, 47)
        Me.chkSummary.Name = "chkSummary"
        Me.chkSummary.Size = New System.Drawing.Size(51, 24)
        Me.chkSummary.TabIndex = 42
        Me.chkSummary.Text = "Yes"
        Me.chkSummary.UseVisualStyleBackColor = True
        '
        'chkEnvelop
        '
        Me.chkEnvelop.AutoSize = True
        Me.chkEnvelop.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEnvelop.Location = New System.Drawing.Point(169, 145)
        Me.chkEnvelop.Name = "chkEnvelop"
        Me.chkEnvelop.Size = New System.Drawing.Size(49, 24)
        Me.chkEnvelop.TabIndex = 41
        Me.chkEnvelop.Text = "Yes"
        Me.chkEnvelop.UseVisualStyleBackColor = True
        Me.chkEnvelop.Visible = False
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToDate.Location = New System.Drawing.Point(243, 39)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(25, 20)
        Me.lblToDate.TabIndex = 40
        Me.lblToDate.Text = "To"
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromDate.Location = New System.Drawing.Point(243, 9)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(43, 20)
        Me.lblFromDate.TabIndex = 39
        Me.lblFromDate.Text = "From"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 20)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "To Week No:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.TabIndex = 37
        Me.Label1.Text = "From Week No:"
        '
        'txtToWeekNo
        '
        Me.txtToWeekNo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToWeekNo.Location = New System.Drawing.Point(176, 36)
        Me.txtToWeekNo.Name = "txtToWeekNo"
        Me.txtToWeekNo.Size = New System.Drawing.Size(58, 27)
        Me.txtToWeekNo.TabIndex = 36
        '
        'txtFromWeekNo
        '
        Me.txtFromWeekNo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFromWeekNo.Location = New System.Drawing.Point(176, 6)
        Me.txtFromWeekNo.Name = "txtFromWeekNo"
        Me.txtFromWeekNo.Size = New System.Drawing.Size(58, 27)
        Me.txtFromWeekNo.TabIndex = 35
        '
        'lblProgressText
        '
        Me.lblProgressText.Location = New System.Drawing.Point(16, 377)
        Me.lblProgressText.Name = "lblProgressText"
        Me.lblProgressText.Size = New System.Drawing.Size(410, 42)
        Me.lblProgressText.TabIndex = 51
        '
        'progbarUpdate
        '
        Me.progbarUpdate.Location = New System.Drawing.Point(19, 426)
        Me.progbarUpdate.Name = "progbarUpdate"
        Me.progbarUpdate.Size = New System.Drawing.Size(407, 15)
        Me.progbarUpdate.TabIndex = 50
        '
        'butEmail
        '
        Me.butEmail.BackColor = System.Drawing.Color.Lavender
        Me.butEmail.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.butEmail.Font = New System.Drawing.Font("Segoe UI Semibold", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butEmail.Location = New System.Drawing.Point(162, 456)
        Me.butEmail.Name = "butEmail"
        Me.butEmail.Size = New System.Drawing.Size(124, 39)
        Me.butEmail.TabIndex = 52
        Me.butEmail.Text = "Email"
        Me.butEmail.UseVisualStyleBackColor = False
        '
        'txtGuardianEmail
        '
        Me.txtGuardianEmail.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuardianEmail.Location = New System.Drawing.Point(10, 24)
        Me.txtGuardianEmail.Name = "txtGuardianEmail"
        Me.txtGuardianEmail.Size = New System.Drawing.Size(312, 27)
        Me.txtGuardianEmail.TabIndex = 53
        '
        'txtPartnerEmail
        '
        Me.txtPartnerEmail.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPartnerEmail.Location = New System.Drawing.Point(10, 59)
        Me.txtPartnerEmail.Name = "txtPartnerEmail"
        Me.txtPartnerEmail.Size = New System.Drawing.Size(312, 27)
        Me.txtPartnerEmail.TabIndex = 54
        '
        'chkIncludeEmail2
        '
        Me.chkIncludeEmail2.AutoSize = True
        Me.chkIncludeEmail2.Location = New System.Drawing.Point(330, 65)
        Me.chkIncludeEmail2.Name = "chkIncludeEmail2"
        Me.chkIncludeEmail2.Size = New System.Drawing.Size(78, 23)
        Me.chkIncludeEmail2.TabIndex = 55
        Me.chkIncludeEmail2.Text = "Include "
        Me.chkIncludeEmail2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 20)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "CCS Entitlements"
        '
        'chkCCSEntitlements
        '
        Me.chkCCSEntitlements.AutoSize = True
        Me.chkCCSEntitlements.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCCSEntitlements.Location = New System.Drawing.Point(169, 93)
        Me.chkCCSEntitlements.Name = "chkCCSEntitlements"
        Me.chkCCSEntitlements.Size = New System.Drawing.Size(51, 24)
        Me.chkCCSEntitlements.TabIndex = 56
        Me.chkCCSEntitlements.Text = "Yes"
        Me.chkCCSEntitlements.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 72)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(97, 20)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "Transactions"
        '
        'chkTransactions
        '
        Me.chkTransactions.AutoSize = True
        Me.chkTransactions.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransactions.Location = New System.Drawing.Point(169, 71)
        Me.chkTransactions.Name = "chkTransactions"
        Me.chkTransactions.Size = New System.Drawing.Size(51, 24)
        Me.chkTransactions.TabIndex = 58
        Me.chkTransactions.Text = "Yes"
        Me.chkTransactions.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.chkUseNewReportLayout)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.chkEnvelop)
        Me.GroupBox1.Controls.Add(Me.chkTransactions)
        Me.GroupBox1.Controls.Add(Me.chkSummary)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.chkBond)
        Me.GroupBox1.Controls.Add(Me.chkCCSEntitlements)
        Me.GroupBox1.Controls.Add(Me.chkClass)
        Me.GroupBox1.Controls.Add(Me.lblShowClass)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblEnvelopeLayout)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(17, 66)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(239, 199)
        Me.GroupBox1.TabIndex = 60
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Report Options"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(6, 25)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(123, 20)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "Use New Layout"
        '
        'chkUseNewReportLayout
        '
        Me.chkUseNewReportLayout.AutoSize = True
        Me.chkUseNewReportLayout.Checked = True
        Me.chkUseNewReportLayout.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseNewReportLayout.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkUseNewReportLayout.Location = New System.Drawing.Point(169, 24)
        Me.chkUseNewReportLayout.Name = "chkUseNewReportLayout"
        Me.chkUseNewReportLayout.Size = New System.Drawing.Size(51, 24)
        Me.chkUseNewReportLayout.TabIndex = 60
        Me.chkUseNewReportLayout.Text = "Yes"
        Me.chkUseNewReportLayout.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtSubject)
        Me.GroupBox2.Controls.Add(Me.lblSubject)
        Me.GroupBox2.Controls.Add(Me.txtGuardianEmail)
        Me.GroupBox2.Controls.Add(Me.txtPartnerEmail)
        Me.GroupBox2.Controls.Add(Me.chkIncludeEmail2)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(18, 271)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(413, 148)
        Me.GroupBox2.TabIndex = 61
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "E-mails"
        '
        'lblSubject
        '
        Me.lblSubject.AutoSize = True
        Me.lblSubject.Location = New System.Drawing.Point(10, 90)
        Me.lblSubject.Name = "lblSubject"
        Me.lblSubject.Size = New System.Drawing.Size(59, 19)
        Me.lblSubject.TabIndex = 56
        Me.lblSubject.Text = "Subject:"
        '
        'txtSubject
        '
        Me.txtSubject.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSubject.Location = New System.Drawing.Point(9, 110)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(312, 27)
        Me.txtSubject.TabIndex = 57
        '
        'frmAccountEntryPrintOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(439, 505)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.butEmail)
        Me.Controls.Add(Me.lblProgressText)
        Me.Controls.Add(Me.progbarUpdate)
        Me.Controls.Add(Me.butPrint)
        Me.Controls.Add(Me.lblToDate)
        Me.Controls.Add(Me.lblFromDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtToWeekNo)
        Me.Controls.Add(Me.txtFromWeekNo)
        Me.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountEntryPrintOptions"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Options"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butPrint As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblEnvelopeLayout As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblShowClass As System.Windows.Forms.Label
    Friend WithEvents chkClass As System.Windows.Forms.CheckBox
    Friend WithEvents chkBond As System.Windows.Forms.CheckBox
    Friend WithEvents chkSummary As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnvelop As System.Windows.Forms.CheckBox
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtToWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents txtFromWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents lblProgressText As System.Windows.Forms.Label
    Friend WithEvents progbarUpdate As System.Windows.Forms.ProgressBar
    Friend WithEvents butEmail As System.Windows.Forms.Button
    Friend WithEvents txtGuardianEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtPartnerEmail As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeEmail2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkCCSEntitlements As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents chkTransactions As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkUseNewReportLayout As System.Windows.Forms.CheckBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents lblSubject As System.Windows.Forms.Label
End Class
