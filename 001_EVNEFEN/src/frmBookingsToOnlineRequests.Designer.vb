<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBookingsToOnlineRequests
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
        Me.txtToYearWeek = New System.Windows.Forms.MaskedTextBox()
        Me.pgbExportProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.lblToYearWeek = New System.Windows.Forms.Label()
        Me.lblFromYearWeek = New System.Windows.Forms.Label()
        Me.txtFromYearWeek = New System.Windows.Forms.MaskedTextBox()
        Me.lblEndingDate = New System.Windows.Forms.Label()
        Me.butExportBookings = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblOneLineStatus
        '
        Me.lblOneLineStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblOneLineStatus.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOneLineStatus.Location = New System.Drawing.Point(13, 173)
        Me.lblOneLineStatus.Name = "lblOneLineStatus"
        Me.lblOneLineStatus.Size = New System.Drawing.Size(430, 26)
        Me.lblOneLineStatus.TabIndex = 29
        Me.lblOneLineStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtToYearWeek
        '
        Me.txtToYearWeek.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtToYearWeek.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtToYearWeek.Location = New System.Drawing.Point(144, 50)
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
        Me.pgbExportProgressBar.Location = New System.Drawing.Point(12, 172)
        Me.pgbExportProgressBar.Name = "pgbExportProgressBar"
        Me.pgbExportProgressBar.Size = New System.Drawing.Size(420, 28)
        Me.pgbExportProgressBar.TabIndex = 25
        '
        'lblStartDate
        '
        Me.lblStartDate.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.Location = New System.Drawing.Point(247, 22)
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
        Me.lblToYearWeek.Location = New System.Drawing.Point(23, 50)
        Me.lblToYearWeek.Name = "lblToYearWeek"
        Me.lblToYearWeek.Size = New System.Drawing.Size(64, 17)
        Me.lblToYearWeek.TabIndex = 28
        Me.lblToYearWeek.Text = "To Week:"
        '
        'lblFromYearWeek
        '
        Me.lblFromYearWeek.AutoSize = True
        Me.lblFromYearWeek.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromYearWeek.Location = New System.Drawing.Point(23, 22)
        Me.lblFromYearWeek.Name = "lblFromYearWeek"
        Me.lblFromYearWeek.Size = New System.Drawing.Size(82, 17)
        Me.lblFromYearWeek.TabIndex = 11
        Me.lblFromYearWeek.Text = "From Week:"
        '
        'txtFromYearWeek
        '
        Me.txtFromYearWeek.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFromYearWeek.InsertKeyMode = System.Windows.Forms.InsertKeyMode.Overwrite
        Me.txtFromYearWeek.Location = New System.Drawing.Point(144, 21)
        Me.txtFromYearWeek.Name = "txtFromYearWeek"
        Me.txtFromYearWeek.PromptChar = Global.Microsoft.VisualBasic.ChrW(45)
        Me.txtFromYearWeek.Size = New System.Drawing.Size(90, 23)
        Me.txtFromYearWeek.TabIndex = 22
        Me.txtFromYearWeek.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblEndingDate
        '
        Me.lblEndingDate.Font = New System.Drawing.Font("Segoe UI Semibold", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEndingDate.Location = New System.Drawing.Point(250, 48)
        Me.lblEndingDate.Name = "lblEndingDate"
        Me.lblEndingDate.Size = New System.Drawing.Size(187, 23)
        Me.lblEndingDate.TabIndex = 13
        Me.lblEndingDate.Text = "YW Date"
        Me.lblEndingDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'butExportBookings
        '
        Me.butExportBookings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butExportBookings.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butExportBookings.Location = New System.Drawing.Point(118, 118)
        Me.butExportBookings.Name = "butExportBookings"
        Me.butExportBookings.Size = New System.Drawing.Size(214, 48)
        Me.butExportBookings.TabIndex = 14
        Me.butExportBookings.Text = "Upload Bookings"
        Me.butExportBookings.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Controls.Add(Me.txtToYearWeek)
        Me.Panel1.Controls.Add(Me.lblFromYearWeek)
        Me.Panel1.Controls.Add(Me.pgbExportProgressBar)
        Me.Panel1.Controls.Add(Me.butExportBookings)
        Me.Panel1.Controls.Add(Me.lblStartDate)
        Me.Panel1.Controls.Add(Me.lblEndingDate)
        Me.Panel1.Controls.Add(Me.lblToYearWeek)
        Me.Panel1.Controls.Add(Me.txtFromYearWeek)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 213)
        Me.Panel1.TabIndex = 31
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.Color.Green
        Me.lblStatus.Location = New System.Drawing.Point(151, 92)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(147, 20)
        Me.lblStatus.TabIndex = 31
        Me.lblStatus.Text = "Upload Complete"
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'frmBookingsToOnlineRequests
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(475, 237)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblOneLineStatus)
        Me.Name = "frmBookingsToOnlineRequests"
        Me.Text = "Online Bookings"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblOneLineStatus As System.Windows.Forms.Label
    Friend WithEvents txtToYearWeek As System.Windows.Forms.MaskedTextBox
    Friend WithEvents pgbExportProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblToYearWeek As System.Windows.Forms.Label
    Friend WithEvents lblFromYearWeek As System.Windows.Forms.Label
    Friend WithEvents txtFromYearWeek As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblEndingDate As System.Windows.Forms.Label
    Friend WithEvents butExportBookings As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
