<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoReports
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
        Me.txtWeekNo = New System.Windows.Forms.TextBox()
        Me.lblWeekDates = New System.Windows.Forms.Label()
        Me.chkEmergencyDetails = New System.Windows.Forms.CheckBox()
        Me.chkBookings = New System.Windows.Forms.CheckBox()
        Me.chkTeachersRoll = New System.Windows.Forms.CheckBox()
        Me.butRun = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(55, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Week No"
        '
        'txtWeekNo
        '
        Me.txtWeekNo.MaxLength = 4
        Me.txtWeekNo.Location = New System.Drawing.Point(70, 12)
        Me.txtWeekNo.Name = "txtWeekNo"
        Me.txtWeekNo.Size = New System.Drawing.Size(48, 20)
        Me.txtWeekNo.TabIndex = 1
        '
        'lblWeekDates
        '
        Me.lblWeekDates.AutoSize = True
        Me.lblWeekDates.Location = New System.Drawing.Point(125, 15)
        Me.lblWeekDates.Name = "lblWeekDates"
        Me.lblWeekDates.Size = New System.Drawing.Size(160, 13)
        Me.lblWeekDates.TabIndex = 2
        Me.lblWeekDates.Text = ""
        '
        'chkEmergencyDetails
        '
        Me.chkEmergencyDetails.AutoSize = True
        Me.chkEmergencyDetails.Checked = True
        Me.chkEmergencyDetails.Location = New System.Drawing.Point(12, 45)
        Me.chkEmergencyDetails.Name = "chkEmergencyDetails"
        Me.chkEmergencyDetails.Size = New System.Drawing.Size(150, 17)
        Me.chkEmergencyDetails.TabIndex = 3
        Me.chkEmergencyDetails.Text = "Emergency Details"
        '
        'chkBookings
        '
        Me.chkBookings.AutoSize = True
        Me.chkBookings.Checked = True
        Me.chkBookings.Location = New System.Drawing.Point(12, 68)
        Me.chkBookings.Name = "chkBookings"
        Me.chkBookings.Size = New System.Drawing.Size(150, 17)
        Me.chkBookings.TabIndex = 4
        Me.chkBookings.Text = "Bookings Report"
        '
        'chkTeachersRoll
        '
        Me.chkTeachersRoll.AutoSize = True
        Me.chkTeachersRoll.Checked = True
        Me.chkTeachersRoll.Location = New System.Drawing.Point(12, 91)
        Me.chkTeachersRoll.Name = "chkTeachersRoll"
        Me.chkTeachersRoll.Size = New System.Drawing.Size(150, 17)
        Me.chkTeachersRoll.TabIndex = 5
        Me.chkTeachersRoll.Text = "Teachers Roll"
        '
        'butRun
        '
        Me.butRun.UseVisualStyleBackColor = True
        Me.butRun.Location = New System.Drawing.Point(205, 130)
        Me.butRun.Name = "butRun"
        Me.butRun.Size = New System.Drawing.Size(75, 23)
        Me.butRun.TabIndex = 6
        Me.butRun.Text = "Run"
        '
        'frmAutoReports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 170)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtWeekNo)
        Me.Controls.Add(Me.lblWeekDates)
        Me.Controls.Add(Me.chkEmergencyDetails)
        Me.Controls.Add(Me.chkBookings)
        Me.Controls.Add(Me.chkTeachersRoll)
        Me.Controls.Add(Me.butRun)
        Me.Name = "frmAutoReports"
        Me.Text = "Auto Reports"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtWeekNo As System.Windows.Forms.TextBox
    Friend WithEvents lblWeekDates As System.Windows.Forms.Label
    Friend WithEvents chkEmergencyDetails As System.Windows.Forms.CheckBox
    Friend WithEvents chkBookings As System.Windows.Forms.CheckBox
    Friend WithEvents chkTeachersRoll As System.Windows.Forms.CheckBox
    Friend WithEvents butRun As System.Windows.Forms.Button
End Class
