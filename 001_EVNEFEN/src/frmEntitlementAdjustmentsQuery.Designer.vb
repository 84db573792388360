<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntitlementAdjustmentsQuery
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntitlementAdjustmentsQuery))
        Me.lblEnterYearWeek = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.lblWeekEndingDate = New System.Windows.Forms.Label()
        Me.txtWeekEndingDate = New System.Windows.Forms.TextBox()
        Me.cmbChildren = New System.Windows.Forms.ComboBox()
        Me.butRefresh = New System.Windows.Forms.Button()
        Me.lblChild = New System.Windows.Forms.Label()
        Me.btnQuery = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.WeekEnding = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EntitlementAdjustmentID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCBApprovalID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChildsName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FaCSIAEnrolmentId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FaCSIAAttendanceId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ServiceProviderCPOFRReference = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReasonForAdjustment = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AdjustmentIncurredDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AmountNotPassedOn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCBAdjustmentAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCRAdjustmentAmount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPOFRStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPOFRCLKInterfaceStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPOFRCCBAdjustmentPaymentStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CPOFRCCRAdjustmentPaymentStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreateAuthorisedPersonFirstName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreateAuthorisedPersonLastName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CreateAuthorisedID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.butCancel = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblEnterYearWeek
        '
        Me.lblEnterYearWeek.AutoSize = True
        Me.lblEnterYearWeek.Location = New System.Drawing.Point(12, 9)
        Me.lblEnterYearWeek.Name = "lblEnterYearWeek"
        Me.lblEnterYearWeek.Size = New System.Drawing.Size(61, 13)
        Me.lblEnterYearWeek.TabIndex = 3
        Me.lblEnterYearWeek.Text = "Year Week"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(15, 25)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(62, 20)
        Me.txtYearWeek.TabIndex = 4
        '
        'lblWeekEndingDate
        '
        Me.lblWeekEndingDate.AutoSize = True
        Me.lblWeekEndingDate.Location = New System.Drawing.Point(83, 9)
        Me.lblWeekEndingDate.Name = "lblWeekEndingDate"
        Me.lblWeekEndingDate.Size = New System.Drawing.Size(72, 13)
        Me.lblWeekEndingDate.TabIndex = 80
        Me.lblWeekEndingDate.Text = "Week Ending"
        '
        'txtWeekEndingDate
        '
        Me.txtWeekEndingDate.Location = New System.Drawing.Point(86, 25)
        Me.txtWeekEndingDate.Name = "txtWeekEndingDate"
        Me.txtWeekEndingDate.Size = New System.Drawing.Size(97, 20)
        Me.txtWeekEndingDate.TabIndex = 79
        '
        'cmbChildren
        '
        Me.cmbChildren.FormattingEnabled = True
        Me.cmbChildren.Location = New System.Drawing.Point(244, 23)
        Me.cmbChildren.Name = "cmbChildren"
        Me.cmbChildren.Size = New System.Drawing.Size(219, 21)
        Me.cmbChildren.TabIndex = 82
        '
        'butRefresh
        '
        Me.butRefresh.Location = New System.Drawing.Point(772, 16)
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.Size = New System.Drawing.Size(194, 32)
        Me.butRefresh.TabIndex = 84
        Me.butRefresh.Text = "Refresh Screen"
        Me.butRefresh.UseVisualStyleBackColor = True
        '
        'lblChild
        '
        Me.lblChild.AutoSize = True
        Me.lblChild.Location = New System.Drawing.Point(245, 7)
        Me.lblChild.Name = "lblChild"
        Me.lblChild.Size = New System.Drawing.Size(30, 13)
        Me.lblChild.TabIndex = 85
        Me.lblChild.Text = "Child"
        '
        'btnQuery
        '
        Me.btnQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnQuery.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnQuery.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQuery.Location = New System.Drawing.Point(12, 355)
        Me.btnQuery.Name = "btnQuery"
        Me.btnQuery.Size = New System.Drawing.Size(194, 38)
        Me.btnQuery.TabIndex = 88
        Me.btnQuery.Text = "Query Adjustments"
        Me.btnQuery.UseVisualStyleBackColor = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.WeekEnding, Me.EntitlementAdjustmentID, Me.CCBApprovalID, Me.ChildsName, Me.FaCSIAEnrolmentId, Me.FaCSIAAttendanceId, Me.ServiceProviderCPOFRReference, Me.ReasonForAdjustment, Me.AdjustmentIncurredDate, Me.AmountNotPassedOn, Me.CCBAdjustmentAmount, Me.CCRAdjustmentAmount, Me.CPOFRStatus, Me.CPOFRCLKInterfaceStatus, Me.CPOFRCCBAdjustmentPaymentStatus, Me.CPOFRCCRAdjustmentPaymentStatus, Me.CreateAuthorisedPersonFirstName, Me.CreateAuthorisedPersonLastName, Me.CreateAuthorisedID})
        Me.DataGridView1.Location = New System.Drawing.Point(15, 54)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(954, 295)
        Me.DataGridView1.TabIndex = 90
        '
        'WeekEnding
        '
        Me.WeekEnding.DataPropertyName = "WeekEnding"
        Me.WeekEnding.HeaderText = "Week Ending"
        Me.WeekEnding.Name = "WeekEnding"
        Me.WeekEnding.ReadOnly = True
        Me.WeekEnding.Width = 80
        '
        'EntitlementAdjustmentID
        '
        Me.EntitlementAdjustmentID.DataPropertyName = "EntitlementAdjustmentID"
        Me.EntitlementAdjustmentID.HeaderText = "Ent Adj ID"
        Me.EntitlementAdjustmentID.Name = "EntitlementAdjustmentID"
        Me.EntitlementAdjustmentID.ReadOnly = True
        Me.EntitlementAdjustmentID.Width = 80
        '
        'CCBApprovalID
        '
        Me.CCBApprovalID.DataPropertyName = "CCBApprovalID"
        Me.CCBApprovalID.HeaderText = "CCB Approval"
        Me.CCBApprovalID.Name = "CCBApprovalID"
        Me.CCBApprovalID.ReadOnly = True
        '
        'ChildsName
        '
        Me.ChildsName.DataPropertyName = "ChildsName"
        Me.ChildsName.HeaderText = "Child"
        Me.ChildsName.Name = "ChildsName"
        Me.ChildsName.ReadOnly = True
        '
        'FaCSIAEnrolmentId
        '
        Me.FaCSIAEnrolmentId.DataPropertyName = "FaCSIAEnrolmentId"
        Me.FaCSIAEnrolmentId.HeaderText = "Enrolment"
        Me.FaCSIAEnrolmentId.Name = "FaCSIAEnrolmentId"
        Me.FaCSIAEnrolmentId.ReadOnly = True
        Me.FaCSIAEnrolmentId.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FaCSIAEnrolmentId.Width = 80
        '
        'FaCSIAAttendanceId
        '
        Me.FaCSIAAttendanceId.DataPropertyName = "FaCSIAAttendanceId"
        Me.FaCSIAAttendanceId.HeaderText = "Attendance"
        Me.FaCSIAAttendanceId.Name = "FaCSIAAttendanceId"
        Me.FaCSIAAttendanceId.ReadOnly = True
        Me.FaCSIAAttendanceId.Width = 80
        '
        'ServiceProviderCPOFRReference
        '
        Me.ServiceProviderCPOFRReference.DataPropertyName = "ServiceProviderCPOFRReference"
        Me.ServiceProviderCPOFRReference.HeaderText = "Reference"
        Me.ServiceProviderCPOFRReference.Name = "ServiceProviderCPOFRReference"
        Me.ServiceProviderCPOFRReference.ReadOnly = True
        Me.ServiceProviderCPOFRReference.Width = 120
        '
        'ReasonForAdjustment
        '
        Me.ReasonForAdjustment.DataPropertyName = "ReasonForAdjustment"
        Me.ReasonForAdjustment.HeaderText = "Reason For Adjustment"
        Me.ReasonForAdjustment.Name = "ReasonForAdjustment"
        Me.ReasonForAdjustment.ReadOnly = True
        Me.ReasonForAdjustment.Width = 180
        '
        'AdjustmentIncurredDate
        '
        Me.AdjustmentIncurredDate.DataPropertyName = "AdjustmentIncurredDate"
        Me.AdjustmentIncurredDate.HeaderText = "Adjustment Date"
        Me.AdjustmentIncurredDate.Name = "AdjustmentIncurredDate"
        Me.AdjustmentIncurredDate.ReadOnly = True
        Me.AdjustmentIncurredDate.Width = 80
        '
        'AmountNotPassedOn
        '
        Me.AmountNotPassedOn.DataPropertyName = "AmountNotPassedOn"
        Me.AmountNotPassedOn.HeaderText = "Amount Not Passed On"
        Me.AmountNotPassedOn.Name = "AmountNotPassedOn"
        Me.AmountNotPassedOn.ReadOnly = True
        '
        'CCBAdjustmentAmount
        '
        Me.CCBAdjustmentAmount.DataPropertyName = "CCBPayToService"
        DataGridViewCellStyle2.Format = "C2"
        Me.CCBAdjustmentAmount.DefaultCellStyle = DataGridViewCellStyle2
        Me.CCBAdjustmentAmount.HeaderText = "CCB Adjustment Amount"
        Me.CCBAdjustmentAmount.Name = "CCBAdjustmentAmount"
        Me.CCBAdjustmentAmount.ReadOnly = True
        '
        'CCRAdjustmentAmount
        '
        Me.CCRAdjustmentAmount.DataPropertyName = "CCRPayToService"
        Me.CCRAdjustmentAmount.HeaderText = "CCR Adjustment Amount"
        Me.CCRAdjustmentAmount.Name = "CCRAdjustmentAmount"
        Me.CCRAdjustmentAmount.ReadOnly = True
        '
        'CPOFRStatus
        '
        Me.CPOFRStatus.DataPropertyName = "CPOFRStatus"
        Me.CPOFRStatus.HeaderText = "Adj Status"
        Me.CPOFRStatus.Name = "CPOFRStatus"
        Me.CPOFRStatus.ReadOnly = True
        '
        'CPOFRCLKInterfaceStatus
        '
        Me.CPOFRCLKInterfaceStatus.DataPropertyName = "CPOFRCLKInterfaceStatus"
        Me.CPOFRCLKInterfaceStatus.HeaderText = "Interface Status"
        Me.CPOFRCLKInterfaceStatus.Name = "CPOFRCLKInterfaceStatus"
        Me.CPOFRCLKInterfaceStatus.ReadOnly = True
        '
        'CPOFRCCBAdjustmentPaymentStatus
        '
        Me.CPOFRCCBAdjustmentPaymentStatus.DataPropertyName = "CPOFRCCBAdjustmentPaymentStatus"
        Me.CPOFRCCBAdjustmentPaymentStatus.HeaderText = "CCB Payment Status"
        Me.CPOFRCCBAdjustmentPaymentStatus.Name = "CPOFRCCBAdjustmentPaymentStatus"
        Me.CPOFRCCBAdjustmentPaymentStatus.ReadOnly = True
        '
        'CPOFRCCRAdjustmentPaymentStatus
        '
        Me.CPOFRCCRAdjustmentPaymentStatus.DataPropertyName = "CPOFRCCRAdjustmentPaymentStatus"
        Me.CPOFRCCRAdjustmentPaymentStatus.HeaderText = "CCR Payment Status"
        Me.CPOFRCCRAdjustmentPaymentStatus.Name = "CPOFRCCRAdjustmentPaymentStatus"
        Me.CPOFRCCRAdjustmentPaymentStatus.ReadOnly = True
        '
        'CreateAuthorisedPersonFirstName
        '
        Me.CreateAuthorisedPersonFirstName.DataPropertyName = "CreateAuthorisedPersonFirstName"
        Me.CreateAuthorisedPersonFirstName.HeaderText = "First Name"
        Me.CreateAuthorisedPersonFirstName.Name = "CreateAuthorisedPersonFirstName"
        Me.CreateAuthorisedPersonFirstName.ReadOnly = True
        '
        'CreateAuthorisedPersonLastName
        '
        Me.CreateAuthorisedPersonLastName.DataPropertyName = "CreateAuthorisedPersonLastName"
        Me.CreateAuthorisedPersonLastName.HeaderText = "Last Name"
        Me.CreateAuthorisedPersonLastName.Name = "CreateAuthorisedPersonLastName"
        Me.CreateAuthorisedPersonLastName.ReadOnly = True
        '
        'CreateAuthorisedID
        '
        Me.CreateAuthorisedID.DataPropertyName = "CreateAuthorisedID"
        Me.CreateAuthorisedID.HeaderText = "Authorised ID"
        Me.CreateAuthorisedID.Name = "CreateAuthorisedID"
        Me.CreateAuthorisedID.ReadOnly = True
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butCancel.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.butCancel.Location = New System.Drawing.Point(784, 355)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(182, 38)
        Me.butCancel.TabIndex = 91
        Me.butCancel.Text = "Cancel Adjustment"
        Me.butCancel.UseVisualStyleBackColor = False
        '
        'frmEntitlementAdjustmentsQuery
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(978, 401)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnQuery)
        Me.Controls.Add(Me.lblChild)
        Me.Controls.Add(Me.butRefresh)
        Me.Controls.Add(Me.cmbChildren)
        Me.Controls.Add(Me.lblWeekEndingDate)
        Me.Controls.Add(Me.txtWeekEndingDate)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.lblEnterYearWeek)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEntitlementAdjustmentsQuery"
        Me.Text = "Query Entitlement Adjustments"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblEnterYearWeek As System.Windows.Forms.Label
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblWeekEndingDate As System.Windows.Forms.Label
    Friend WithEvents txtWeekEndingDate As System.Windows.Forms.TextBox
    Friend WithEvents cmbChildren As System.Windows.Forms.ComboBox
    Friend WithEvents butRefresh As System.Windows.Forms.Button
    Friend WithEvents lblChild As System.Windows.Forms.Label
    Friend WithEvents btnQuery As Button
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents butCancel As Button
    Friend WithEvents WeekEnding As DataGridViewTextBoxColumn
    Friend WithEvents EntitlementAdjustmentID As DataGridViewTextBoxColumn
    Friend WithEvents CCBApprovalID As DataGridViewTextBoxColumn
    Friend WithEvents ChildsName As DataGridViewTextBoxColumn
    Friend WithEvents FaCSIAEnrolmentId As DataGridViewTextBoxColumn
    Friend WithEvents FaCSIAAttendanceId As DataGridViewTextBoxColumn
    Friend WithEvents ServiceProviderCPOFRReference As DataGridViewTextBoxColumn
    Friend WithEvents ReasonForAdjustment As DataGridViewTextBoxColumn
    Friend WithEvents AdjustmentIncurredDate As DataGridViewTextBoxColumn
    Friend WithEvents AmountNotPassedOn As DataGridViewTextBoxColumn
    Friend WithEvents CCBAdjustmentAmount As DataGridViewTextBoxColumn
    Friend WithEvents CCRAdjustmentAmount As DataGridViewTextBoxColumn
    Friend WithEvents CPOFRStatus As DataGridViewTextBoxColumn
    Friend WithEvents CPOFRCLKInterfaceStatus As DataGridViewTextBoxColumn
    Friend WithEvents CPOFRCCBAdjustmentPaymentStatus As DataGridViewTextBoxColumn
    Friend WithEvents CPOFRCCRAdjustmentPaymentStatus As DataGridViewTextBoxColumn
    Friend WithEvents CreateAuthorisedPersonFirstName As DataGridViewTextBoxColumn
    Friend WithEvents CreateAuthorisedPersonLastName As DataGridViewTextBoxColumn
    Friend WithEvents CreateAuthorisedID As DataGridViewTextBoxColumn
End Class
