<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateAttendance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreateAttendance))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.cbTypeOfCare = New MTGCComboBox()
        Me.lblTypeOfCare = New System.Windows.Forms.Label()
        Me.lblWeekEndingData = New System.Windows.Forms.Label()
        Me.txtWeekEndingDate = New System.Windows.Forms.TextBox()
        Me.txtBatchName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdGetRecords = New System.Windows.Forms.Button()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.lblCurrentlyProcessing = New System.Windows.Forms.Label()
        Me.dgvAttendances = New System.Windows.Forms.DataGridView()
        Me.ChildsName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EnrolmentID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StdHours = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.JFAHours = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotFees = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SIOC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Abs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Uploaded = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Synchronized = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Attendance = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Errors = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IncreaseHoursReason = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.IncreaseEntitlementReason = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.butSendRecords = New System.Windows.Forms.Button()
        Me.lblRegoMsg = New System.Windows.Forms.Label()
        Me.chkIncEndWeek = New System.Windows.Forms.CheckBox()
        Me.lblWeekEndingEnd = New System.Windows.Forms.Label()
        Me.txtWeekEndingDateEnd = New System.Windows.Forms.TextBox()
        Me.lblYearWeekEnd = New System.Windows.Forms.Label()
        Me.txtYearWeekEnd = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnByDay = New System.Windows.Forms.Button()
        Me.cmbDays = New System.Windows.Forms.ComboBox()
        Me.btnSelectedChild = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.butLookForEnrolmentIds = New System.Windows.Forms.Button()
        CType(Me.dgvAttendances, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Week No"
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(18, 29)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(57, 24)
        Me.txtYearWeek.TabIndex = 1
        '
        'cbTypeOfCare
        '
        Me.cbTypeOfCare.ArrowBoxColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.ArrowColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.BindedControl = CType(resources.GetObject("cbTypeOfCare.BindedControl"), MTGCComboBox.ControlloAssociato)
        Me.cbTypeOfCare.BorderStyle = MTGCComboBox.TipiBordi.Flat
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
        Me.cbTypeOfCare.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDownList
        Me.cbTypeOfCare.DropDownWidth = 200
        Me.cbTypeOfCare.GridLineColor = System.Drawing.Color.LightGray
        Me.cbTypeOfCare.GridLineHorizontal = True
        Me.cbTypeOfCare.GridLineVertical = True
        Me.cbTypeOfCare.LoadingType = MTGCComboBox.CaricamentoCombo.Manuale
        Me.cbTypeOfCare.Location = New System.Drawing.Point(18, 72)
        Me.cbTypeOfCare.ManagingFastMouseMoving = True
        Me.cbTypeOfCare.ManagingFastMouseMovingInterval = 30
        Me.cbTypeOfCare.Name = "cbTypeOfCare"
        Me.cbTypeOfCare.SelectedItem = Nothing
        Me.cbTypeOfCare.SelectedValue = Nothing
        Me.cbTypeOfCare.Size = New System.Drawing.Size(103, 25)
        Me.cbTypeOfCare.TabIndex = 4
        '
        'lblTypeOfCare
        '
        Me.lblTypeOfCare.AutoSize = True
        Me.lblTypeOfCare.Location = New System.Drawing.Point(15, 55)
        Me.lblTypeOfCare.Name = "lblTypeOfCare"
        Me.lblTypeOfCare.Size = New System.Drawing.Size(103, 17)
        Me.lblTypeOfCare.TabIndex = 3
        Me.lblTypeOfCare.Text = "Type of Care:"
        '
        'lblWeekEndingData
        '
        Me.lblWeekEndingData.AutoSize = True
        Me.lblWeekEndingData.Location = New System.Drawing.Point(85, 9)
        Me.lblWeekEndingData.Name = "lblWeekEndingData"
        Me.lblWeekEndingData.Size = New System.Drawing.Size(99, 17)
        Me.lblWeekEndingData.TabIndex = 9
        Me.lblWeekEndingData.Text = "Week Ending"
        '
        'txtWeekEndingDate
        '
        Me.txtWeekEndingDate.BackColor = System.Drawing.SystemColors.Info
        Me.txtWeekEndingDate.Enabled = False
        Me.txtWeekEndingDate.Location = New System.Drawing.Point(92, 29)
        Me.txtWeekEndingDate.Name = "txtWeekEndingDate"
        Me.txtWeekEndingDate.Size = New System.Drawing.Size(82, 24)
        Me.txtWeekEndingDate.TabIndex = 2
        '
        'txtBatchName
        '
        Me.txtBatchName.Enabled = False
        Me.txtBatchName.Location = New System.Drawing.Point(397, -4)
        Me.txtBatchName.Name = "txtBatchName"
        Me.txtBatchName.Size = New System.Drawing.Size(158, 24)
        Me.txtBatchName.TabIndex = 7
        Me.txtBatchName.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(276, -1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 17)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "The Batch Name:"
        Me.Label2.Visible = False
        '
        'cmdGetRecords
        '
        Me.cmdGetRecords.Location = New System.Drawing.Point(184, 5)
        Me.cmdGetRecords.Name = "cmdGetRecords"
        Me.cmdGetRecords.Size = New System.Drawing.Size(128, 47)
        Me.cmdGetRecords.TabIndex = 5
        Me.cmdGetRecords.Text = "Display Attendances"
        Me.cmdGetRecords.UseVisualStyleBackColor = True
        '
        'butSelectAll
        '
        Me.butSelectAll.Location = New System.Drawing.Point(316, 5)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.Size = New System.Drawing.Size(128, 47)
        Me.butSelectAll.TabIndex = 1
        Me.butSelectAll.Text = "Select All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'lblCurrentlyProcessing
        '
        Me.lblCurrentlyProcessing.AutoSize = True
        Me.lblCurrentlyProcessing.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurrentlyProcessing.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblCurrentlyProcessing.Location = New System.Drawing.Point(140, 60)
        Me.lblCurrentlyProcessing.Name = "lblCurrentlyProcessing"
        Me.lblCurrentlyProcessing.Size = New System.Drawing.Size(300, 20)
        Me.lblCurrentlyProcessing.TabIndex = 4
        Me.lblCurrentlyProcessing.Text = "Gathering Data - Please Wait . . . "
        '
        'dgvAttendances
        '
        Me.dgvAttendances.AllowUserToAddRows = False
        Me.dgvAttendances.AllowUserToDeleteRows = False
        Me.dgvAttendances.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvAttendances.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvAttendances.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvAttendances.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAttendances.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ChildsName, Me.EnrolmentID, Me.StdHours, Me.JFAHours, Me.TotFees, Me.SIOC, Me.Abs, Me.Uploaded, Me.Synchronized, Me.Attendance, Me.Errors, Me.IncreaseHoursReason, Me.IncreaseEntitlementReason})
        Me.dgvAttendances.Location = New System.Drawing.Point(23, 103)
        Me.dgvAttendances.Name = "dgvAttendances"
        Me.dgvAttendances.ReadOnly = True
        Me.dgvAttendances.RowHeadersWidth = 10
        Me.dgvAttendances.RowTemplate.Height = 18
        Me.dgvAttendances.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAttendances.Size = New System.Drawing.Size(1068, 455)
        Me.dgvAttendances.TabIndex = 10
        '
        'ChildsName
        '
        Me.ChildsName.DataPropertyName = "ChildsFullName"
        Me.ChildsName.HeaderText = "Childs Name"
        Me.ChildsName.Name = "ChildsName"
        Me.ChildsName.ReadOnly = True
        Me.ChildsName.Width = 109
        '
        'EnrolmentID
        '
        Me.EnrolmentID.DataPropertyName = "FaCSIAEnrolmentID"
        Me.EnrolmentID.HeaderText = "Enrolment ID"
        Me.EnrolmentID.Name = "EnrolmentID"
        Me.EnrolmentID.ReadOnly = True
        Me.EnrolmentID.Width = 115
        '
        'StdHours
        '
        Me.StdHours.DataPropertyName = "ChargedStandardHours"
        DataGridViewCellStyle1.Format = "N2"
        DataGridViewCellStyle1.NullValue = Nothing
        Me.StdHours.DefaultCellStyle = DataGridViewCellStyle1
        Me.StdHours.HeaderText = "Std Hours"
        Me.StdHours.Name = "StdHours"
        Me.StdHours.ReadOnly = True
        Me.StdHours.Width = 97
        '
        'JFAHours
        '
        Me.JFAHours.DataPropertyName = "ChargedJFAStandardHours"
        DataGridViewCellStyle2.Format = "N2"
        DataGridViewCellStyle2.NullValue = Nothing
        Me.JFAHours.DefaultCellStyle = DataGridViewCellStyle2
        Me.JFAHours.HeaderText = "JFA Hours"
        Me.JFAHours.Name = "JFAHours"
        Me.JFAHours.ReadOnly = True
        Me.JFAHours.Width = 95
        '
        'TotFees
        '
        Me.TotFees.DataPropertyName = "TotalFee"
        DataGridViewCellStyle3.Format = "C2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.TotFees.DefaultCellStyle = DataGridViewCellStyle3
        Me.TotFees.HeaderText = "Tot Fees"
        Me.TotFees.Name = "TotFees"
        Me.TotFees.ReadOnly = True
        Me.TotFees.Width = 85
        '
        'SIOC
        '
        Me.SIOC.DataPropertyName = "SIOC"
        DataGridViewCellStyle4.Format = "N0"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.SIOC.DefaultCellStyle = DataGridViewCellStyle4
        Me.SIOC.HeaderText = "SIOC"
        Me.SIOC.Name = "SIOC"
        Me.SIOC.ReadOnly = True
        Me.SIOC.ToolTipText = "Multiple Child Count"
        Me.SIOC.Width = 69
        '
        'Abs
        '
        Me.Abs.DataPropertyName = "NumberofAbsences"
        Me.Abs.HeaderText = "Abs"
        Me.Abs.Name = "Abs"
        Me.Abs.ReadOnly = True
        Me.Abs.ToolTipText = "Absences For This Week"
        Me.Abs.Width = 60
        '
        'Uploaded
        '
        Me.Uploaded.DataPropertyName = "Uploaded"
        Me.Uploaded.HeaderText = "Uploaded"
        Me.Uploaded.Name = "Uploaded"
        Me.Uploaded.ReadOnly = True
        Me.Uploaded.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Uploaded.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Uploaded.Width = 98
        '
        'Synchronized
        '
        Me.Synchronized.DataPropertyName = "Synchronized"
        Me.Synchronized.HeaderText = "Synchronized"
        Me.Synchronized.Name = "Synchronized"
        Me.Synchronized.ReadOnly = True
        Me.Synchronized.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Synchronized.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Synchronized.Width = 128
        '
        'Attendance
        '
        Me.Attendance.DataPropertyName = "FaCSIAAttendanceID"
        Me.Attendance.HeaderText = "Attendance"
        Me.Attendance.Name = "Attendance"
        Me.Attendance.ReadOnly = True
        Me.Attendance.Width = 113
        '
        'Errors
        '
        Me.Errors.DataPropertyName = "Errors"
        Me.Errors.HeaderText = "Errors"
        Me.Errors.Name = "Errors"
        Me.Errors.ReadOnly = True
        Me.Errors.Width = 77
        '
        'IncreaseHoursReason
        '
        Me.IncreaseHoursReason.DataPropertyName = "IncreaseHoursReason"
        Me.IncreaseHoursReason.HeaderText = "Increase Hrs Reason"
        Me.IncreaseHoursReason.Name = "IncreaseHoursReason"
        Me.IncreaseHoursReason.ReadOnly = True
        Me.IncreaseHoursReason.Width = 115
        '
        'IncreaseEntitlementReason
        '
        Me.IncreaseEntitlementReason.DataPropertyName = "IncreaseEntitlementReason"
        Me.IncreaseEntitlementReason.HeaderText = "Increase Ent Reason"
        Me.IncreaseEntitlementReason.Name = "IncreaseEntitlementReason"
        Me.IncreaseEntitlementReason.ReadOnly = True
        Me.IncreaseEntitlementReason.Width = 115
        '
        'butSendRecords
        '
        Me.butSendRecords.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.butSendRecords.Location = New System.Drawing.Point(448, 5)
        Me.butSendRecords.Name = "butSendRecords"
        Me.butSendRecords.Size = New System.Drawing.Size(128, 47)
        Me.butSendRecords.TabIndex = 12
        Me.butSendRecords.Text = "Upload Attendances"
        Me.butSendRecords.UseVisualStyleBackColor = False
        '
        'lblRegoMsg
        '
        Me.lblRegoMsg.AutoSize = True
        Me.lblRegoMsg.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRegoMsg.ForeColor = System.Drawing.Color.DarkRed
        Me.lblRegoMsg.Location = New System.Drawing.Point(140, 81)
        Me.lblRegoMsg.Name = "lblRegoMsg"
        Me.lblRegoMsg.Size = New System.Drawing.Size(92, 20)
        Me.lblRegoMsg.TabIndex = 13
        Me.lblRegoMsg.Text = "Rego Msg"
        '
        'chkIncEndWeek
        '
        Me.chkIncEndWeek.AutoSize = True
        Me.chkIncEndWeek.Location = New System.Drawing.Point(14, 16)
        Me.chkIncEndWeek.Name = "chkIncEndWeek"
        Me.chkIncEndWeek.Size = New System.Drawing.Size(168, 21)
        Me.chkIncEndWeek.TabIndex = 84
        Me.chkIncEndWeek.Text = "Use Advanced Filter"
        Me.chkIncEndWeek.UseVisualStyleBackColor = True
        '
        'lblWeekEndingEnd
        '
        Me.lblWeekEndingEnd.AutoSize = True
        Me.lblWeekEndingEnd.Location = New System.Drawing.Point(91, 39)
        Me.lblWeekEndingEnd.Name = "lblWeekEndingEnd"
        Me.lblWeekEndingEnd.Size = New System.Drawing.Size(99, 17)
        Me.lblWeekEndingEnd.TabIndex = 91
        Me.lblWeekEndingEnd.Text = "Week Ending"
        Me.lblWeekEndingEnd.Visible = False
        '
        'txtWeekEndingDateEnd
        '
        Me.txtWeekEndingDateEnd.Location = New System.Drawing.Point(90, 58)
        Me.txtWeekEndingDateEnd.Name = "txtWeekEndingDateEnd"
        Me.txtWeekEndingDateEnd.Size = New System.Drawing.Size(97, 24)
        Me.txtWeekEndingDateEnd.TabIndex = 90
        Me.txtWeekEndingDateEnd.Visible = False
        '
        'lblYearWeekEnd
        '
        Me.lblYearWeekEnd.AutoSize = True
        Me.lblYearWeekEnd.Location = New System.Drawing.Point(14, 39)
        Me.lblYearWeekEnd.Name = "lblYearWeekEnd"
        Me.lblYearWeekEnd.Size = New System.Drawing.Size(81, 17)
        Me.lblYearWeekEnd.TabIndex = 88
        Me.lblYearWeekEnd.Text = "Year Week"
        Me.lblYearWeekEnd.Visible = False
        '
        'txtYearWeekEnd
        '
        Me.txtYearWeekEnd.Location = New System.Drawing.Point(18, 58)
        Me.txtYearWeekEnd.Name = "txtYearWeekEnd"
        Me.txtYearWeekEnd.Size = New System.Drawing.Size(62, 24)
        Me.txtYearWeekEnd.TabIndex = 89
        Me.txtYearWeekEnd.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnByDay)
        Me.GroupBox1.Controls.Add(Me.cmbDays)
        Me.GroupBox1.Controls.Add(Me.btnSelectedChild)
        Me.GroupBox1.Location = New System.Drawing.Point(193, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(288, 75)
        Me.GroupBox1.TabIndex = 92
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter By"
        Me.GroupBox1.Visible = False
        '
        'btnByDay
        '
        Me.btnByDay.Location = New System.Drawing.Point(16, 45)
        Me.btnByDay.Name = "btnByDay"
        Me.btnByDay.Size = New System.Drawing.Size(138, 25)
        Me.btnByDay.TabIndex = 15
        Me.btnByDay.Text = "By Selected Day"
        Me.btnByDay.UseVisualStyleBackColor = True
        '
        'cmbDays
        '
        Me.cmbDays.FormattingEnabled = True
        Me.cmbDays.Items.AddRange(New Object() {"", "Monday", "Tuesday", "Wednesday", "Thrusday", "Friday"})
        Me.cmbDays.Location = New System.Drawing.Point(160, 44)
        Me.cmbDays.Name = "cmbDays"
        Me.cmbDays.Size = New System.Drawing.Size(115, 25)
        Me.cmbDays.TabIndex = 14
        '
        'btnSelectedChild
        '
        Me.btnSelectedChild.Location = New System.Drawing.Point(16, 16)
        Me.btnSelectedChild.Name = "btnSelectedChild"
        Me.btnSelectedChild.Size = New System.Drawing.Size(138, 25)
        Me.btnSelectedChild.TabIndex = 13
        Me.btnSelectedChild.Text = "Selected Child"
        Me.btnSelectedChild.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblWeekEndingEnd)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.chkIncEndWeek)
        Me.GroupBox2.Controls.Add(Me.txtYearWeekEnd)
        Me.GroupBox2.Controls.Add(Me.txtWeekEndingDateEnd)
        Me.GroupBox2.Controls.Add(Me.lblYearWeekEnd)
        Me.GroupBox2.Controls.Add(Me.txtBatchName)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(580, 9)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(511, 88)
        Me.GroupBox2.TabIndex = 93
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Advanced Conditions"
        '
        'butLookForEnrolmentIds
        '
        Me.butLookForEnrolmentIds.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.butLookForEnrolmentIds.Location = New System.Drawing.Point(448, 56)
        Me.butLookForEnrolmentIds.Name = "butLookForEnrolmentIds"
        Me.butLookForEnrolmentIds.Size = New System.Drawing.Size(128, 45)
        Me.butLookForEnrolmentIds.TabIndex = 94
        Me.butLookForEnrolmentIds.Text = "Check Enrolments"
        Me.butLookForEnrolmentIds.UseVisualStyleBackColor = False
        Me.butLookForEnrolmentIds.Visible = False
        '
        'frmCreateAttendance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1124, 568)
        Me.Controls.Add(Me.butLookForEnrolmentIds)
        Me.Controls.Add(Me.lblRegoMsg)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.butSendRecords)
        Me.Controls.Add(Me.dgvAttendances)
        Me.Controls.Add(Me.lblWeekEndingData)
        Me.Controls.Add(Me.txtWeekEndingDate)
        Me.Controls.Add(Me.lblCurrentlyProcessing)
        Me.Controls.Add(Me.butSelectAll)
        Me.Controls.Add(Me.cmdGetRecords)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cbTypeOfCare)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.lblTypeOfCare)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(0, 100)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateAttendance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "CreateAttendance"
        Me.Text = "Upload Attendance"
        CType(Me.dgvAttendances, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents cbTypeOfCare As MTGCComboBox
    Friend WithEvents lblTypeOfCare As System.Windows.Forms.Label
    Friend WithEvents cmdGetRecords As System.Windows.Forms.Button
    Friend WithEvents txtBatchName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents txtWeekEndingDate As System.Windows.Forms.TextBox
    Friend WithEvents lblWeekEndingData As System.Windows.Forms.Label
    Friend WithEvents lblCurrentlyProcessing As System.Windows.Forms.Label
    Friend WithEvents dgvAttendances As System.Windows.Forms.DataGridView
    Friend WithEvents butSendRecords As System.Windows.Forms.Button
    Friend WithEvents lblRegoMsg As System.Windows.Forms.Label
    Friend WithEvents chkIncEndWeek As System.Windows.Forms.CheckBox
    Friend WithEvents lblWeekEndingEnd As System.Windows.Forms.Label
    Friend WithEvents txtWeekEndingDateEnd As System.Windows.Forms.TextBox
    Friend WithEvents lblYearWeekEnd As System.Windows.Forms.Label
    Friend WithEvents txtYearWeekEnd As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnByDay As System.Windows.Forms.Button
    Friend WithEvents cmbDays As System.Windows.Forms.ComboBox
    Friend WithEvents btnSelectedChild As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ChildsName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EnrolmentID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StdHours As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JFAHours As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotFees As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SIOC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Abs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Uploaded As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Synchronized As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Attendance As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Errors As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IncreaseHoursReason As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IncreaseEntitlementReason As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents butLookForEnrolmentIds As System.Windows.Forms.Button
End Class
