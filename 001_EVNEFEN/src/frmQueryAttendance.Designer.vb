<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueryAttendance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueryAttendance))
        Me.lblEnterYearWeek = New System.Windows.Forms.Label
        Me.txtYearWeek = New System.Windows.Forms.TextBox
        Me.lvAttendanceDetails = New System.Windows.Forms.ListView
        Me.chChild = New System.Windows.Forms.ColumnHeader
        Me.chCCBApprovalID = New System.Windows.Forms.ColumnHeader
        Me.chTOC = New System.Windows.Forms.ColumnHeader
        Me.chFaCSIAEnrolmentID = New System.Windows.Forms.ColumnHeader
        Me.chFaCSIAAttendanceID = New System.Windows.Forms.ColumnHeader
        Me.chWeekEnding = New System.Windows.Forms.ColumnHeader
        Me.chPartTimeLoading = New System.Windows.Forms.ColumnHeader
        Me.chCCBPercentage = New System.Windows.Forms.ColumnHeader
        Me.chFeesForStandardHours = New System.Windows.Forms.ColumnHeader
        Me.chSchoolAge = New System.Windows.Forms.ColumnHeader
        Me.chMultipleCount = New System.Windows.Forms.ColumnHeader
        Me.chStatus = New System.Windows.Forms.ColumnHeader
        Me.chAbsPaid = New System.Windows.Forms.ColumnHeader
        Me.chAbsYTD = New System.Windows.Forms.ColumnHeader
        Me.chGovName = New System.Windows.Forms.ColumnHeader
        Me.chFAOStatus = New System.Windows.Forms.ColumnHeader
        Me.CCBInelligibleReason = New System.Windows.Forms.ColumnHeader
        Me.JFAInelligibleReason = New System.Windows.Forms.ColumnHeader
        Me.ServiceExempt = New System.Windows.Forms.ColumnHeader
        Me.IncreaseEntitlementReason = New System.Windows.Forms.ColumnHeader
        Me.CCBCalculationDetails = New System.Windows.Forms.ColumnHeader
        Me.ChildID = New System.Windows.Forms.ColumnHeader
        Me.chBatch = New System.Windows.Forms.ColumnHeader
        Me.DateUploaded = New System.Windows.Forms.ColumnHeader
        Me.RecoveryPlanDate = New System.Windows.Forms.ColumnHeader
        Me.butCancel = New System.Windows.Forms.Button
        Me.txtWeekEndingDate = New System.Windows.Forms.TextBox
        Me.butCurrentAttendances = New System.Windows.Forms.Button
        Me.butSynchronizeWithFaHSCIA = New System.Windows.Forms.Button
        Me.lblWeekEndingDate = New System.Windows.Forms.Label
        Me.lblRecordCounter = New System.Windows.Forms.Label
        Me.lblProgressMessage = New System.Windows.Forms.Label
        Me.btnUpdateCCB = New System.Windows.Forms.Button
        Me.chkIncEndWeek = New System.Windows.Forms.CheckBox
        Me.lblWeekEndingEnd = New System.Windows.Forms.Label
        Me.txtWeekEndingDateEnd = New System.Windows.Forms.TextBox
        Me.lblYearWeekEnd = New System.Windows.Forms.Label
        Me.txtYearWeekEnd = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnByDay = New System.Windows.Forms.Button
        Me.cmbDays = New System.Windows.Forms.ComboBox
        Me.btnSelectedChild = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblEnterYearWeek
        '
        Me.lblEnterYearWeek.AutoSize = True
        Me.lblEnterYearWeek.Location = New System.Drawing.Point(12, 6)
        Me.lblEnterYearWeek.Name = "lblEnterYearWeek"
        Me.lblEnterYearWeek.Size = New System.Drawing.Size(57, 13)
        Me.lblEnterYearWeek.TabIndex = 2
        Me.lblEnterYearWeek.Text = "Week No"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(15, 25)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(62, 21)
        Me.txtYearWeek.TabIndex = 3
        '
        'lvAttendanceDetails
        '
        Me.lvAttendanceDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvAttendanceDetails.AutoArrange = False
        Me.lvAttendanceDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chChild, Me.chCCBApprovalID, Me.chTOC, Me.chFaCSIAEnrolmentID, Me.chFaCSIAAttendanceID, Me.chWeekEnding, Me.chPartTimeLoading, Me.chCCBPercentage, Me.chFeesForStandardHours, Me.chSchoolAge, Me.chMultipleCount, Me.chStatus, Me.chAbsPaid, Me.chAbsYTD, Me.chGovName, Me.chFAOStatus, Me.CCBInelligibleReason, Me.JFAInelligibleReason, Me.ServiceExempt, Me.IncreaseEntitlementReason, Me.CCBCalculationDetails, Me.ChildID, Me.chBatch, Me.DateUploaded, Me.RecoveryPlanDate})
        Me.lvAttendanceDetails.FullRowSelect = True
        Me.lvAttendanceDetails.GridLines = True
        Me.lvAttendanceDetails.Location = New System.Drawing.Point(8, 52)
        Me.lvAttendanceDetails.Name = "lvAttendanceDetails"
        Me.lvAttendanceDetails.ShowItemToolTips = True
        Me.lvAttendanceDetails.Size = New System.Drawing.Size(1079, 457)
        Me.lvAttendanceDetails.TabIndex = 0
        Me.lvAttendanceDetails.UseCompatibleStateImageBehavior = False
        Me.lvAttendanceDetails.View = System.Windows.Forms.View.Details
        '
        'chChild
        '
        Me.chChild.Text = "Child"
        Me.chChild.Width = 150
        '
        'chCCBApprovalID
        '
        Me.chCCBApprovalID.Text = "Approval"
        Me.chCCBApprovalID.Width = 80
        '
        'chTOC
        '
        Me.chTOC.Text = "TOC"
        '
        'chFaCSIAEnrolmentID
        '
        Me.chFaCSIAEnrolmentID.Text = "Enrolment"
        Me.chFaCSIAEnrolmentID.Width = 80
        '
        'chFaCSIAAttendanceID
        '
        Me.chFaCSIAAttendanceID.Text = "Attendance"
        Me.chFaCSIAAttendanceID.Width = 80
        '
        'chWeekEnding
        '
        Me.chWeekEnding.Text = "Date"
        Me.chWeekEnding.Width = 80
        '
        'chPartTimeLoading
        '
        Me.chPartTimeLoading.Text = "PT %"
        '
        'chCCBPercentage
        '
        Me.chCCBPercentage.Text = "CCB %"
        Me.chCCBPercentage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chFeesForStandardHours
        '
        Me.chFeesForStandardHours.Text = "Fees"
        Me.chFeesForStandardHours.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chSchoolAge
        '
        Me.chSchoolAge.Text = "Sch Age"
        '
        'chMultipleCount
        '
        Me.chMultipleCount.Text = "Child Count"
        Me.chMultipleCount.Width = 80
        '
        'chStatus
        '
        Me.chStatus.Text = "Status"
        Me.chStatus.Width = 110
        '
        'chAbsPaid
        '
        Me.chAbsPaid.Text = "Abs Paid"
        Me.chAbsPaid.Width = 70
        '
        'chAbsYTD
        '
        Me.chAbsYTD.Text = "Abs YTD"
        Me.chAbsYTD.Width = 70
        '
        'chGovName
        '
        Me.chGovName.Text = "Gov't Name"
        Me.chGovName.Width = 120
        '
        'chFAOStatus
        '
        Me.chFAOStatus.Text = "FAO Status"
        Me.chFAOStatus.Width = 120
        '
        'CCBInelligibleReason
        '
        Me.CCBInelligibleReason.Text = "CCB Inelligible Reason"
        Me.CCBInelligibleReason.Width = 100
        '
        'JFAInelligibleReason
        '
        Me.JFAInelligibleReason.Text = "Jet Inelligible Reason"
        Me.JFAInelligibleReason.Width = 100
        '
        'ServiceExempt
        '
        Me.ServiceExempt.Text = "Service Exempt"
        '
        'IncreaseEntitlementReason
        '
        Me.IncreaseEntitlementReason.Text = "Sp Reason"
        '
        'CCBCalculationDetails
        '
        Me.CCBCalculationDetails.Text = "CCB Calculation Details"
        Me.CCBCalculationDetails.Width = 200
        '
        'ChildID
        '
        Me.ChildID.Text = "ChildID"
        Me.ChildID.Width = 0
        '
        'chBatch
        '
        Me.chBatch.Text = "Batch"
        Me.chBatch.Width = 0
        '
        'DateUploaded
        '
        Me.DateUploaded.Text = "Date Uploaded"
        Me.DateUploaded.Width = 150
        '
        'RecoveryPlanDate
        '
        Me.RecoveryPlanDate.Text = "Recovery Date"
        Me.RecoveryPlanDate.Width = 150
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.butCancel.Location = New System.Drawing.Point(878, 515)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(172, 40)
        Me.butCancel.TabIndex = 12
        Me.butCancel.Text = "Cancel Attendance"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'txtWeekEndingDate
        '
        Me.txtWeekEndingDate.Location = New System.Drawing.Point(87, 25)
        Me.txtWeekEndingDate.Name = "txtWeekEndingDate"
        Me.txtWeekEndingDate.Size = New System.Drawing.Size(97, 21)
        Me.txtWeekEndingDate.TabIndex = 13
        '
        'butCurrentAttendances
        '
        Me.butCurrentAttendances.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCurrentAttendances.Location = New System.Drawing.Point(178, 515)
        Me.butCurrentAttendances.Name = "butCurrentAttendances"
        Me.butCurrentAttendances.Size = New System.Drawing.Size(140, 40)
        Me.butCurrentAttendances.TabIndex = 16
        Me.butCurrentAttendances.Text = "Display"
        Me.butCurrentAttendances.UseVisualStyleBackColor = True
        '
        'butSynchronizeWithFaHSCIA
        '
        Me.butSynchronizeWithFaHSCIA.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butSynchronizeWithFaHSCIA.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.butSynchronizeWithFaHSCIA.Location = New System.Drawing.Point(12, 515)
        Me.butSynchronizeWithFaHSCIA.Name = "butSynchronizeWithFaHSCIA"
        Me.butSynchronizeWithFaHSCIA.Size = New System.Drawing.Size(160, 40)
        Me.butSynchronizeWithFaHSCIA.TabIndex = 76
        Me.butSynchronizeWithFaHSCIA.Text = "Synchronize"
        Me.butSynchronizeWithFaHSCIA.UseVisualStyleBackColor = False
        '
        'lblWeekEndingDate
        '
        Me.lblWeekEndingDate.AutoSize = True
        Me.lblWeekEndingDate.Location = New System.Drawing.Point(84, 6)
        Me.lblWeekEndingDate.Name = "lblWeekEndingDate"
        Me.lblWeekEndingDate.Size = New System.Drawing.Size(80, 13)
        Me.lblWeekEndingDate.TabIndex = 78
        Me.lblWeekEndingDate.Text = "Week Ending"
        '
        'lblRecordCounter
        '
        Me.lblRecordCounter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRecordCounter.AutoSize = True
        Me.lblRecordCounter.Location = New System.Drawing.Point(472, 535)
        Me.lblRecordCounter.Name = "lblRecordCounter"
        Me.lblRecordCounter.Size = New System.Drawing.Size(53, 13)
        Me.lblRecordCounter.TabIndex = 80
        Me.lblRecordCounter.Text = "Records"
        Me.lblRecordCounter.Visible = False
        '
        'lblProgressMessage
        '
        Me.lblProgressMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProgressMessage.AutoSize = True
        Me.lblProgressMessage.Location = New System.Drawing.Point(471, 520)
        Me.lblProgressMessage.Name = "lblProgressMessage"
        Me.lblProgressMessage.Size = New System.Drawing.Size(211, 13)
        Me.lblProgressMessage.TabIndex = 81
        Me.lblProgressMessage.Text = "Standby - Download in progress ... "
        Me.lblProgressMessage.Visible = False
        '
        'btnUpdateCCB
        '
        Me.btnUpdateCCB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnUpdateCCB.Location = New System.Drawing.Point(324, 515)
        Me.btnUpdateCCB.Name = "btnUpdateCCB"
        Me.btnUpdateCCB.Size = New System.Drawing.Size(140, 40)
        Me.btnUpdateCCB.TabIndex = 82
        Me.btnUpdateCCB.Text = "Update CCB%"
        Me.btnUpdateCCB.UseVisualStyleBackColor = True
        '
        'chkIncEndWeek
        '
        Me.chkIncEndWeek.AutoSize = True
        Me.chkIncEndWeek.Location = New System.Drawing.Point(190, 6)
        Me.chkIncEndWeek.Name = "chkIncEndWeek"
        Me.chkIncEndWeek.Size = New System.Drawing.Size(87, 17)
        Me.chkIncEndWeek.TabIndex = 83
        Me.chkIncEndWeek.Text = "Use Range"
        Me.chkIncEndWeek.UseVisualStyleBackColor = True
        '
        'lblWeekEndingEnd
        '
        Me.lblWeekEndingEnd.AutoSize = True
        Me.lblWeekEndingEnd.Location = New System.Drawing.Point(367, 6)
        Me.lblWeekEndingEnd.Name = "lblWeekEndingEnd"
        Me.lblWeekEndingEnd.Size = New System.Drawing.Size(80, 13)
        Me.lblWeekEndingEnd.TabIndex = 87
        Me.lblWeekEndingEnd.Text = "Week Ending"
        Me.lblWeekEndingEnd.Visible = False
        '
        'txtWeekEndingDateEnd
        '
        Me.txtWeekEndingDateEnd.Location = New System.Drawing.Point(370, 25)
        Me.txtWeekEndingDateEnd.Name = "txtWeekEndingDateEnd"
        Me.txtWeekEndingDateEnd.Size = New System.Drawing.Size(97, 21)
        Me.txtWeekEndingDateEnd.TabIndex = 86
        Me.txtWeekEndingDateEnd.Visible = False
        '
        'lblYearWeekEnd
        '
        Me.lblYearWeekEnd.AutoSize = True
        Me.lblYearWeekEnd.Location = New System.Drawing.Point(295, 6)
        Me.lblYearWeekEnd.Name = "lblYearWeekEnd"
        Me.lblYearWeekEnd.Size = New System.Drawing.Size(57, 13)
        Me.lblYearWeekEnd.TabIndex = 84
        Me.lblYearWeekEnd.Text = "Week No"
        Me.lblYearWeekEnd.Visible = False
        '
        'txtYearWeekEnd
        '
        Me.txtYearWeekEnd.Location = New System.Drawing.Point(298, 25)
        Me.txtYearWeekEnd.Name = "txtYearWeekEnd"
        Me.txtYearWeekEnd.Size = New System.Drawing.Size(62, 21)
        Me.txtYearWeekEnd.TabIndex = 85
        Me.txtYearWeekEnd.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnByDay)
        Me.GroupBox1.Controls.Add(Me.cmbDays)
        Me.GroupBox1.Controls.Add(Me.btnSelectedChild)
        Me.GroupBox1.Location = New System.Drawing.Point(542, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(545, 44)
        Me.GroupBox1.TabIndex = 88
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter By"
        '
        'btnByDay
        '
        Me.btnByDay.Location = New System.Drawing.Point(246, 16)
        Me.btnByDay.Name = "btnByDay"
        Me.btnByDay.Size = New System.Drawing.Size(138, 22)
        Me.btnByDay.TabIndex = 15
        Me.btnByDay.Text = "By Selected Day"
        Me.btnByDay.UseVisualStyleBackColor = True
        '
        'cmbDays
        '
        Me.cmbDays.FormattingEnabled = True
        Me.cmbDays.Items.AddRange(New Object() {"", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday"})
        Me.cmbDays.Location = New System.Drawing.Point(390, 15)
        Me.cmbDays.Name = "cmbDays"
        Me.cmbDays.Size = New System.Drawing.Size(149, 21)
        Me.cmbDays.TabIndex = 14
        '
        'btnSelectedChild
        '
        Me.btnSelectedChild.Location = New System.Drawing.Point(20, 16)
        Me.btnSelectedChild.Name = "btnSelectedChild"
        Me.btnSelectedChild.Size = New System.Drawing.Size(144, 22)
        Me.btnSelectedChild.TabIndex = 13
        Me.btnSelectedChild.Text = "Selected Child"
        Me.btnSelectedChild.UseVisualStyleBackColor = True
        '
        'frmQueryAttendance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1108, 557)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblWeekEndingEnd)
        Me.Controls.Add(Me.txtWeekEndingDateEnd)
        Me.Controls.Add(Me.lblYearWeekEnd)
        Me.Controls.Add(Me.txtYearWeekEnd)
        Me.Controls.Add(Me.chkIncEndWeek)
        Me.Controls.Add(Me.btnUpdateCCB)
        Me.Controls.Add(Me.lblWeekEndingDate)
        Me.Controls.Add(Me.lblProgressMessage)
        Me.Controls.Add(Me.butCurrentAttendances)
        Me.Controls.Add(Me.lblRecordCounter)
        Me.Controls.Add(Me.txtWeekEndingDate)
        Me.Controls.Add(Me.butSynchronizeWithFaHSCIA)
        Me.Controls.Add(Me.lblEnterYearWeek)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.lvAttendanceDetails)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQueryAttendance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Query Attendance"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEnterYearWeek As System.Windows.Forms.Label
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents lvAttendanceDetails As System.Windows.Forms.ListView
    Friend WithEvents chCCBApprovalID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chFaCSIAEnrolmentID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chFaCSIAAttendanceID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chWeekEnding As System.Windows.Forms.ColumnHeader
    Friend WithEvents chBatch As System.Windows.Forms.ColumnHeader
    Friend WithEvents chFeesForStandardHours As System.Windows.Forms.ColumnHeader
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents chStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAbsPaid As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtWeekEndingDate As System.Windows.Forms.TextBox
    Friend WithEvents chAbsYTD As System.Windows.Forms.ColumnHeader
    Friend WithEvents chChild As System.Windows.Forms.ColumnHeader
    Friend WithEvents chGovName As System.Windows.Forms.ColumnHeader
    Friend WithEvents butCurrentAttendances As System.Windows.Forms.Button
    Friend WithEvents butSynchronizeWithFaHSCIA As System.Windows.Forms.Button
    Friend WithEvents chFAOStatus As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblWeekEndingDate As System.Windows.Forms.Label
    Friend WithEvents chTOC As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblRecordCounter As System.Windows.Forms.Label
    Friend WithEvents lblProgressMessage As System.Windows.Forms.Label
    Friend WithEvents chPartTimeLoading As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCCBPercentage As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnUpdateCCB As System.Windows.Forms.Button
    Friend WithEvents ChildID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkIncEndWeek As System.Windows.Forms.CheckBox
    Friend WithEvents lblWeekEndingEnd As System.Windows.Forms.Label
    Friend WithEvents txtWeekEndingDateEnd As System.Windows.Forms.TextBox
    Friend WithEvents lblYearWeekEnd As System.Windows.Forms.Label
    Friend WithEvents txtYearWeekEnd As System.Windows.Forms.TextBox
    Friend WithEvents chSchoolAge As System.Windows.Forms.ColumnHeader
    Friend WithEvents chMultipleCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents CCBInelligibleReason As System.Windows.Forms.ColumnHeader
    Friend WithEvents JFAInelligibleReason As System.Windows.Forms.ColumnHeader
    Friend WithEvents ServiceExempt As System.Windows.Forms.ColumnHeader
    Friend WithEvents IncreaseEntitlementReason As System.Windows.Forms.ColumnHeader
    Friend WithEvents CCBCalculationDetails As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDays As System.Windows.Forms.ComboBox
    Friend WithEvents btnSelectedChild As System.Windows.Forms.Button
    Friend WithEvents btnByDay As System.Windows.Forms.Button
    Friend WithEvents DateUploaded As System.Windows.Forms.ColumnHeader
    Friend WithEvents RecoveryPlanDate As System.Windows.Forms.ColumnHeader
End Class
