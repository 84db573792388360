<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnrolments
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnrolments))
        Me.butDownloadEnrolments = New System.Windows.Forms.Button()
        Me.butUploadEnrolments = New System.Windows.Forms.Button()
        Me.cbTypeOfRegistration = New System.Windows.Forms.ComboBox()
        Me.lblReggistrationType = New System.Windows.Forms.Label()
        Me.dtpEnrolmentStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.chkRequestAdvance = New System.Windows.Forms.CheckBox()
        Me.lblReturnMessage = New System.Windows.Forms.Label()
        Me.chkIncludeEndDate = New System.Windows.Forms.CheckBox()
        Me.dtpEnrolmentEndDate = New System.Windows.Forms.DateTimePicker()
        Me.lblTypeOfCare = New System.Windows.Forms.Label()
        Me.dgvEnrolments = New System.Windows.Forms.DataGridView()
        Me.cbTypeOfCare = New MTGCComboBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblProgress = New System.Windows.Forms.Label()
        Me.btnDisplayAll = New System.Windows.Forms.Button()
        Me.chkDisability = New System.Windows.Forms.CheckBox()
        Me.dtpDisability = New System.Windows.Forms.DateTimePicker()
        Me.dtpSpecial = New System.Windows.Forms.DateTimePicker()
        Me.chkSpecial = New System.Windows.Forms.CheckBox()
        Me.chkJFAEligibility = New System.Windows.Forms.CheckBox()
        Me.btnDownloadSingle = New System.Windows.Forms.Button()
        Me.dtpUpdatedSince = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpElligibilityUpdatedSince = New System.Windows.Forms.DateTimePicker()
        Me.chkImportOption = New System.Windows.Forms.CheckBox()
        Me.butPrintEnrolmentAdv = New System.Windows.Forms.Button()
        CType(Me.dgvEnrolments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butDownloadEnrolments
        '
        Me.butDownloadEnrolments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butDownloadEnrolments.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.butDownloadEnrolments.Location = New System.Drawing.Point(12, 553)
        Me.butDownloadEnrolments.Name = "butDownloadEnrolments"
        Me.butDownloadEnrolments.Size = New System.Drawing.Size(160, 40)
        Me.butDownloadEnrolments.TabIndex = 75
        Me.butDownloadEnrolments.Text = "Synchronize All"
        Me.butDownloadEnrolments.UseVisualStyleBackColor = False
        '
        'butUploadEnrolments
        '
        Me.butUploadEnrolments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUploadEnrolments.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.butUploadEnrolments.Location = New System.Drawing.Point(1096, 553)
        Me.butUploadEnrolments.Name = "butUploadEnrolments"
        Me.butUploadEnrolments.Size = New System.Drawing.Size(160, 40)
        Me.butUploadEnrolments.TabIndex = 76
        Me.butUploadEnrolments.Text = "Upload Enrolments"
        Me.butUploadEnrolments.UseVisualStyleBackColor = False
        '
        'cbTypeOfRegistration
        '
        Me.cbTypeOfRegistration.FormattingEnabled = True
        Me.cbTypeOfRegistration.Location = New System.Drawing.Point(141, 2)
        Me.cbTypeOfRegistration.Name = "cbTypeOfRegistration"
        Me.cbTypeOfRegistration.Size = New System.Drawing.Size(105, 21)
        Me.cbTypeOfRegistration.TabIndex = 84
        '
        'lblReggistrationType
        '
        Me.lblReggistrationType.AutoSize = True
        Me.lblReggistrationType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReggistrationType.Location = New System.Drawing.Point(9, 3)
        Me.lblReggistrationType.Name = "lblReggistrationType"
        Me.lblReggistrationType.Size = New System.Drawing.Size(106, 16)
        Me.lblReggistrationType.TabIndex = 85
        Me.lblReggistrationType.Text = "Enrolment Type:"
        '
        'dtpEnrolmentStartDate
        '
        Me.dtpEnrolmentStartDate.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpEnrolmentStartDate.Location = New System.Drawing.Point(141, 29)
        Me.dtpEnrolmentStartDate.Name = "dtpEnrolmentStartDate"
        Me.dtpEnrolmentStartDate.Size = New System.Drawing.Size(220, 20)
        Me.dtpEnrolmentStartDate.TabIndex = 86
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartDate.Location = New System.Drawing.Point(12, 29)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(67, 16)
        Me.lblStartDate.TabIndex = 87
        Me.lblStartDate.Text = "Start Date"
        '
        'chkRequestAdvance
        '
        Me.chkRequestAdvance.AutoSize = True
        Me.chkRequestAdvance.Font = New System.Drawing.Font("Verdana", 8.25!)
        Me.chkRequestAdvance.Location = New System.Drawing.Point(445, 4)
        Me.chkRequestAdvance.Name = "chkRequestAdvance"
        Me.chkRequestAdvance.Size = New System.Drawing.Size(137, 17)
        Me.chkRequestAdvance.TabIndex = 89
        Me.chkRequestAdvance.Text = "Enrolment Advance"
        Me.chkRequestAdvance.UseVisualStyleBackColor = True
        Me.chkRequestAdvance.Visible = False
        '
        'lblReturnMessage
        '
        Me.lblReturnMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblReturnMessage.AutoSize = True
        Me.lblReturnMessage.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReturnMessage.Location = New System.Drawing.Point(684, 552)
        Me.lblReturnMessage.Name = "lblReturnMessage"
        Me.lblReturnMessage.Size = New System.Drawing.Size(139, 18)
        Me.lblReturnMessage.TabIndex = 92
        Me.lblReturnMessage.Text = "Return Message"
        '
        'chkIncludeEndDate
        '
        Me.chkIncludeEndDate.AutoSize = True
        Me.chkIncludeEndDate.Location = New System.Drawing.Point(445, 34)
        Me.chkIncludeEndDate.Name = "chkIncludeEndDate"
        Me.chkIncludeEndDate.Size = New System.Drawing.Size(142, 17)
        Me.chkIncludeEndDate.TabIndex = 95
        Me.chkIncludeEndDate.Text = "Include an End Date"
        Me.chkIncludeEndDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkIncludeEndDate.UseVisualStyleBackColor = True
        '
        'dtpEnrolmentEndDate
        '
        Me.dtpEnrolmentEndDate.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpEnrolmentEndDate.Location = New System.Drawing.Point(611, 31)
        Me.dtpEnrolmentEndDate.Name = "dtpEnrolmentEndDate"
        Me.dtpEnrolmentEndDate.Size = New System.Drawing.Size(220, 20)
        Me.dtpEnrolmentEndDate.TabIndex = 96
        '
        'lblTypeOfCare
        '
        Me.lblTypeOfCare.AutoSize = True
        Me.lblTypeOfCare.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeOfCare.Location = New System.Drawing.Point(253, 5)
        Me.lblTypeOfCare.Name = "lblTypeOfCare"
        Me.lblTypeOfCare.Size = New System.Drawing.Size(36, 16)
        Me.lblTypeOfCare.TabIndex = 97
        Me.lblTypeOfCare.Text = "TOC"
        '
        'dgvEnrolments
        '
        Me.dgvEnrolments.AllowUserToAddRows = False
        Me.dgvEnrolments.AllowUserToDeleteRows = False
        Me.dgvEnrolments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgvEnrolments.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvEnrolments.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvEnrolments.ColumnHeadersHeight = 25
        Me.dgvEnrolments.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgvEnrolments.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dgvEnrolments.Location = New System.Drawing.Point(9, 81)
        Me.dgvEnrolments.Name = "dgvEnrolments"
        Me.dgvEnrolments.ReadOnly = True
        Me.dgvEnrolments.RowHeadersVisible = False
        Me.dgvEnrolments.RowHeadersWidth = 25
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvEnrolments.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvEnrolments.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvEnrolments.RowTemplate.Height = 7
        Me.dgvEnrolments.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvEnrolments.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvEnrolments.Size = New System.Drawing.Size(1249, 466)
        Me.dgvEnrolments.TabIndex = 99
        '
        'cbTypeOfCare
        '
        Me.cbTypeOfCare.ArrowBoxColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.ArrowColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.BindedControl = CType(resources.GetObject("cbTypeOfCare.BindedControl"), MTGCComboBox.ControlloAssociato)
        Me.cbTypeOfCare.BorderStyle = MTGCComboBox.TipiBordi.FlatCustom
        Me.cbTypeOfCare.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbTypeOfCare.ColumnNum = 1
        Me.cbTypeOfCare.ColumnWidth = "121"
        Me.cbTypeOfCare.DisabledArrowBoxColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.DisabledArrowColor = System.Drawing.Color.LightGray
        Me.cbTypeOfCare.DisabledBackColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.DisabledBorderColor = System.Drawing.SystemColors.InactiveBorder
        Me.cbTypeOfCare.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.cbTypeOfCare.DisplayMember = "Text"
        Me.cbTypeOfCare.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbTypeOfCare.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cbTypeOfCare.DropDownForeColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.DropDownStyle = MTGCComboBox.CustomDropDownStyle.AutoDropDown
        Me.cbTypeOfCare.DropDownWidth = 141
        Me.cbTypeOfCare.GridLineColor = System.Drawing.Color.LightGray
        Me.cbTypeOfCare.GridLineHorizontal = False
        Me.cbTypeOfCare.GridLineVertical = False
        Me.cbTypeOfCare.LoadingType = MTGCComboBox.CaricamentoCombo.Manuale
        Me.cbTypeOfCare.Location = New System.Drawing.Point(327, 3)
        Me.cbTypeOfCare.ManagingFastMouseMoving = True
        Me.cbTypeOfCare.ManagingFastMouseMovingInterval = 30
        Me.cbTypeOfCare.Name = "cbTypeOfCare"
        Me.cbTypeOfCare.SelectedItem = Nothing
        Me.cbTypeOfCare.SelectedValue = Nothing
        Me.cbTypeOfCare.Size = New System.Drawing.Size(88, 22)
        Me.cbTypeOfCare.TabIndex = 100
        '
        'Timer1
        '
        '
        'lblProgress
        '
        Me.lblProgress.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProgress.Location = New System.Drawing.Point(691, 575)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(305, 18)
        Me.lblProgress.TabIndex = 101
        Me.lblProgress.Text = "Standby - Download in progress . . . ."
        '
        'btnDisplayAll
        '
        Me.btnDisplayAll.Location = New System.Drawing.Point(846, 5)
        Me.btnDisplayAll.Name = "btnDisplayAll"
        Me.btnDisplayAll.Size = New System.Drawing.Size(117, 40)
        Me.btnDisplayAll.TabIndex = 102
        Me.btnDisplayAll.Text = "Display All"
        Me.btnDisplayAll.UseVisualStyleBackColor = False
        '
        'chkDisability
        '
        Me.chkDisability.AutoSize = True
        Me.chkDisability.Location = New System.Drawing.Point(445, 58)
        Me.chkDisability.Name = "chkDisability"
        Me.chkDisability.Size = New System.Drawing.Size(78, 17)
        Me.chkDisability.TabIndex = 103
        Me.chkDisability.Text = "Disability"
        Me.chkDisability.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkDisability.UseVisualStyleBackColor = True
        '
        'dtpDisability
        '
        Me.dtpDisability.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDisability.Location = New System.Drawing.Point(611, 55)
        Me.dtpDisability.Name = "dtpDisability"
        Me.dtpDisability.Size = New System.Drawing.Size(220, 20)
        Me.dtpDisability.TabIndex = 104
        Me.dtpDisability.Visible = False
        '
        'dtpSpecial
        '
        Me.dtpSpecial.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpSpecial.Location = New System.Drawing.Point(141, 55)
        Me.dtpSpecial.Name = "dtpSpecial"
        Me.dtpSpecial.Size = New System.Drawing.Size(220, 20)
        Me.dtpSpecial.TabIndex = 106
        Me.dtpSpecial.Visible = False
        '
        'chkSpecial
        '
        Me.chkSpecial.AutoSize = True
        Me.chkSpecial.Location = New System.Drawing.Point(15, 55)
        Me.chkSpecial.Name = "chkSpecial"
        Me.chkSpecial.Size = New System.Drawing.Size(106, 17)
        Me.chkSpecial.TabIndex = 105
        Me.chkSpecial.Text = "Special Needs"
        Me.chkSpecial.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSpecial.UseVisualStyleBackColor = True
        '
        'chkJFAEligibility
        '
        Me.chkJFAEligibility.AutoSize = True
        Me.chkJFAEligibility.Location = New System.Drawing.Point(613, 6)
        Me.chkJFAEligibility.Name = "chkJFAEligibility"
        Me.chkJFAEligibility.Size = New System.Drawing.Size(191, 17)
        Me.chkJFAEligibility.TabIndex = 107
        Me.chkJFAEligibility.Text = "JFA Eligibility Details Request"
        Me.chkJFAEligibility.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkJFAEligibility.UseVisualStyleBackColor = True
        Me.chkJFAEligibility.Visible = False
        '
        'btnDownloadSingle
        '
        Me.btnDownloadSingle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDownloadSingle.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnDownloadSingle.Location = New System.Drawing.Point(214, 553)
        Me.btnDownloadSingle.Name = "btnDownloadSingle"
        Me.btnDownloadSingle.Size = New System.Drawing.Size(160, 40)
        Me.btnDownloadSingle.TabIndex = 108
        Me.btnDownloadSingle.Text = "Synchronize Single"
        Me.btnDownloadSingle.UseVisualStyleBackColor = False
        '
        'dtpUpdatedSince
        '
        Me.dtpUpdatedSince.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpUpdatedSince.Checked = False
        Me.dtpUpdatedSince.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpUpdatedSince.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpUpdatedSince.Location = New System.Drawing.Point(400, 573)
        Me.dtpUpdatedSince.Name = "dtpUpdatedSince"
        Me.dtpUpdatedSince.ShowCheckBox = True
        Me.dtpUpdatedSince.Size = New System.Drawing.Size(128, 20)
        Me.dtpUpdatedSince.TabIndex = 109
        Me.dtpUpdatedSince.Visible = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(404, 556)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 110
        Me.Label1.Text = "Updated Since"
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(527, 556)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(146, 13)
        Me.Label2.TabIndex = 112
        Me.Label2.Text = "Elligibility Updated Since"
        Me.Label2.Visible = False
        '
        'dtpElligibilityUpdatedSince
        '
        Me.dtpElligibilityUpdatedSince.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpElligibilityUpdatedSince.Checked = False
        Me.dtpElligibilityUpdatedSince.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpElligibilityUpdatedSince.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpElligibilityUpdatedSince.Location = New System.Drawing.Point(528, 573)
        Me.dtpElligibilityUpdatedSince.Name = "dtpElligibilityUpdatedSince"
        Me.dtpElligibilityUpdatedSince.ShowCheckBox = True
        Me.dtpElligibilityUpdatedSince.Size = New System.Drawing.Size(128, 20)
        Me.dtpElligibilityUpdatedSince.TabIndex = 111
        Me.dtpElligibilityUpdatedSince.Visible = False
        '
        'chkImportOption
        '
        Me.chkImportOption.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkImportOption.AutoSize = True
        Me.chkImportOption.Location = New System.Drawing.Point(183, 572)
        Me.chkImportOption.Name = "chkImportOption"
        Me.chkImportOption.Size = New System.Drawing.Size(106, 17)
        Me.chkImportOption.TabIndex = 113
        Me.chkImportOption.Text = "Import Option"
        Me.chkImportOption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkImportOption.UseVisualStyleBackColor = True
        Me.chkImportOption.Visible = False
        '
        'butPrintEnrolmentAdv
        '
        Me.butPrintEnrolmentAdv.Location = New System.Drawing.Point(1118, 9)
        Me.butPrintEnrolmentAdv.Name = "butPrintEnrolmentAdv"
        Me.butPrintEnrolmentAdv.Size = New System.Drawing.Size(117, 40)
        Me.butPrintEnrolmentAdv.TabIndex = 114
        Me.butPrintEnrolmentAdv.Text = "Print Enrolment Advances"
        Me.butPrintEnrolmentAdv.UseVisualStyleBackColor = False
        '
        'frmEnrolments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1270, 601)
        Me.Controls.Add(Me.butPrintEnrolmentAdv)
        Me.Controls.Add(Me.chkImportOption)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dtpElligibilityUpdatedSince)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.dtpUpdatedSince)
        Me.Controls.Add(Me.btnDownloadSingle)
        Me.Controls.Add(Me.chkJFAEligibility)
        Me.Controls.Add(Me.dtpSpecial)
        Me.Controls.Add(Me.chkSpecial)
        Me.Controls.Add(Me.dtpDisability)
        Me.Controls.Add(Me.chkDisability)
        Me.Controls.Add(Me.btnDisplayAll)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.cbTypeOfCare)
        Me.Controls.Add(Me.dgvEnrolments)
        Me.Controls.Add(Me.lblTypeOfCare)
        Me.Controls.Add(Me.dtpEnrolmentEndDate)
        Me.Controls.Add(Me.chkIncludeEndDate)
        Me.Controls.Add(Me.lblReturnMessage)
        Me.Controls.Add(Me.chkRequestAdvance)
        Me.Controls.Add(Me.lblStartDate)
        Me.Controls.Add(Me.dtpEnrolmentStartDate)
        Me.Controls.Add(Me.cbTypeOfRegistration)
        Me.Controls.Add(Me.lblReggistrationType)
        Me.Controls.Add(Me.butUploadEnrolments)
        Me.Controls.Add(Me.butDownloadEnrolments)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnrolments"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Tag = ""
        Me.Text = "Create Enrolment"
        CType(Me.dgvEnrolments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents butDownloadEnrolments As Button
    Friend WithEvents butUploadEnrolments As Button
    Friend WithEvents cbTypeOfRegistration As ComboBox
    Friend WithEvents lblReggistrationType As Label
    Friend WithEvents dtpEnrolmentStartDate As DateTimePicker
    Friend WithEvents lblStartDate As Label
    Friend WithEvents chkRequestAdvance As CheckBox
    Friend WithEvents lblReturnMessage As Label
    Friend WithEvents chkIncludeEndDate As CheckBox
    Friend WithEvents dtpEnrolmentEndDate As DateTimePicker
    Friend WithEvents lblTypeOfCare As Label
    Friend WithEvents dgvEnrolments As DataGridView
    Friend WithEvents cbTypeOfCare As MTGCComboBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents lblProgress As Label
    Friend WithEvents btnDisplayAll As Button
    Friend WithEvents chkDisability As CheckBox
    Friend WithEvents dtpDisability As DateTimePicker
    Friend WithEvents dtpSpecial As DateTimePicker
    Friend WithEvents chkSpecial As CheckBox
    Friend WithEvents chkJFAEligibility As CheckBox
    Friend WithEvents btnDownloadSingle As Button
    Friend WithEvents dtpUpdatedSince As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents dtpElligibilityUpdatedSince As DateTimePicker
    Friend WithEvents chkImportOption As CheckBox
    Friend WithEvents butPrintEnrolmentAdv As Button
End Class
