<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEntitlementAdjustmentsCreate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEntitlementAdjustmentsCreate))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvAttendances = New System.Windows.Forms.DataGridView()
        Me.butUpLoad = New System.Windows.Forms.Button()
        Me.lblWeekEndingData = New System.Windows.Forms.Label()
        Me.txtWeekEndingDate = New System.Windows.Forms.TextBox()
        Me.lblCurrentlyProcessing = New System.Windows.Forms.Label()
        Me.cmdGetRecords = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbTypeOfCare = New MTGCComboBox()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.lblTypeOfCare = New System.Windows.Forms.Label()
        Me.Child = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCBApproval = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FaCSIAEnrolmentID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FaCSIAAttendanceID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AttendanceStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCBTotalFeeReduction = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CCRTotalFeeReduction = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AmountPassed = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvAttendances, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvAttendances
        '
        Me.dgvAttendances.AllowUserToAddRows = False
        Me.dgvAttendances.AllowUserToDeleteRows = False
        Me.dgvAttendances.AllowUserToOrderColumns = True
        Me.dgvAttendances.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvAttendances.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAttendances.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Child, Me.CCBApproval, Me.FaCSIAEnrolmentID, Me.FaCSIAAttendanceID, Me.AttendanceStatus, Me.CCBTotalFeeReduction, Me.CCRTotalFeeReduction, Me.AmountPassed})
        Me.dgvAttendances.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvAttendances.Location = New System.Drawing.Point(21, 55)
        Me.dgvAttendances.MultiSelect = False
        Me.dgvAttendances.Name = "dgvAttendances"
        Me.dgvAttendances.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvAttendances.Size = New System.Drawing.Size(977, 347)
        Me.dgvAttendances.TabIndex = 0
        '
        'butUpLoad
        '
        Me.butUpLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUpLoad.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.butUpLoad.Location = New System.Drawing.Point(813, 408)
        Me.butUpLoad.Name = "butUpLoad"
        Me.butUpLoad.Size = New System.Drawing.Size(185, 51)
        Me.butUpLoad.TabIndex = 1
        Me.butUpLoad.Text = "Upload Entitlement Adjustment"
        Me.butUpLoad.UseVisualStyleBackColor = False
        '
        'lblWeekEndingData
        '
        Me.lblWeekEndingData.AutoSize = True
        Me.lblWeekEndingData.Location = New System.Drawing.Point(92, 12)
        Me.lblWeekEndingData.Name = "lblWeekEndingData"
        Me.lblWeekEndingData.Size = New System.Drawing.Size(72, 13)
        Me.lblWeekEndingData.TabIndex = 21
        Me.lblWeekEndingData.Text = "Week Ending"
        '
        'txtWeekEndingDate
        '
        Me.txtWeekEndingDate.BackColor = System.Drawing.SystemColors.Info
        Me.txtWeekEndingDate.Enabled = False
        Me.txtWeekEndingDate.Location = New System.Drawing.Point(95, 28)
        Me.txtWeekEndingDate.Name = "txtWeekEndingDate"
        Me.txtWeekEndingDate.Size = New System.Drawing.Size(82, 20)
        Me.txtWeekEndingDate.TabIndex = 16
        '
        'lblCurrentlyProcessing
        '
        Me.lblCurrentlyProcessing.AutoSize = True
        Me.lblCurrentlyProcessing.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentlyProcessing.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblCurrentlyProcessing.Location = New System.Drawing.Point(659, 28)
        Me.lblCurrentlyProcessing.Name = "lblCurrentlyProcessing"
        Me.lblCurrentlyProcessing.Size = New System.Drawing.Size(235, 16)
        Me.lblCurrentlyProcessing.TabIndex = 18
        Me.lblCurrentlyProcessing.Text = "Gathering Data - Please Wait . . . "
        Me.lblCurrentlyProcessing.Visible = False
        '
        'cmdGetRecords
        '
        Me.cmdGetRecords.Location = New System.Drawing.Point(420, 18)
        Me.cmdGetRecords.Name = "cmdGetRecords"
        Me.cmdGetRecords.Size = New System.Drawing.Size(134, 30)
        Me.cmdGetRecords.TabIndex = 20
        Me.cmdGetRecords.Text = "Display Attendances"
        Me.cmdGetRecords.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 13)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Week No:"
        '
        'cbTypeOfCare
        '
        Me.cbTypeOfCare.ArrowBoxColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.ArrowColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.BindedControl = CType(resources.GetObject("cbTypeOfCare.BindedControl"), MTGCComboBox.ControlloAssociato)
        Me.cbTypeOfCare.BorderStyle = CType(0, MTGCComboBox.TipiBordi)
        Me.cbTypeOfCare.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbTypeOfCare.ColumnNum = 2
        Me.cbTypeOfCare.ColumnWidth = "40;50"
        Me.cbTypeOfCare.DisabledArrowBoxColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.DisabledArrowColor = System.Drawing.Color.LightGray
        Me.cbTypeOfCare.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.DisabledBorderColor = System.Drawing.SystemColors.InactiveBorder
        Me.cbTypeOfCare.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.cbTypeOfCare.DisplayMember = "Text"
        Me.cbTypeOfCare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbTypeOfCare.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cbTypeOfCare.DropDownForeColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.DropDownStyle = CType(0, MTGCComboBox.CustomDropDownStyle)
        Me.cbTypeOfCare.DropDownWidth = 200
        Me.cbTypeOfCare.GridLineColor = System.Drawing.Color.LightGray
        Me.cbTypeOfCare.GridLineHorizontal = True
        Me.cbTypeOfCare.GridLineVertical = True
        Me.cbTypeOfCare.LoadingType = CType(0, MTGCComboBox.CaricamentoCombo)
        Me.cbTypeOfCare.Location = New System.Drawing.Point(228, 28)
        Me.cbTypeOfCare.ManagingFastMouseMoving = True
        Me.cbTypeOfCare.ManagingFastMouseMovingInterval = 30
        Me.cbTypeOfCare.Name = "cbTypeOfCare"
        Me.cbTypeOfCare.SelectedItem = Nothing
        Me.cbTypeOfCare.SelectedValue = Nothing
        Me.cbTypeOfCare.Size = New System.Drawing.Size(103, 21)
        Me.cbTypeOfCare.TabIndex = 19
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(21, 28)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(57, 20)
        Me.txtYearWeek.TabIndex = 15
        '
        'lblTypeOfCare
        '
        Me.lblTypeOfCare.AutoSize = True
        Me.lblTypeOfCare.Location = New System.Drawing.Point(225, 11)
        Me.lblTypeOfCare.Name = "lblTypeOfCare"
        Me.lblTypeOfCare.Size = New System.Drawing.Size(71, 13)
        Me.lblTypeOfCare.TabIndex = 17
        Me.lblTypeOfCare.Text = "Type of Care:"
        '
        'Child
        '
        Me.Child.DataPropertyName = "Child"
        Me.Child.HeaderText = "Child"
        Me.Child.Name = "Child"
        Me.Child.ReadOnly = True
        Me.Child.Width = 150
        '
        'CCBApproval
        '
        Me.CCBApproval.DataPropertyName = "CCBApprovalId"
        Me.CCBApproval.HeaderText = "Centre ID"
        Me.CCBApproval.Name = "CCBApproval"
        Me.CCBApproval.ReadOnly = True
        '
        'FaCSIAEnrolmentID
        '
        Me.FaCSIAEnrolmentID.DataPropertyName = "FaCSIAEnrolmentID"
        Me.FaCSIAEnrolmentID.HeaderText = " Enrolment ID"
        Me.FaCSIAEnrolmentID.Name = "FaCSIAEnrolmentID"
        Me.FaCSIAEnrolmentID.ReadOnly = True
        Me.FaCSIAEnrolmentID.Width = 110
        '
        'FaCSIAAttendanceID
        '
        Me.FaCSIAAttendanceID.DataPropertyName = "FaCSIAAttendanceID"
        Me.FaCSIAAttendanceID.HeaderText = "Attendance ID"
        Me.FaCSIAAttendanceID.Name = "FaCSIAAttendanceID"
        Me.FaCSIAAttendanceID.ReadOnly = True
        Me.FaCSIAAttendanceID.Width = 110
        '
        'AttendanceStatus
        '
        Me.AttendanceStatus.DataPropertyName = "AttendanceStatus"
        Me.AttendanceStatus.HeaderText = "Attendance Status"
        Me.AttendanceStatus.Name = "AttendanceStatus"
        Me.AttendanceStatus.ReadOnly = True
        Me.AttendanceStatus.Width = 140
        '
        'CCBTotalFeeReduction
        '
        Me.CCBTotalFeeReduction.DataPropertyName = "CCBPayToService"
        DataGridViewCellStyle1.Format = "C2"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.CCBTotalFeeReduction.DefaultCellStyle = DataGridViewCellStyle1
        Me.CCBTotalFeeReduction.HeaderText = "CCB "
        Me.CCBTotalFeeReduction.Name = "CCBTotalFeeReduction"
        '
        'CCRTotalFeeReduction
        '
        Me.CCRTotalFeeReduction.DataPropertyName = "CCRPayToService"
        DataGridViewCellStyle2.Format = "C2"
        Me.CCRTotalFeeReduction.DefaultCellStyle = DataGridViewCellStyle2
        Me.CCRTotalFeeReduction.HeaderText = "CCR"
        Me.CCRTotalFeeReduction.Name = "CCRTotalFeeReduction"
        '
        'AmountPassed
        '
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.AmountPassed.DefaultCellStyle = DataGridViewCellStyle3
        Me.AmountPassed.HeaderText = "Amount Passed Back"
        Me.AmountPassed.Name = "AmountPassed"
        Me.AmountPassed.Width = 180
        '
        'frmEntitlementAdjustmentsCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1034, 471)
        Me.Controls.Add(Me.lblWeekEndingData)
        Me.Controls.Add(Me.txtWeekEndingDate)
        Me.Controls.Add(Me.lblCurrentlyProcessing)
        Me.Controls.Add(Me.cmdGetRecords)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbTypeOfCare)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.lblTypeOfCare)
        Me.Controls.Add(Me.butUpLoad)
        Me.Controls.Add(Me.dgvAttendances)
        Me.Name = "frmEntitlementAdjustmentsCreate"
        Me.Text = "Create Entitlement Adjustment"
        CType(Me.dgvAttendances, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgvAttendances As System.Windows.Forms.DataGridView
    Friend WithEvents butUpLoad As System.Windows.Forms.Button
    Friend WithEvents lblWeekEndingData As System.Windows.Forms.Label
    Friend WithEvents txtWeekEndingDate As System.Windows.Forms.TextBox
    Friend WithEvents lblCurrentlyProcessing As System.Windows.Forms.Label
    Friend WithEvents cmdGetRecords As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbTypeOfCare As MTGCComboBox
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblTypeOfCare As System.Windows.Forms.Label
    Friend WithEvents Child As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CCBApproval As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FaCSIAEnrolmentID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FaCSIAAttendanceID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AttendanceStatus As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CCBTotalFeeReduction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CCRTotalFeeReduction As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AmountPassed As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
