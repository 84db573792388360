<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUpdateEnrolments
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateEnrolments))
        Me.lvEnrolments = New System.Windows.Forms.ListView()
        Me.chChildID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chEnrolID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chChildCRN = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cbTypeOfCare = New MTGCComboBox()
        Me.lblTypeOfCare = New System.Windows.Forms.Label()
        Me.cbTypeOfRegistration = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.butRefresh = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtGuardian = New System.Windows.Forms.TextBox()
        Me.lblGuardian = New System.Windows.Forms.Label()
        Me.txtGuardianDOB = New System.Windows.Forms.TextBox()
        Me.txtGuardianCRN = New System.Windows.Forms.TextBox()
        Me.lblGuardianCRN = New System.Windows.Forms.Label()
        Me.lblGuardianDOB = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtChild = New System.Windows.Forms.TextBox()
        Me.lblChildsDetails = New System.Windows.Forms.Label()
        Me.txtChildCRN = New System.Windows.Forms.TextBox()
        Me.txtChildDOB = New System.Windows.Forms.TextBox()
        Me.lblChildCRN = New System.Windows.Forms.Label()
        Me.lblChildDOB = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkUpdateEndDate = New System.Windows.Forms.CheckBox()
        Me.chkClearEndDate = New System.Windows.Forms.CheckBox()
        Me.chkUpdateStartDate = New System.Windows.Forms.CheckBox()
        Me.lblEndDateMessage = New System.Windows.Forms.Label()
        Me.lblEnrolmentEndDate = New System.Windows.Forms.Label()
        Me.dtpEnrolmentEndDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpEnrolmentStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblEnrolmentStartDate = New System.Windows.Forms.Label()
        Me.btnUpdateFaCSIAEnrolment = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.txtReturnMessage = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtServiceDetails = New System.Windows.Forms.TextBox()
        Me.txtCCBApprovalID = New System.Windows.Forms.TextBox()
        Me.lblServiceApprovalDate = New System.Windows.Forms.Label()
        Me.lblCCBApprovalID = New System.Windows.Forms.Label()
        Me.txtServiceApprovalDate = New System.Windows.Forms.TextBox()
        Me.chkDisability = New System.Windows.Forms.CheckBox()
        Me.dtpDisability = New System.Windows.Forms.DateTimePicker()
        Me.chkUpdateDisablity = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.dtpSpecial = New System.Windows.Forms.DateTimePicker()
        Me.chkUpdateSpecial = New System.Windows.Forms.CheckBox()
        Me.chkSpecialNeeds = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkUpdateJFAEligibility = New System.Windows.Forms.CheckBox()
        Me.chkJFAEligibility = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.cmbIndigeneousStatus = New System.Windows.Forms.ComboBox()
        Me.chkUpdateIndigeneous = New System.Windows.Forms.CheckBox()
        Me.btnFormal = New System.Windows.Forms.Button()
        Me.chkRequestAdvance = New System.Windows.Forms.CheckBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvEnrolments
        '
        Me.lvEnrolments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chChildID, Me.chName, Me.chEnrolID, Me.chChildCRN, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lvEnrolments.FullRowSelect = True
        Me.lvEnrolments.GridLines = True
        Me.lvEnrolments.Location = New System.Drawing.Point(12, 57)
        Me.lvEnrolments.Name = "lvEnrolments"
        Me.lvEnrolments.Size = New System.Drawing.Size(408, 605)
        Me.lvEnrolments.TabIndex = 5
        Me.lvEnrolments.UseCompatibleStateImageBehavior = False
        Me.lvEnrolments.View = System.Windows.Forms.View.Details
        '
        'chChildID
        '
        Me.chChildID.Text = "ChildID"
        Me.chChildID.Width = 0
        '
        'chName
        '
        Me.chName.Text = "Children"
        Me.chName.Width = 115
        '
        'chEnrolID
        '
        Me.chEnrolID.Text = "Enrol ID"
        Me.chEnrolID.Width = 80
        '
        'chChildCRN
        '
        Me.chChildCRN.Text = "Child CRN"
        Me.chChildCRN.Width = 75
        '
        'cbTypeOfCare
        '
        Me.cbTypeOfCare.ArrowBoxColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.ArrowColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.BindedControl = CType(resources.GetObject("cbTypeOfCare.BindedControl"), MTGCComboBox.ControlloAssociato)
        Me.cbTypeOfCare.BorderStyle = MTGCComboBox.TipiBordi.ST_PERSONAL
        Me.cbTypeOfCare.CharacterCasing = System.Windows.Forms.CharacterCasing.Normal
        Me.cbTypeOfCare.ColumnNum = 3
        Me.cbTypeOfCare.ColumnWidth = "60; 60;60"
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
        Me.cbTypeOfCare.Location = New System.Drawing.Point(139, 28)
        Me.cbTypeOfCare.ManagingFastMouseMoving = True
        Me.cbTypeOfCare.ManagingFastMouseMovingInterval = 30
        Me.cbTypeOfCare.Name = "cbTypeOfCare"
        Me.cbTypeOfCare.SelectedItem = Nothing
        Me.cbTypeOfCare.SelectedValue = Nothing
        Me.cbTypeOfCare.Size = New System.Drawing.Size(103, 22)
        Me.cbTypeOfCare.TabIndex = 11
        '
        'lblTypeOfCare
        '
        Me.lblTypeOfCare.AutoSize = True
        Me.lblTypeOfCare.Location = New System.Drawing.Point(136, 11)
        Me.lblTypeOfCare.Name = "lblTypeOfCare"
        Me.lblTypeOfCare.Size = New System.Drawing.Size(86, 13)
        Me.lblTypeOfCare.TabIndex = 12
        Me.lblTypeOfCare.Text = "Type of Care:"
        '
        'cbTypeOfRegistration
        '
        Me.cbTypeOfRegistration.FormattingEnabled = True
        Me.cbTypeOfRegistration.Location = New System.Drawing.Point(12, 28)
        Me.cbTypeOfRegistration.Name = "cbTypeOfRegistration"
        Me.cbTypeOfRegistration.Size = New System.Drawing.Size(121, 21)
        Me.cbTypeOfRegistration.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Enrolment Type:"
        '
        'butRefresh
        '
        Me.butRefresh.Location = New System.Drawing.Point(248, 27)
        Me.butRefresh.Name = "butRefresh"
        Me.butRefresh.Size = New System.Drawing.Size(75, 23)
        Me.butRefresh.TabIndex = 15
        Me.butRefresh.Text = "Refresh"
        Me.butRefresh.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtGuardian)
        Me.GroupBox3.Controls.Add(Me.lblGuardian)
        Me.GroupBox3.Controls.Add(Me.txtGuardianDOB)
        Me.GroupBox3.Controls.Add(Me.txtGuardianCRN)
        Me.GroupBox3.Controls.Add(Me.lblGuardianCRN)
        Me.GroupBox3.Controls.Add(Me.lblGuardianDOB)
        Me.GroupBox3.Location = New System.Drawing.Point(426, 89)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(468, 66)
        Me.GroupBox3.TabIndex = 71
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Guardian Details"
        '
        'txtGuardian
        '
        Me.txtGuardian.BackColor = System.Drawing.SystemColors.Info
        Me.txtGuardian.Enabled = False
        Me.txtGuardian.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuardian.Location = New System.Drawing.Point(61, 13)
        Me.txtGuardian.Name = "txtGuardian"
        Me.txtGuardian.Size = New System.Drawing.Size(286, 21)
        Me.txtGuardian.TabIndex = 36
        '
        'lblGuardian
        '
        Me.lblGuardian.AutoSize = True
        Me.lblGuardian.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGuardian.Location = New System.Drawing.Point(6, 17)
        Me.lblGuardian.Name = "lblGuardian"
        Me.lblGuardian.Size = New System.Drawing.Size(35, 13)
        Me.lblGuardian.TabIndex = 39
        Me.lblGuardian.Text = "Name"
        '
        'txtGuardianDOB
        '
        Me.txtGuardianDOB.BackColor = System.Drawing.SystemColors.Info
        Me.txtGuardianDOB.Enabled = False
        Me.txtGuardianDOB.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuardianDOB.Location = New System.Drawing.Point(271, 36)
        Me.txtGuardianDOB.Name = "txtGuardianDOB"
        Me.txtGuardianDOB.Size = New System.Drawing.Size(75, 21)
        Me.txtGuardianDOB.TabIndex = 38
        '
        'txtGuardianCRN
        '
        Me.txtGuardianCRN.BackColor = System.Drawing.SystemColors.Info
        Me.txtGuardianCRN.Enabled = False
        Me.txtGuardianCRN.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuardianCRN.Location = New System.Drawing.Point(61, 36)
        Me.txtGuardianCRN.Name = "txtGuardianCRN"
        Me.txtGuardianCRN.Size = New System.Drawing.Size(95, 21)
        Me.txtGuardianCRN.TabIndex = 37
        '
        'lblGuardianCRN
        '
        Me.lblGuardianCRN.AutoSize = True
        Me.lblGuardianCRN.Location = New System.Drawing.Point(6, 39)
        Me.lblGuardianCRN.Name = "lblGuardianCRN"
        Me.lblGuardianCRN.Size = New System.Drawing.Size(32, 13)
        Me.lblGuardianCRN.TabIndex = 41
        Me.lblGuardianCRN.Text = "CRN"
        '
        'lblGuardianDOB
        '
        Me.lblGuardianDOB.AutoSize = True
        Me.lblGuardianDOB.Location = New System.Drawing.Point(233, 39)
        Me.lblGuardianDOB.Name = "lblGuardianDOB"
        Me.lblGuardianDOB.Size = New System.Drawing.Size(33, 13)
        Me.lblGuardianDOB.TabIndex = 47
        Me.lblGuardianDOB.Text = "DOB"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtChild)
        Me.GroupBox4.Controls.Add(Me.lblChildsDetails)
        Me.GroupBox4.Controls.Add(Me.txtChildCRN)
        Me.GroupBox4.Controls.Add(Me.txtChildDOB)
        Me.GroupBox4.Controls.Add(Me.lblChildCRN)
        Me.GroupBox4.Controls.Add(Me.lblChildDOB)
        Me.GroupBox4.Location = New System.Drawing.Point(426, 161)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(468, 74)
        Me.GroupBox4.TabIndex = 72
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Child Details"
        '
        'txtChild
        '
        Me.txtChild.BackColor = System.Drawing.SystemColors.Info
        Me.txtChild.Enabled = False
        Me.txtChild.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChild.Location = New System.Drawing.Point(61, 19)
        Me.txtChild.Name = "txtChild"
        Me.txtChild.Size = New System.Drawing.Size(286, 21)
        Me.txtChild.TabIndex = 40
        '
        'lblChildsDetails
        '
        Me.lblChildsDetails.AutoSize = True
        Me.lblChildsDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildsDetails.Location = New System.Drawing.Point(6, 22)
        Me.lblChildsDetails.Name = "lblChildsDetails"
        Me.lblChildsDetails.Size = New System.Drawing.Size(35, 13)
        Me.lblChildsDetails.TabIndex = 43
        Me.lblChildsDetails.Text = "Name"
        '
        'txtChildCRN
        '
        Me.txtChildCRN.BackColor = System.Drawing.SystemColors.Info
        Me.txtChildCRN.Enabled = False
        Me.txtChildCRN.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChildCRN.Location = New System.Drawing.Point(61, 44)
        Me.txtChildCRN.Name = "txtChildCRN"
        Me.txtChildCRN.Size = New System.Drawing.Size(95, 21)
        Me.txtChildCRN.TabIndex = 42
        '
        'txtChildDOB
        '
        Me.txtChildDOB.BackColor = System.Drawing.SystemColors.Info
        Me.txtChildDOB.Enabled = False
        Me.txtChildDOB.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChildDOB.Location = New System.Drawing.Point(271, 44)
        Me.txtChildDOB.Name = "txtChildDOB"
        Me.txtChildDOB.Size = New System.Drawing.Size(75, 21)
        Me.txtChildDOB.TabIndex = 44
        '
        'lblChildCRN
        '
        Me.lblChildCRN.AutoSize = True
        Me.lblChildCRN.Location = New System.Drawing.Point(6, 47)
        Me.lblChildCRN.Name = "lblChildCRN"
        Me.lblChildCRN.Size = New System.Drawing.Size(32, 13)
        Me.lblChildCRN.TabIndex = 45
        Me.lblChildCRN.Text = "CRN"
        '
        'lblChildDOB
        '
        Me.lblChildDOB.AutoSize = True
        Me.lblChildDOB.Location = New System.Drawing.Point(233, 47)
        Me.lblChildDOB.Name = "lblChildDOB"
        Me.lblChildDOB.Size = New System.Drawing.Size(33, 13)
        Me.lblChildDOB.TabIndex = 50
        Me.lblChildDOB.Text = "DOB"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chkUpdateEndDate)
        Me.GroupBox7.Controls.Add(Me.chkClearEndDate)
        Me.GroupBox7.Controls.Add(Me.chkUpdateStartDate)
        Me.GroupBox7.Controls.Add(Me.lblEndDateMessage)
        Me.GroupBox7.Controls.Add(Me.lblEnrolmentEndDate)
        Me.GroupBox7.Controls.Add(Me.dtpEnrolmentEndDate)
        Me.GroupBox7.Controls.Add(Me.dtpEnrolmentStartDate)
        Me.GroupBox7.Controls.Add(Me.lblEnrolmentStartDate)
        Me.GroupBox7.Location = New System.Drawing.Point(426, 443)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(468, 95)
        Me.GroupBox7.TabIndex = 73
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Enrolment Details"
        '
        'chkUpdateEndDate
        '
        Me.chkUpdateEndDate.AutoSize = True
        Me.chkUpdateEndDate.Location = New System.Drawing.Point(362, 44)
        Me.chkUpdateEndDate.Name = "chkUpdateEndDate"
        Me.chkUpdateEndDate.Size = New System.Drawing.Size(66, 17)
        Me.chkUpdateEndDate.TabIndex = 83
        Me.chkUpdateEndDate.Text = "Update"
        Me.chkUpdateEndDate.UseVisualStyleBackColor = True
        '
        'chkClearEndDate
        '
        Me.chkClearEndDate.AutoSize = True
        Me.chkClearEndDate.Location = New System.Drawing.Point(127, 66)
        Me.chkClearEndDate.Name = "chkClearEndDate"
        Me.chkClearEndDate.Size = New System.Drawing.Size(129, 17)
        Me.chkClearEndDate.TabIndex = 82
        Me.chkClearEndDate.Text = "Remove End Date"
        Me.chkClearEndDate.UseVisualStyleBackColor = True
        '
        'chkUpdateStartDate
        '
        Me.chkUpdateStartDate.AutoSize = True
        Me.chkUpdateStartDate.Location = New System.Drawing.Point(362, 19)
        Me.chkUpdateStartDate.Name = "chkUpdateStartDate"
        Me.chkUpdateStartDate.Size = New System.Drawing.Size(66, 17)
        Me.chkUpdateStartDate.TabIndex = 52
        Me.chkUpdateStartDate.Text = "Update"
        Me.chkUpdateStartDate.UseVisualStyleBackColor = True
        '
        'lblEndDateMessage
        '
        Me.lblEndDateMessage.AutoSize = True
        Me.lblEndDateMessage.Location = New System.Drawing.Point(124, 45)
        Me.lblEndDateMessage.Name = "lblEndDateMessage"
        Me.lblEndDateMessage.Size = New System.Drawing.Size(164, 13)
        Me.lblEndDateMessage.TabIndex = 81
        Me.lblEndDateMessage.Text = "End Date Will Be Removed "
        Me.lblEndDateMessage.Visible = False
        '
        'lblEnrolmentEndDate
        '
        Me.lblEnrolmentEndDate.AutoSize = True
        Me.lblEnrolmentEndDate.Location = New System.Drawing.Point(6, 45)
        Me.lblEnrolmentEndDate.Name = "lblEnrolmentEndDate"
        Me.lblEnrolmentEndDate.Size = New System.Drawing.Size(59, 13)
        Me.lblEnrolmentEndDate.TabIndex = 78
        Me.lblEnrolmentEndDate.Text = "End Date"
        '
        'dtpEnrolmentEndDate
        '
        Me.dtpEnrolmentEndDate.Location = New System.Drawing.Point(120, 43)
        Me.dtpEnrolmentEndDate.Name = "dtpEnrolmentEndDate"
        Me.dtpEnrolmentEndDate.Size = New System.Drawing.Size(227, 21)
        Me.dtpEnrolmentEndDate.TabIndex = 77
        '
        'dtpEnrolmentStartDate
        '
        Me.dtpEnrolmentStartDate.Location = New System.Drawing.Point(120, 16)
        Me.dtpEnrolmentStartDate.Name = "dtpEnrolmentStartDate"
        Me.dtpEnrolmentStartDate.Size = New System.Drawing.Size(227, 21)
        Me.dtpEnrolmentStartDate.TabIndex = 76
        '
        'lblEnrolmentStartDate
        '
        Me.lblEnrolmentStartDate.AutoSize = True
        Me.lblEnrolmentStartDate.Location = New System.Drawing.Point(6, 20)
        Me.lblEnrolmentStartDate.Name = "lblEnrolmentStartDate"
        Me.lblEnrolmentStartDate.Size = New System.Drawing.Size(66, 13)
        Me.lblEnrolmentStartDate.TabIndex = 54
        Me.lblEnrolmentStartDate.Text = "Start Date"
        '
        'btnUpdateFaCSIAEnrolment
        '
        Me.btnUpdateFaCSIAEnrolment.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnUpdateFaCSIAEnrolment.ForeColor = System.Drawing.Color.Black
        Me.btnUpdateFaCSIAEnrolment.Location = New System.Drawing.Point(722, 624)
        Me.btnUpdateFaCSIAEnrolment.Name = "btnUpdateFaCSIAEnrolment"
        Me.btnUpdateFaCSIAEnrolment.Size = New System.Drawing.Size(129, 38)
        Me.btnUpdateFaCSIAEnrolment.TabIndex = 74
        Me.btnUpdateFaCSIAEnrolment.Text = "Update Enrolment"
        Me.btnUpdateFaCSIAEnrolment.UseVisualStyleBackColor = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtReturnMessage)
        Me.GroupBox8.Location = New System.Drawing.Point(426, 544)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(438, 74)
        Me.GroupBox8.TabIndex = 74
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Response Message"
        '
        'txtReturnMessage
        '
        Me.txtReturnMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReturnMessage.Location = New System.Drawing.Point(6, 20)
        Me.txtReturnMessage.Multiline = True
        Me.txtReturnMessage.Name = "txtReturnMessage"
        Me.txtReturnMessage.Size = New System.Drawing.Size(419, 41)
        Me.txtReturnMessage.TabIndex = 62
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtServiceDetails)
        Me.GroupBox5.Controls.Add(Me.txtCCBApprovalID)
        Me.GroupBox5.Controls.Add(Me.lblServiceApprovalDate)
        Me.GroupBox5.Controls.Add(Me.lblCCBApprovalID)
        Me.GroupBox5.Controls.Add(Me.txtServiceApprovalDate)
        Me.GroupBox5.Location = New System.Drawing.Point(426, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(468, 73)
        Me.GroupBox5.TabIndex = 75
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Service Details"
        '
        'txtServiceDetails
        '
        Me.txtServiceDetails.Location = New System.Drawing.Point(9, 20)
        Me.txtServiceDetails.Name = "txtServiceDetails"
        Me.txtServiceDetails.Size = New System.Drawing.Size(337, 21)
        Me.txtServiceDetails.TabIndex = 33
        '
        'txtCCBApprovalID
        '
        Me.txtCCBApprovalID.Location = New System.Drawing.Point(88, 45)
        Me.txtCCBApprovalID.Name = "txtCCBApprovalID"
        Me.txtCCBApprovalID.Size = New System.Drawing.Size(80, 21)
        Me.txtCCBApprovalID.TabIndex = 34
        '
        'lblServiceApprovalDate
        '
        Me.lblServiceApprovalDate.AutoSize = True
        Me.lblServiceApprovalDate.Location = New System.Drawing.Point(177, 49)
        Me.lblServiceApprovalDate.Name = "lblServiceApprovalDate"
        Me.lblServiceApprovalDate.Size = New System.Drawing.Size(89, 13)
        Me.lblServiceApprovalDate.TabIndex = 58
        Me.lblServiceApprovalDate.Text = "Approval Date"
        '
        'lblCCBApprovalID
        '
        Me.lblCCBApprovalID.AutoSize = True
        Me.lblCCBApprovalID.Location = New System.Drawing.Point(6, 49)
        Me.lblCCBApprovalID.Name = "lblCCBApprovalID"
        Me.lblCCBApprovalID.Size = New System.Drawing.Size(76, 13)
        Me.lblCCBApprovalID.TabIndex = 56
        Me.lblCCBApprovalID.Text = "Approval ID"
        '
        'txtServiceApprovalDate
        '
        Me.txtServiceApprovalDate.Location = New System.Drawing.Point(272, 47)
        Me.txtServiceApprovalDate.Name = "txtServiceApprovalDate"
        Me.txtServiceApprovalDate.Size = New System.Drawing.Size(75, 21)
        Me.txtServiceApprovalDate.TabIndex = 59
        '
        'chkDisability
        '
        Me.chkDisability.AutoSize = True
        Me.chkDisability.Location = New System.Drawing.Point(4, 19)
        Me.chkDisability.Name = "chkDisability"
        Me.chkDisability.Size = New System.Drawing.Size(78, 17)
        Me.chkDisability.TabIndex = 104
        Me.chkDisability.Text = "Disability"
        Me.chkDisability.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkDisability.UseVisualStyleBackColor = True
        '
        'dtpDisability
        '
        Me.dtpDisability.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDisability.Location = New System.Drawing.Point(127, 19)
        Me.dtpDisability.Name = "dtpDisability"
        Me.dtpDisability.Size = New System.Drawing.Size(220, 20)
        Me.dtpDisability.TabIndex = 105
        '
        'chkUpdateDisablity
        '
        Me.chkUpdateDisablity.AutoSize = True
        Me.chkUpdateDisablity.Location = New System.Drawing.Point(362, 19)
        Me.chkUpdateDisablity.Name = "chkUpdateDisablity"
        Me.chkUpdateDisablity.Size = New System.Drawing.Size(66, 17)
        Me.chkUpdateDisablity.TabIndex = 106
        Me.chkUpdateDisablity.Text = "Update"
        Me.chkUpdateDisablity.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpDisability)
        Me.GroupBox1.Controls.Add(Me.chkUpdateDisablity)
        Me.GroupBox1.Controls.Add(Me.chkDisability)
        Me.GroupBox1.Location = New System.Drawing.Point(426, 290)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(468, 48)
        Me.GroupBox1.TabIndex = 107
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Disability Detail"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpSpecial)
        Me.GroupBox2.Controls.Add(Me.chkUpdateSpecial)
        Me.GroupBox2.Controls.Add(Me.chkSpecialNeeds)
        Me.GroupBox2.Location = New System.Drawing.Point(426, 344)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(468, 45)
        Me.GroupBox2.TabIndex = 108
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Special Needs Detail"
        '
        'dtpSpecial
        '
        Me.dtpSpecial.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpSpecial.Location = New System.Drawing.Point(127, 17)
        Me.dtpSpecial.Name = "dtpSpecial"
        Me.dtpSpecial.Size = New System.Drawing.Size(220, 20)
        Me.dtpSpecial.TabIndex = 105
        '
        'chkUpdateSpecial
        '
        Me.chkUpdateSpecial.AutoSize = True
        Me.chkUpdateSpecial.Location = New System.Drawing.Point(362, 20)
        Me.chkUpdateSpecial.Name = "chkUpdateSpecial"
        Me.chkUpdateSpecial.Size = New System.Drawing.Size(66, 17)
        Me.chkUpdateSpecial.TabIndex = 106
        Me.chkUpdateSpecial.Text = "Update"
        Me.chkUpdateSpecial.UseVisualStyleBackColor = True
        '
        'chkSpecialNeeds
        '
        Me.chkSpecialNeeds.AutoSize = True
        Me.chkSpecialNeeds.Location = New System.Drawing.Point(4, 20)
        Me.chkSpecialNeeds.Name = "chkSpecialNeeds"
        Me.chkSpecialNeeds.Size = New System.Drawing.Size(106, 17)
        Me.chkSpecialNeeds.TabIndex = 104
        Me.chkSpecialNeeds.Text = "Special Needs"
        Me.chkSpecialNeeds.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSpecialNeeds.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkUpdateJFAEligibility)
        Me.GroupBox6.Controls.Add(Me.chkJFAEligibility)
        Me.GroupBox6.Location = New System.Drawing.Point(426, 392)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(468, 45)
        Me.GroupBox6.TabIndex = 109
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "JFA Eligibility Details"
        '
        'chkUpdateJFAEligibility
        '
        Me.chkUpdateJFAEligibility.AutoSize = True
        Me.chkUpdateJFAEligibility.Location = New System.Drawing.Point(362, 20)
        Me.chkUpdateJFAEligibility.Name = "chkUpdateJFAEligibility"
        Me.chkUpdateJFAEligibility.Size = New System.Drawing.Size(66, 17)
        Me.chkUpdateJFAEligibility.TabIndex = 106
        Me.chkUpdateJFAEligibility.Text = "Update"
        Me.chkUpdateJFAEligibility.UseVisualStyleBackColor = True
        '
        'chkJFAEligibility
        '
        Me.chkJFAEligibility.AutoSize = True
        Me.chkJFAEligibility.Location = New System.Drawing.Point(4, 20)
        Me.chkJFAEligibility.Name = "chkJFAEligibility"
        Me.chkJFAEligibility.Size = New System.Drawing.Size(191, 17)
        Me.chkJFAEligibility.TabIndex = 104
        Me.chkJFAEligibility.Text = "JFA Eligibility Details Request"
        Me.chkJFAEligibility.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkJFAEligibility.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.cmbIndigeneousStatus)
        Me.GroupBox9.Controls.Add(Me.chkUpdateIndigeneous)
        Me.GroupBox9.Location = New System.Drawing.Point(426, 240)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(468, 44)
        Me.GroupBox9.TabIndex = 110
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Indigeneous Status"
        '
        'cmbIndigeneousStatus
        '
        Me.cmbIndigeneousStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndigeneousStatus.FormattingEnabled = True
        Me.cmbIndigeneousStatus.Items.AddRange(New Object() {"", "Aboriginal not TS Islander", "TS Islander not Aboriginal", "Aboriginal and TS Islander", "Not Aboriginal nor TS Islander", "Not Stated"})
        Me.cmbIndigeneousStatus.Location = New System.Drawing.Point(10, 18)
        Me.cmbIndigeneousStatus.Name = "cmbIndigeneousStatus"
        Me.cmbIndigeneousStatus.Size = New System.Drawing.Size(336, 21)
        Me.cmbIndigeneousStatus.TabIndex = 107
        '
        'chkUpdateIndigeneous
        '
        Me.chkUpdateIndigeneous.AutoSize = True
        Me.chkUpdateIndigeneous.Location = New System.Drawing.Point(362, 20)
        Me.chkUpdateIndigeneous.Name = "chkUpdateIndigeneous"
        Me.chkUpdateIndigeneous.Size = New System.Drawing.Size(66, 17)
        Me.chkUpdateIndigeneous.TabIndex = 106
        Me.chkUpdateIndigeneous.Text = "Update"
        Me.chkUpdateIndigeneous.UseVisualStyleBackColor = True
        '
        'btnFormal
        '
        Me.btnFormal.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnFormal.ForeColor = System.Drawing.Color.Black
        Me.btnFormal.Location = New System.Drawing.Point(587, 624)
        Me.btnFormal.Name = "btnFormal"
        Me.btnFormal.Size = New System.Drawing.Size(129, 38)
        Me.btnFormal.TabIndex = 111
        Me.btnFormal.Text = "Make Formal"
        Me.btnFormal.UseVisualStyleBackColor = False
        Me.btnFormal.Visible = False
        '
        'chkRequestAdvance
        '
        Me.chkRequestAdvance.AutoSize = True
        Me.chkRequestAdvance.Location = New System.Drawing.Point(433, 636)
        Me.chkRequestAdvance.Name = "chkRequestAdvance"
        Me.chkRequestAdvance.Size = New System.Drawing.Size(125, 17)
        Me.chkRequestAdvance.TabIndex = 112
        Me.chkRequestAdvance.Text = "Request Advance"
        Me.chkRequestAdvance.UseVisualStyleBackColor = True
        '
        'frmUpdateEnrolments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(906, 671)
        Me.Controls.Add(Me.chkRequestAdvance)
        Me.Controls.Add(Me.btnFormal)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.btnUpdateFaCSIAEnrolment)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.butRefresh)
        Me.Controls.Add(Me.cbTypeOfRegistration)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblTypeOfCare)
        Me.Controls.Add(Me.cbTypeOfCare)
        Me.Controls.Add(Me.lvEnrolments)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateEnrolments"
        Me.Tag = ""
        Me.Text = "Update Enrolments"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvEnrolments As System.Windows.Forms.ListView
    Friend WithEvents chChildID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chEnrolID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chChildCRN As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbTypeOfCare As MTGCComboBox
    Friend WithEvents lblTypeOfCare As System.Windows.Forms.Label
    Friend WithEvents cbTypeOfRegistration As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents butRefresh As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtGuardian As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardian As System.Windows.Forms.Label
    Friend WithEvents txtGuardianDOB As System.Windows.Forms.TextBox
    Friend WithEvents txtGuardianCRN As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardianCRN As System.Windows.Forms.Label
    Friend WithEvents lblGuardianDOB As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtChild As System.Windows.Forms.TextBox
    Friend WithEvents lblChildsDetails As System.Windows.Forms.Label
    Friend WithEvents txtChildCRN As System.Windows.Forms.TextBox
    Friend WithEvents txtChildDOB As System.Windows.Forms.TextBox
    Friend WithEvents lblChildCRN As System.Windows.Forms.Label
    Friend WithEvents lblChildDOB As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnrolmentStartDate As System.Windows.Forms.Label
    Friend WithEvents btnUpdateFaCSIAEnrolment As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txtReturnMessage As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtServiceDetails As System.Windows.Forms.TextBox
    Friend WithEvents txtCCBApprovalID As System.Windows.Forms.TextBox
    Friend WithEvents lblServiceApprovalDate As System.Windows.Forms.Label
    Friend WithEvents lblCCBApprovalID As System.Windows.Forms.Label
    Friend WithEvents txtServiceApprovalDate As System.Windows.Forms.TextBox
    Friend WithEvents dtpEnrolmentStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEnrolmentEndDate As System.Windows.Forms.Label
    Friend WithEvents dtpEnrolmentEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEndDateMessage As System.Windows.Forms.Label
    Friend WithEvents chkUpdateStartDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkClearEndDate As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdateEndDate As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkDisability As System.Windows.Forms.CheckBox
    Friend WithEvents dtpDisability As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkUpdateDisablity As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpSpecial As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkUpdateSpecial As System.Windows.Forms.CheckBox
    Friend WithEvents chkSpecialNeeds As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUpdateJFAEligibility As System.Windows.Forms.CheckBox
    Friend WithEvents chkJFAEligibility As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUpdateIndigeneous As System.Windows.Forms.CheckBox
    Friend WithEvents btnFormal As System.Windows.Forms.Button
    Friend WithEvents chkRequestAdvance As System.Windows.Forms.CheckBox
    Friend WithEvents cmbIndigeneousStatus As System.Windows.Forms.ComboBox
End Class
