<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBookingsIntergration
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
        Me.lblOneLineStatus = New System.Windows.Forms.Label()
        Me.tbUpload = New System.Windows.Forms.TabPage()
        Me.txtToYearWeek = New System.Windows.Forms.MaskedTextBox()
        Me.pgbExportProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.lblToYearWeek = New System.Windows.Forms.Label()
        Me.lblFromYearWeek = New System.Windows.Forms.Label()
        Me.txtFromYearWeek = New System.Windows.Forms.MaskedTextBox()
        Me.lblEndingDate = New System.Windows.Forms.Label()
        Me.butExportAttendances = New System.Windows.Forms.Button()
        Me.lstLog = New System.Windows.Forms.ListBox()
        Me.tbLog = New System.Windows.Forms.TabPage()
        Me.tbcUpload = New System.Windows.Forms.TabControl()
        Me.tbUpload.SuspendLayout()
        Me.tbLog.SuspendLayout()
        Me.tbcUpload.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOneLineStatus
        '
        Me.lblOneLineStatus.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOneLineStatus.Location = New System.Drawing.Point(12, 270)
        Me.lblOneLineStatus.Name = "lblOneLineStatus"
        Me.lblOneLineStatus.Size = New System.Drawing.Size(430, 26)
        Me.lblOneLineStatus.TabIndex = 27
        Me.lblOneLineStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbUpload
        '
        Me.tbUpload.Controls.Add(Me.txtToYearWeek)
        Me.tbUpload.Controls.Add(Me.pgbExportProgressBar)
        Me.tbUpload.Controls.Add(Me.lblStartDate)
        Me.tbUpload.Controls.Add(Me.lblToYearWeek)
        Me.tbUpload.Controls.Add(Me.lblFromYearWeek)
        Me.tbUpload.Controls.Add(Me.txtFromYearWeek)
        Me.tbUpload.Controls.Add(Me.lblEndingDate)
        Me.tbUpload.Controls.Add(Me.butExportAttendances)
        Me.tbUpload.Location = New System.Drawing.Point(4, 22)
        Me.tbUpload.Name = "tbUpload"
        Me.tbUpload.Padding = New System.Windows.Forms.Padding(3)
        Me.tbUpload.Size = New System.Drawing.Size(434, 236)
        Me.tbUpload.TabIndex = 0
        Me.tbUpload.Text = "Upload"
        Me.tbUpload.UseVisualStyleBackColor = True
        '
        'txtToYearWeek
        '
        Me.txtToYearWeek.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToYearWeek.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtToYearWeek.Location = New System.Drawing.Point(127, 40)
        Me.txtToYearWeek.Name = "txtToYearWeek"
        Me.txtToYearWeek.PromptChar = Global.Microsoft.VisualBasic.ChrW(45)
        Me.txtToYearWeek.Size = New System.Drawing.Size(90, 23)
        Me.txtToYearWeek.TabIndex = 30
        Me.txtToYearWeek.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pgbExportProgressBar
        '
        Me.pgbExportProgressBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbExportProgressBar.Location = New System.Drawing.Point(-5, 201)
        Me.pgbExportProgressBar.Name = "pgbExportProgressBar"
        Me.pgbExportProgressBar.Size = New System.Drawing.Size(434, 28)
        Me.pgbExportProgressBar.TabIndex = 25
        '
        'lblStartDate
        '
        Me.lblStartDate.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.Location = New System.Drawing.Point(230, 12)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(187, 23)
        Me.lblStartDate.TabIndex = 29
        Me.lblStartDate.Text = "YW Date"
        Me.lblStartDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblToYearWeek
        '
        Me.lblToYearWeek.AutoSize = True
        Me.lblToYearWeek.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblToYearWeek.Location = New System.Drawing.Point(6, 40)
        Me.lblToYearWeek.Name = "lblToYearWeek"
        Me.lblToYearWeek.Size = New System.Drawing.Size(64, 17)
        Me.lblToYearWeek.TabIndex = 28
        Me.lblToYearWeek.Text = "To Week:"
        '
        'lblFromYearWeek
        '
        Me.lblFromYearWeek.AutoSize = True
        Me.lblFromYearWeek.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromYearWeek.Location = New System.Drawing.Point(6, 12)
        Me.lblFromYearWeek.Name = "lblFromYearWeek"
        Me.lblFromYearWeek.Size = New System.Drawing.Size(82, 17)
        Me.lblFromYearWeek.TabIndex = 11
        Me.lblFromYearWeek.Text = "From Week:"
        '
        'txtFromYearWeek
        '
        Me.txtFromYearWeek.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFromYearWeek.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFromYearWeek.Location = New System.Drawing.Point(127, 11)
        Me.txtFromYearWeek.Name = "txtFromYearWeek"
        Me.txtFromYearWeek.PromptChar = Global.Microsoft.VisualBasic.ChrW(45)
        Me.txtFromYearWeek.Size = New System.Drawing.Size(90, 23)
        Me.txtFromYearWeek.TabIndex = 22
        Me.txtFromYearWeek.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblEndingDate
        '
        Me.lblEndingDate.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndingDate.Location = New System.Drawing.Point(233, 38)
        Me.lblEndingDate.Name = "lblEndingDate"
        Me.lblEndingDate.Size = New System.Drawing.Size(187, 23)
        Me.lblEndingDate.TabIndex = 13
        Me.lblEndingDate.Text = "YW Date"
        Me.lblEndingDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butExportAttendances
        '
        Me.butExportAttendances.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butExportAttendances.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butExportAttendances.Location = New System.Drawing.Point(127, 147)
        Me.butExportAttendances.Name = "butExportAttendances"
        Me.butExportAttendances.Size = New System.Drawing.Size(172, 48)
        Me.butExportAttendances.TabIndex = 14
        Me.butExportAttendances.Text = "Upload Bookings"
        Me.butExportAttendances.UseVisualStyleBackColor = True
        '
        'lstLog
        '
        Me.lstLog.FormattingEnabled = True
        Me.lstLog.HorizontalScrollbar = True
        Me.lstLog.Location = New System.Drawing.Point(6, 6)
        Me.lstLog.Name = "lstLog"
        Me.lstLog.Size = New System.Drawing.Size(421, 212)
        Me.lstLog.TabIndex = 21
        '
        'tbLog
        '
        Me.tbLog.Controls.Add(Me.lstLog)
        Me.tbLog.Location = New System.Drawing.Point(4, 22)
        Me.tbLog.Name = "tbLog"
        Me.tbLog.Padding = New System.Windows.Forms.Padding(3)
        Me.tbLog.Size = New System.Drawing.Size(434, 233)
        Me.tbLog.TabIndex = 1
        Me.tbLog.Text = "Log"
        Me.tbLog.UseVisualStyleBackColor = True
        '
        'tbcUpload
        '
        Me.tbcUpload.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcUpload.Controls.Add(Me.tbUpload)
        Me.tbcUpload.Controls.Add(Me.tbLog)
        Me.tbcUpload.Location = New System.Drawing.Point(11, 8)
        Me.tbcUpload.Name = "tbcUpload"
        Me.tbcUpload.SelectedIndex = 0
        Me.tbcUpload.Size = New System.Drawing.Size(442, 262)
        Me.tbcUpload.TabIndex = 26
        '
        'frmBookingsIntergration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(478, 314)
        Me.Controls.Add(Me.lblOneLineStatus)
        Me.Controls.Add(Me.tbcUpload)
        Me.MaximizeBox = False
        Me.Name = "frmBookingsIntergration"
        Me.Text = "Upload Bookings - Kindy Hub"
        Me.tbUpload.ResumeLayout(False)
        Me.tbUpload.PerformLayout()
        Me.tbLog.ResumeLayout(False)
        Me.tbcUpload.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblOneLineStatus As System.Windows.Forms.Label
    Friend WithEvents tbUpload As System.Windows.Forms.TabPage
    Friend WithEvents lblFromYearWeek As System.Windows.Forms.Label
    Friend WithEvents txtFromYearWeek As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblEndingDate As System.Windows.Forms.Label
    Friend WithEvents butExportAttendances As System.Windows.Forms.Button
    Friend WithEvents lstLog As System.Windows.Forms.ListBox
    Friend WithEvents pgbExportProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents tbLog As System.Windows.Forms.TabPage
    Friend WithEvents tbcUpload As System.Windows.Forms.TabControl
    Friend WithEvents lblToYearWeek As Label
    Friend WithEvents txtToYearWeek As MaskedTextBox
    Friend WithEvents lblStartDate As Label
End Class
