<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCSListSessionReports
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
        Dim grdSessionReports_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCSListSessionReports))
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.lblEnrolment = New System.Windows.Forms.Label()
        Me.cboEnrolments = New System.Windows.Forms.ComboBox()
        Me.chkFilterByWeek = New System.Windows.Forms.CheckBox()
        Me.dtpWeekStart = New System.Windows.Forms.DateTimePicker()
        Me.chkIncludeHistory = New System.Windows.Forms.CheckBox()
        Me.btnList = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnBottom = New System.Windows.Forms.Panel()
        Me.lblWithdrawReason = New System.Windows.Forms.Label()
        Me.cboWithdrawReason = New System.Windows.Forms.ComboBox()
        Me.lblReasonForLateWithdrawal = New System.Windows.Forms.Label()
        Me.txtReasonForLateWithdrawal = New System.Windows.Forms.TextBox()
        Me.btnWithdraw = New System.Windows.Forms.Button()
        Me.grdSessionReports = New Janus.Windows.GridEX.GridEX()
        Me.pnTop.SuspendLayout()
        Me.pnBottom.SuspendLayout()
        CType(Me.grdSessionReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.lblStatus)
        Me.pnTop.Controls.Add(Me.btnClose)
        Me.pnTop.Controls.Add(Me.btnList)
        Me.pnTop.Controls.Add(Me.chkIncludeHistory)
        Me.pnTop.Controls.Add(Me.dtpWeekStart)
        Me.pnTop.Controls.Add(Me.chkFilterByWeek)
        Me.pnTop.Controls.Add(Me.cboEnrolments)
        Me.pnTop.Controls.Add(Me.lblEnrolment)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(1000, 70)
        Me.pnTop.TabIndex = 0
        '
        'lblEnrolment
        '
        Me.lblEnrolment.AutoSize = True
        Me.lblEnrolment.Location = New System.Drawing.Point(12, 16)
        Me.lblEnrolment.Name = "lblEnrolment"
        Me.lblEnrolment.TabIndex = 1
        Me.lblEnrolment.Text = "Enrolment:"
        '
        'cboEnrolments
        '
        Me.cboEnrolments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnrolments.Location = New System.Drawing.Point(80, 12)
        Me.cboEnrolments.Name = "cboEnrolments"
        Me.cboEnrolments.Size = New System.Drawing.Size(300, 23)
        Me.cboEnrolments.TabIndex = 2
        '
        'chkFilterByWeek
        '
        Me.chkFilterByWeek.AutoSize = True
        Me.chkFilterByWeek.Location = New System.Drawing.Point(392, 14)
        Me.chkFilterByWeek.Name = "chkFilterByWeek"
        Me.chkFilterByWeek.TabIndex = 3
        Me.chkFilterByWeek.Text = "Week starting:"
        Me.chkFilterByWeek.UseVisualStyleBackColor = True
        '
        'dtpWeekStart
        '
        Me.dtpWeekStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpWeekStart.Location = New System.Drawing.Point(500, 12)
        Me.dtpWeekStart.Name = "dtpWeekStart"
        Me.dtpWeekStart.Size = New System.Drawing.Size(110, 23)
        Me.dtpWeekStart.TabIndex = 4
        Me.dtpWeekStart.Enabled = False
        '
        'chkIncludeHistory
        '
        Me.chkIncludeHistory.AutoSize = True
        Me.chkIncludeHistory.Location = New System.Drawing.Point(620, 14)
        Me.chkIncludeHistory.Name = "chkIncludeHistory"
        Me.chkIncludeHistory.TabIndex = 5
        Me.chkIncludeHistory.Text = "Include history"
        Me.chkIncludeHistory.UseVisualStyleBackColor = True
        '
        'btnList
        '
        Me.btnList.Location = New System.Drawing.Point(740, 10)
        Me.btnList.Name = "btnList"
        Me.btnList.Size = New System.Drawing.Size(100, 27)
        Me.btnList.TabIndex = 6
        Me.btnList.Text = "List"
        Me.btnList.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(888, 10)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 27)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 46)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(970, 18)
        Me.lblStatus.TabIndex = 8
        '
        'pnBottom
        '
        Me.pnBottom.Controls.Add(Me.btnWithdraw)
        Me.pnBottom.Controls.Add(Me.txtReasonForLateWithdrawal)
        Me.pnBottom.Controls.Add(Me.lblReasonForLateWithdrawal)
        Me.pnBottom.Controls.Add(Me.cboWithdrawReason)
        Me.pnBottom.Controls.Add(Me.lblWithdrawReason)
        Me.pnBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnBottom.Location = New System.Drawing.Point(0, 478)
        Me.pnBottom.Name = "pnBottom"
        Me.pnBottom.Size = New System.Drawing.Size(1000, 42)
        Me.pnBottom.TabIndex = 9
        '
        'lblWithdrawReason
        '
        Me.lblWithdrawReason.AutoSize = True
        Me.lblWithdrawReason.Location = New System.Drawing.Point(12, 13)
        Me.lblWithdrawReason.Name = "lblWithdrawReason"
        Me.lblWithdrawReason.TabIndex = 10
        Me.lblWithdrawReason.Text = "Withdraw reason:"
        '
        'cboWithdrawReason
        '
        Me.cboWithdrawReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWithdrawReason.Location = New System.Drawing.Point(120, 9)
        Me.cboWithdrawReason.Name = "cboWithdrawReason"
        Me.cboWithdrawReason.Size = New System.Drawing.Size(220, 23)
        Me.cboWithdrawReason.TabIndex = 11
        '
        'lblReasonForLateWithdrawal
        '
        Me.lblReasonForLateWithdrawal.AutoSize = True
        Me.lblReasonForLateWithdrawal.Location = New System.Drawing.Point(350, 13)
        Me.lblReasonForLateWithdrawal.Name = "lblReasonForLateWithdrawal"
        Me.lblReasonForLateWithdrawal.TabIndex = 12
        Me.lblReasonForLateWithdrawal.Text = "Late withdrawal reason:"
        '
        'txtReasonForLateWithdrawal
        '
        Me.txtReasonForLateWithdrawal.Location = New System.Drawing.Point(490, 9)
        Me.txtReasonForLateWithdrawal.Name = "txtReasonForLateWithdrawal"
        Me.txtReasonForLateWithdrawal.Size = New System.Drawing.Size(330, 23)
        Me.txtReasonForLateWithdrawal.TabIndex = 13
        '
        'btnWithdraw
        '
        Me.btnWithdraw.Location = New System.Drawing.Point(830, 7)
        Me.btnWithdraw.Name = "btnWithdraw"
        Me.btnWithdraw.Size = New System.Drawing.Size(158, 27)
        Me.btnWithdraw.TabIndex = 14
        Me.btnWithdraw.Text = "Withdraw Report"
        Me.btnWithdraw.UseVisualStyleBackColor = True
        '
        'grdSessionReports
        '
        grdSessionReports_DesignTimeLayout.LayoutString = resources.GetString("grdSessionReports_DesignTimeLayout.LayoutString")
        Me.grdSessionReports.DesignTimeLayout = grdSessionReports_DesignTimeLayout
        Me.grdSessionReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSessionReports.Location = New System.Drawing.Point(0, 70)
        Me.grdSessionReports.Name = "grdSessionReports"
        Me.grdSessionReports.Size = New System.Drawing.Size(1000, 408)
        Me.grdSessionReports.TabIndex = 15
        Me.grdSessionReports.AllowEdit = Janus.Windows.GridEX.InheritableBoolean.[False]
        Me.grdSessionReports.GroupByBoxVisible = False
        '
        'frmCCSListSessionReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 520)
        Me.Controls.Add(Me.grdSessionReports)
        Me.Controls.Add(Me.pnBottom)
        Me.Controls.Add(Me.pnTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmCCSListSessionReports"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CCS Session Reports"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        Me.pnBottom.ResumeLayout(False)
        Me.pnBottom.PerformLayout()
        CType(Me.grdSessionReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnTop As Panel
    Friend WithEvents lblEnrolment As Label
    Friend WithEvents cboEnrolments As ComboBox
    Friend WithEvents chkFilterByWeek As CheckBox
    Friend WithEvents dtpWeekStart As DateTimePicker
    Friend WithEvents chkIncludeHistory As CheckBox
    Friend WithEvents btnList As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents lblStatus As Label
    Friend WithEvents pnBottom As Panel
    Friend WithEvents lblWithdrawReason As Label
    Friend WithEvents cboWithdrawReason As ComboBox
    Friend WithEvents lblReasonForLateWithdrawal As Label
    Friend WithEvents txtReasonForLateWithdrawal As TextBox
    Friend WithEvents btnWithdraw As Button
    Friend WithEvents grdSessionReports As Janus.Windows.GridEX.GridEX
End Class
