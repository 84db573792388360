<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUploadAttendances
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
        Dim grdReports_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUploadAttendances))
        Me.pnTop = New System.Windows.Forms.Panel()
        Me.lblYearWeek = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.btnList = New System.Windows.Forms.Button()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblReasonForChange = New System.Windows.Forms.Label()
        Me.cboReasonForChange = New System.Windows.Forms.ComboBox()
        Me.lblReasonForLateChange = New System.Windows.Forms.Label()
        Me.txtReasonForLateChange = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.grdReports = New Janus.Windows.GridEX.GridEX()
        Me.pnTop.SuspendLayout()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnTop
        '
        Me.pnTop.Controls.Add(Me.lblStatus)
        Me.pnTop.Controls.Add(Me.txtReasonForLateChange)
        Me.pnTop.Controls.Add(Me.lblReasonForLateChange)
        Me.pnTop.Controls.Add(Me.cboReasonForChange)
        Me.pnTop.Controls.Add(Me.lblReasonForChange)
        Me.pnTop.Controls.Add(Me.btnClose)
        Me.pnTop.Controls.Add(Me.btnUpload)
        Me.pnTop.Controls.Add(Me.btnList)
        Me.pnTop.Controls.Add(Me.txtYearWeek)
        Me.pnTop.Controls.Add(Me.lblYearWeek)
        Me.pnTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTop.Location = New System.Drawing.Point(0, 0)
        Me.pnTop.Name = "pnTop"
        Me.pnTop.Size = New System.Drawing.Size(1000, 100)
        Me.pnTop.TabIndex = 0
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Location = New System.Drawing.Point(12, 16)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.TabIndex = 1
        Me.lblYearWeek.Text = "Week (YYWW):"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(100, 12)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(60, 23)
        Me.txtYearWeek.TabIndex = 2
        Me.txtYearWeek.MaxLength = 4
        '
        'btnList
        '
        Me.btnList.Location = New System.Drawing.Point(170, 10)
        Me.btnList.Name = "btnList"
        Me.btnList.Size = New System.Drawing.Size(110, 27)
        Me.btnList.TabIndex = 3
        Me.btnList.Text = "List Sessions"
        Me.btnList.UseVisualStyleBackColor = True
        '
        'btnUpload
        '
        Me.btnUpload.Location = New System.Drawing.Point(290, 10)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(150, 27)
        Me.btnUpload.TabIndex = 4
        Me.btnUpload.Text = "Upload Attendances"
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(888, 10)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 27)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'lblReasonForChange
        '
        Me.lblReasonForChange.AutoSize = True
        Me.lblReasonForChange.Location = New System.Drawing.Point(12, 48)
        Me.lblReasonForChange.Name = "lblReasonForChange"
        Me.lblReasonForChange.TabIndex = 6
        Me.lblReasonForChange.Text = "Reason for change (a week uploaded before):"
        '
        'cboReasonForChange
        '
        Me.cboReasonForChange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReasonForChange.Location = New System.Drawing.Point(270, 44)
        Me.cboReasonForChange.Name = "cboReasonForChange"
        Me.cboReasonForChange.Size = New System.Drawing.Size(220, 23)
        Me.cboReasonForChange.TabIndex = 7
        '
        'lblReasonForLateChange
        '
        Me.lblReasonForLateChange.AutoSize = True
        Me.lblReasonForLateChange.Location = New System.Drawing.Point(500, 48)
        Me.lblReasonForLateChange.Name = "lblReasonForLateChange"
        Me.lblReasonForLateChange.TabIndex = 8
        Me.lblReasonForLateChange.Text = "Late change reason:"
        '
        'txtReasonForLateChange
        '
        Me.txtReasonForLateChange.Location = New System.Drawing.Point(620, 44)
        Me.txtReasonForLateChange.Name = "txtReasonForLateChange"
        Me.txtReasonForLateChange.Size = New System.Drawing.Size(368, 23)
        Me.txtReasonForLateChange.TabIndex = 9
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(12, 76)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(970, 18)
        Me.lblStatus.TabIndex = 10
        '
        'grdReports
        '
        grdReports_DesignTimeLayout.LayoutString = resources.GetString("grdReports_DesignTimeLayout.LayoutString")
        Me.grdReports.DesignTimeLayout = grdReports_DesignTimeLayout
        Me.grdReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReports.Location = New System.Drawing.Point(0, 100)
        Me.grdReports.Name = "grdReports"
        Me.grdReports.Size = New System.Drawing.Size(1000, 420)
        Me.grdReports.TabIndex = 11
        Me.grdReports.GroupByBoxVisible = False
        '
        'frmUploadAttendances
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 520)
        Me.Controls.Add(Me.grdReports)
        Me.Controls.Add(Me.pnTop)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmUploadAttendances"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Upload Attendances"
        Me.pnTop.ResumeLayout(False)
        Me.pnTop.PerformLayout()
        CType(Me.grdReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents pnTop As Panel
    Friend WithEvents lblYearWeek As Label
    Friend WithEvents txtYearWeek As TextBox
    Friend WithEvents btnList As Button
    Friend WithEvents btnUpload As Button
    Friend WithEvents btnClose As Button
    Friend WithEvents lblReasonForChange As Label
    Friend WithEvents cboReasonForChange As ComboBox
    Friend WithEvents lblReasonForLateChange As Label
    Friend WithEvents txtReasonForLateChange As TextBox
    Friend WithEvents lblStatus As Label
    Friend WithEvents grdReports As Janus.Windows.GridEX.GridEX
End Class
