<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWeekAttendanceFromServer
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
        Me.lblWeekDates = New System.Windows.Forms.Label()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.lblPendingDownload = New System.Windows.Forms.Label()
        Me.grdBookings = New System.Windows.Forms.DataGridView()
        Me.colDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colClass = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSession = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colChild = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSignIn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSignOut = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAbsent = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.btnDetails = New System.Windows.Forms.Button()
        Me.btnSignInSignature = New System.Windows.Forms.Button()
        Me.btnSignOutSignature = New System.Windows.Forms.Button()
        Me.btnDownload = New System.Windows.Forms.Button()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        CType(Me.grdBookings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Year Week"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(79, 12)
        Me.txtYearWeek.MaxLength = 4
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(50, 20)
        Me.txtYearWeek.TabIndex = 1
        '
        'lblWeekDates
        '
        Me.lblWeekDates.AutoSize = True
        Me.lblWeekDates.Location = New System.Drawing.Point(135, 15)
        Me.lblWeekDates.Name = "lblWeekDates"
        Me.lblWeekDates.Size = New System.Drawing.Size(0, 13)
        Me.lblWeekDates.TabIndex = 2
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(300, 10)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 23)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'lblPendingDownload
        '
        Me.lblPendingDownload.AutoSize = True
        Me.lblPendingDownload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPendingDownload.ForeColor = System.Drawing.Color.DarkRed
        Me.lblPendingDownload.Location = New System.Drawing.Point(400, 15)
        Me.lblPendingDownload.Name = "lblPendingDownload"
        Me.lblPendingDownload.Size = New System.Drawing.Size(220, 13)
        Me.lblPendingDownload.TabIndex = 4
        Me.lblPendingDownload.Text = "Sign-ins are waiting to be downloaded (click)"
        Me.lblPendingDownload.Visible = False
        '
        'grdBookings
        '
        Me.grdBookings.AllowUserToAddRows = False
        Me.grdBookings.AllowUserToDeleteRows = False
        Me.grdBookings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdBookings.AutoGenerateColumns = False
        Me.grdBookings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdBookings.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDate, Me.colClass, Me.colSession, Me.colChild, Me.colSignIn, Me.colSignOut, Me.colAbsent})
        Me.grdBookings.Location = New System.Drawing.Point(12, 40)
        Me.grdBookings.MultiSelect = False
        Me.grdBookings.Name = "grdBookings"
        Me.grdBookings.ReadOnly = True
        Me.grdBookings.RowHeadersVisible = False
        Me.grdBookings.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdBookings.Size = New System.Drawing.Size(760, 440)
        Me.grdBookings.TabIndex = 5
        '
        'colDate
        '
        Me.colDate.DataPropertyName = "AttendanceDate"
        Me.colDate.DefaultCellStyle.Format = "ddd dd/MM/yyyy"
        Me.colDate.HeaderText = "Date"
        Me.colDate.Name = "colDate"
        Me.colDate.ReadOnly = True
        Me.colDate.Width = 110
        '
        'colClass
        '
        Me.colClass.DataPropertyName = "ClassName"
        Me.colClass.HeaderText = "Class"
        Me.colClass.Name = "colClass"
        Me.colClass.ReadOnly = True
        Me.colClass.Width = 120
        '
        'colSession
        '
        Me.colSession.DataPropertyName = "SessionName"
        Me.colSession.HeaderText = "Session"
        Me.colSession.Name = "colSession"
        Me.colSession.ReadOnly = True
        Me.colSession.Width = 110
        '
        'colChild
        '
        Me.colChild.DataPropertyName = "ChildName"
        Me.colChild.HeaderText = "Child"
        Me.colChild.Name = "colChild"
        Me.colChild.ReadOnly = True
        Me.colChild.Width = 180
        '
        'colSignIn
        '
        Me.colSignIn.DataPropertyName = "SignInTime"
        Me.colSignIn.HeaderText = "Sign In"
        Me.colSignIn.Name = "colSignIn"
        Me.colSignIn.ReadOnly = True
        Me.colSignIn.Width = 70
        '
        'colSignOut
        '
        Me.colSignOut.DataPropertyName = "SignOutTime"
        Me.colSignOut.HeaderText = "Sign Out"
        Me.colSignOut.Name = "colSignOut"
        Me.colSignOut.ReadOnly = True
        Me.colSignOut.Width = 70
        '
        'colAbsent
        '
        Me.colAbsent.DataPropertyName = "IsAbsent"
        Me.colAbsent.HeaderText = "Absent"
        Me.colAbsent.Name = "colAbsent"
        Me.colAbsent.ReadOnly = True
        Me.colAbsent.Width = 60
        '
        'btnDetails
        '
        Me.btnDetails.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDetails.Location = New System.Drawing.Point(12, 490)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(110, 23)
        Me.btnDetails.TabIndex = 6
        Me.btnDetails.Text = "Booking Details"
        Me.btnDetails.UseVisualStyleBackColor = True
        '
        'btnSignInSignature
        '
        Me.btnSignInSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSignInSignature.Location = New System.Drawing.Point(128, 490)
        Me.btnSignInSignature.Name = "btnSignInSignature"
        Me.btnSignInSignature.Size = New System.Drawing.Size(110, 23)
        Me.btnSignInSignature.TabIndex = 7
        Me.btnSignInSignature.Text = "Sign In Signature"
        Me.btnSignInSignature.UseVisualStyleBackColor = True
        '
        'btnSignOutSignature
        '
        Me.btnSignOutSignature.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSignOutSignature.Location = New System.Drawing.Point(244, 490)
        Me.btnSignOutSignature.Name = "btnSignOutSignature"
        Me.btnSignOutSignature.Size = New System.Drawing.Size(110, 23)
        Me.btnSignOutSignature.TabIndex = 8
        Me.btnSignOutSignature.Text = "Sign Out Signature"
        Me.btnSignOutSignature.UseVisualStyleBackColor = True
        '
        'btnDownload
        '
        Me.btnDownload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDownload.Location = New System.Drawing.Point(586, 490)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(90, 23)
        Me.btnDownload.TabIndex = 9
        Me.btnDownload.Text = "Download"
        Me.btnDownload.UseVisualStyleBackColor = True
        '
        'btnUpload
        '
        Me.btnUpload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpload.Location = New System.Drawing.Point(682, 490)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(90, 23)
        Me.btnUpload.TabIndex = 10
        Me.btnUpload.Text = "Upload"
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(370, 495)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 11
        '
        'frmWeekAttendanceFromServer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 525)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.lblWeekDates)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblPendingDownload)
        Me.Controls.Add(Me.grdBookings)
        Me.Controls.Add(Me.btnDetails)
        Me.Controls.Add(Me.btnSignInSignature)
        Me.Controls.Add(Me.btnSignOutSignature)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.lblStatus)
        Me.Name = "frmWeekAttendanceFromServer"
        Me.Text = "Booking List"
        CType(Me.grdBookings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtYearWeek As TextBox
    Friend WithEvents lblWeekDates As Label
    Friend WithEvents btnRefresh As Button
    Friend WithEvents lblPendingDownload As Label
    Friend WithEvents grdBookings As DataGridView
    Friend WithEvents colDate As DataGridViewTextBoxColumn
    Friend WithEvents colClass As DataGridViewTextBoxColumn
    Friend WithEvents colSession As DataGridViewTextBoxColumn
    Friend WithEvents colChild As DataGridViewTextBoxColumn
    Friend WithEvents colSignIn As DataGridViewTextBoxColumn
    Friend WithEvents colSignOut As DataGridViewTextBoxColumn
    Friend WithEvents colAbsent As DataGridViewCheckBoxColumn
    Friend WithEvents btnDetails As Button
    Friend WithEvents btnSignInSignature As Button
    Friend WithEvents btnSignOutSignature As Button
    Friend WithEvents btnDownload As Button
    Friend WithEvents btnUpload As Button
    Friend WithEvents lblStatus As Label
End Class
