<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEnrolmentsCancel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEnrolmentsCancel))
        Me.lvEnrolments = New System.Windows.Forms.ListView()
        Me.chChildID = New System.Windows.Forms.ColumnHeader()
        Me.chName = New System.Windows.Forms.ColumnHeader()
        Me.chEnrolID = New System.Windows.Forms.ColumnHeader()
        Me.chChildCRN = New System.Windows.Forms.ColumnHeader()
        Me.cbTypeOfCare = New MTGCComboBox()
        Me.lblByTypeOfCare = New System.Windows.Forms.Label()
        Me.cbTypeOfRegistration = New System.Windows.Forms.ComboBox()
        Me.lblEnrolmentType = New System.Windows.Forms.Label()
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
        Me.btnCancelFaCSIAEnrolment = New System.Windows.Forms.Button()
        Me.txtEnrolmentStartDate = New System.Windows.Forms.TextBox()
        Me.lblEnrolmentStartDate = New System.Windows.Forms.Label()
        Me.chkRequestAdvance = New System.Windows.Forms.CheckBox()
        Me.lblRequestAdvance = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.txtReturnMessage = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtServiceDetails = New System.Windows.Forms.TextBox()
        Me.txtCCBApprovalID = New System.Windows.Forms.TextBox()
        Me.lblServiceApprovalDate = New System.Windows.Forms.Label()
        Me.lblCCBApprovalID = New System.Windows.Forms.Label()
        Me.txtServiceApprovalDate = New System.Windows.Forms.TextBox()
        Me.txtServiceType = New System.Windows.Forms.TextBox()
        Me.lblServiceType = New System.Windows.Forms.Label()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvEnrolments
        '
        Me.lvEnrolments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chChildID, Me.chName, Me.chEnrolID, Me.chChildCRN})
        Me.lvEnrolments.FullRowSelect = True
        Me.lvEnrolments.GridLines = True
        Me.lvEnrolments.Location = New System.Drawing.Point(12, 59)
        Me.lvEnrolments.Name = "lvEnrolments"
        Me.lvEnrolments.Size = New System.Drawing.Size(455, 408)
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
        Me.chName.Width = 220
        '
        'chEnrolID
        '
        Me.chEnrolID.Text = "FaCSIA ID"
        Me.chEnrolID.Width = 100
        '
        'chChildCRN
        '
        Me.chChildCRN.Text = "Child CRN"
        Me.chChildCRN.Width = 120
        '
        'cbTypeOfCare
        '
        Me.cbTypeOfCare.ArrowBoxColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.ArrowColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.BindedControl = CType(resources.GetObject("cbTypeOfCare.BindedControl"), MTGCComboBox.ControlloAssociato)
        Me.cbTypeOfCare.BorderStyle = MTGCComboBox.TipiBordi.Flat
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
        Me.cbTypeOfCare.DropDownStyle = MTGCComboBox.CustomDropDownStyle.Standard
        Me.cbTypeOfCare.DropDownWidth = 200
        Me.cbTypeOfCare.GridLineColor = System.Drawing.Color.LightGray
        Me.cbTypeOfCare.GridLineHorizontal = True
        Me.cbTypeOfCare.GridLineVertical = True
        Me.cbTypeOfCare.LoadingType = MTGCComboBox.CaricamentoCombo.Standard
        Me.cbTypeOfCare.Location = New System.Drawing.Point(139, 29)
        Me.cbTypeOfCare.ManagingFastMouseMoving = True
        Me.cbTypeOfCare.ManagingFastMouseMovingInterval = 30
        Me.cbTypeOfCare.Name = "cbTypeOfCare"
        Me.cbTypeOfCare.SelectedItem = Nothing
        Me.cbTypeOfCare.SelectedValue = Nothing
        Me.cbTypeOfCare.Size = New System.Drawing.Size(103, 22)
        Me.cbTypeOfCare.TabIndex = 11
        '
        'lblByTypeOfCare
        '
        Me.lblByTypeOfCare.AutoSize = True
        Me.lblByTypeOfCare.Location = New System.Drawing.Point(136, 13)
        Me.lblByTypeOfCare.Name = "lblByTypeOfCare"
        Me.lblByTypeOfCare.Size = New System.Drawing.Size(106, 13)
        Me.lblByTypeOfCare.TabIndex = 12
        Me.lblByTypeOfCare.Text = "By Type of Care:"
        '
        'cbTypeOfRegistration
        '
        Me.cbTypeOfRegistration.FormattingEnabled = True
        Me.cbTypeOfRegistration.Location = New System.Drawing.Point(12, 30)
        Me.cbTypeOfRegistration.Name = "cbTypeOfRegistration"
        Me.cbTypeOfRegistration.Size = New System.Drawing.Size(121, 21)
        Me.cbTypeOfRegistration.TabIndex = 13
        '
        'lblEnrolmentType
        '
        Me.lblEnrolmentType.AutoSize = True
        Me.lblEnrolmentType.Location = New System.Drawing.Point(9, 16)
        Me.lblEnrolmentType.Name = "lblEnrolmentType"
        Me.lblEnrolmentType.Size = New System.Drawing.Size(102, 13)
        Me.lblEnrolmentType.TabIndex = 14
        Me.lblEnrolmentType.Text = "Enrolment Type:"
        '
        'butRefresh
        '
        Me.butRefresh.Location = New System.Drawing.Point(248, 29)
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
        Me.GroupBox3.Location = New System.Drawing.Point(483, 91)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(361, 84)
        Me.GroupBox3.TabIndex = 71
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Guardian Details"
        '
        'txtGuardian
        '
        Me.txtGuardian.BackColor = System.Drawing.SystemColors.Window
        Me.txtGuardian.Enabled = False
        Me.txtGuardian.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuardian.Location = New System.Drawing.Point(61, 26)
        Me.txtGuardian.Name = "txtGuardian"
        Me.txtGuardian.Size = New System.Drawing.Size(286, 21)
        Me.txtGuardian.TabIndex = 36
        '
        'lblGuardian
        '
        Me.lblGuardian.AutoSize = True
        Me.lblGuardian.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGuardian.Location = New System.Drawing.Point(6, 29)
        Me.lblGuardian.Name = "lblGuardian"
        Me.lblGuardian.Size = New System.Drawing.Size(35, 13)
        Me.lblGuardian.TabIndex = 39
        Me.lblGuardian.Text = "Name"
        '
        'txtGuardianDOB
        '
        Me.txtGuardianDOB.BackColor = System.Drawing.SystemColors.Window
        Me.txtGuardianDOB.Enabled = False
        Me.txtGuardianDOB.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuardianDOB.Location = New System.Drawing.Point(272, 52)
        Me.txtGuardianDOB.Name = "txtGuardianDOB"
        Me.txtGuardianDOB.Size = New System.Drawing.Size(75, 21)
        Me.txtGuardianDOB.TabIndex = 38
        '
        'txtGuardianCRN
        '
        Me.txtGuardianCRN.BackColor = System.Drawing.SystemColors.Window
        Me.txtGuardianCRN.Enabled = False
        Me.txtGuardianCRN.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGuardianCRN.Location = New System.Drawing.Point(61, 52)
        Me.txtGuardianCRN.Name = "txtGuardianCRN"
        Me.txtGuardianCRN.Size = New System.Drawing.Size(140, 21)
        Me.txtGuardianCRN.TabIndex = 37
        '
        'lblGuardianCRN
        '
        Me.lblGuardianCRN.AutoSize = True
        Me.lblGuardianCRN.Location = New System.Drawing.Point(6, 55)
        Me.lblGuardianCRN.Name = "lblGuardianCRN"
        Me.lblGuardianCRN.Size = New System.Drawing.Size(32, 13)
        Me.lblGuardianCRN.TabIndex = 41
        Me.lblGuardianCRN.Text = "CRN"
        '
        'lblGuardianDOB
        '
        Me.lblGuardianDOB.AutoSize = True
        Me.lblGuardianDOB.Location = New System.Drawing.Point(233, 55)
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
        Me.GroupBox4.Location = New System.Drawing.Point(483, 182)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(361, 88)
        Me.GroupBox4.TabIndex = 72
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Child Details"
        '
        'txtChild
        '
        Me.txtChild.BackColor = System.Drawing.SystemColors.Window
        Me.txtChild.Enabled = False
        Me.txtChild.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChild.Location = New System.Drawing.Point(61, 30)
        Me.txtChild.Name = "txtChild"
        Me.txtChild.Size = New System.Drawing.Size(286, 21)
        Me.txtChild.TabIndex = 40
        '
        'lblChildsDetails
        '
        Me.lblChildsDetails.AutoSize = True
        Me.lblChildsDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildsDetails.Location = New System.Drawing.Point(6, 33)
        Me.lblChildsDetails.Name = "lblChildsDetails"
        Me.lblChildsDetails.Size = New System.Drawing.Size(35, 13)
        Me.lblChildsDetails.TabIndex = 43
        Me.lblChildsDetails.Text = "Name"
        '
        'txtChildCRN
        '
        Me.txtChildCRN.BackColor = System.Drawing.SystemColors.Window
        Me.txtChildCRN.Enabled = False
        Me.txtChildCRN.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChildCRN.Location = New System.Drawing.Point(61, 56)
        Me.txtChildCRN.Name = "txtChildCRN"
        Me.txtChildCRN.Size = New System.Drawing.Size(140, 21)
        Me.txtChildCRN.TabIndex = 42
        '
        'txtChildDOB
        '
        Me.txtChildDOB.BackColor = System.Drawing.SystemColors.Window
        Me.txtChildDOB.Enabled = False
        Me.txtChildDOB.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChildDOB.Location = New System.Drawing.Point(272, 56)
        Me.txtChildDOB.Name = "txtChildDOB"
        Me.txtChildDOB.Size = New System.Drawing.Size(75, 21)
        Me.txtChildDOB.TabIndex = 44
        '
        'lblChildCRN
        '
        Me.lblChildCRN.AutoSize = True
        Me.lblChildCRN.Location = New System.Drawing.Point(6, 59)
        Me.lblChildCRN.Name = "lblChildCRN"
        Me.lblChildCRN.Size = New System.Drawing.Size(32, 13)
        Me.lblChildCRN.TabIndex = 45
        Me.lblChildCRN.Text = "CRN"
        '
        'lblChildDOB
        '
        Me.lblChildDOB.AutoSize = True
        Me.lblChildDOB.Location = New System.Drawing.Point(233, 59)
        Me.lblChildDOB.Name = "lblChildDOB"
        Me.lblChildDOB.Size = New System.Drawing.Size(33, 13)
        Me.lblChildDOB.TabIndex = 50
        Me.lblChildDOB.Text = "DOB"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btnCancelFaCSIAEnrolment)
        Me.GroupBox7.Controls.Add(Me.txtEnrolmentStartDate)
        Me.GroupBox7.Controls.Add(Me.lblEnrolmentStartDate)
        Me.GroupBox7.Controls.Add(Me.chkRequestAdvance)
        Me.GroupBox7.Controls.Add(Me.lblRequestAdvance)
        Me.GroupBox7.Location = New System.Drawing.Point(483, 276)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(361, 100)
        Me.GroupBox7.TabIndex = 73
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Enrolment Details"
        '
        'btnCancelFaCSIAEnrolment
        '
        Me.btnCancelFaCSIAEnrolment.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnCancelFaCSIAEnrolment.ForeColor = System.Drawing.Color.Black
        Me.btnCancelFaCSIAEnrolment.Location = New System.Drawing.Point(226, 56)
        Me.btnCancelFaCSIAEnrolment.Name = "btnCancelFaCSIAEnrolment"
        Me.btnCancelFaCSIAEnrolment.Size = New System.Drawing.Size(129, 38)
        Me.btnCancelFaCSIAEnrolment.TabIndex = 74
        Me.btnCancelFaCSIAEnrolment.Text = "Cancel Enrolment"
        Me.btnCancelFaCSIAEnrolment.UseVisualStyleBackColor = False
        '
        'txtEnrolmentStartDate
        '
        Me.txtEnrolmentStartDate.BackColor = System.Drawing.SystemColors.Window
        Me.txtEnrolmentStartDate.Enabled = False
        Me.txtEnrolmentStartDate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnrolmentStartDate.Location = New System.Drawing.Point(120, 21)
        Me.txtEnrolmentStartDate.Name = "txtEnrolmentStartDate"
        Me.txtEnrolmentStartDate.Size = New System.Drawing.Size(81, 21)
        Me.txtEnrolmentStartDate.TabIndex = 51
        '
        'lblEnrolmentStartDate
        '
        Me.lblEnrolmentStartDate.AutoSize = True
        Me.lblEnrolmentStartDate.Location = New System.Drawing.Point(6, 25)
        Me.lblEnrolmentStartDate.Name = "lblEnrolmentStartDate"
        Me.lblEnrolmentStartDate.Size = New System.Drawing.Size(66, 13)
        Me.lblEnrolmentStartDate.TabIndex = 54
        Me.lblEnrolmentStartDate.Text = "Start Date"
        '
        'chkRequestAdvance
        '
        Me.chkRequestAdvance.BackColor = System.Drawing.SystemColors.Menu
        Me.chkRequestAdvance.Enabled = False
        Me.chkRequestAdvance.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.chkRequestAdvance.FlatAppearance.BorderSize = 2
        Me.chkRequestAdvance.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.Info
        Me.chkRequestAdvance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRequestAdvance.Location = New System.Drawing.Point(120, 47)
        Me.chkRequestAdvance.Name = "chkRequestAdvance"
        Me.chkRequestAdvance.Size = New System.Drawing.Size(56, 20)
        Me.chkRequestAdvance.TabIndex = 64
        Me.chkRequestAdvance.Text = "Yes"
        Me.chkRequestAdvance.UseVisualStyleBackColor = False
        '
        'lblRequestAdvance
        '
        Me.lblRequestAdvance.AutoSize = True
        Me.lblRequestAdvance.Location = New System.Drawing.Point(6, 48)
        Me.lblRequestAdvance.Name = "lblRequestAdvance"
        Me.lblRequestAdvance.Size = New System.Drawing.Size(106, 13)
        Me.lblRequestAdvance.TabIndex = 63
        Me.lblRequestAdvance.Text = "Request Advance"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtReturnMessage)
        Me.GroupBox8.Location = New System.Drawing.Point(483, 382)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(361, 85)
        Me.GroupBox8.TabIndex = 74
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Response Message"
        '
        'txtReturnMessage
        '
        Me.txtReturnMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtReturnMessage.Location = New System.Drawing.Point(9, 21)
        Me.txtReturnMessage.Multiline = True
        Me.txtReturnMessage.Name = "txtReturnMessage"
        Me.txtReturnMessage.Size = New System.Drawing.Size(338, 58)
        Me.txtReturnMessage.TabIndex = 62
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtServiceDetails)
        Me.GroupBox5.Controls.Add(Me.txtCCBApprovalID)
        Me.GroupBox5.Controls.Add(Me.lblServiceApprovalDate)
        Me.GroupBox5.Controls.Add(Me.lblCCBApprovalID)
        Me.GroupBox5.Controls.Add(Me.txtServiceApprovalDate)
        Me.GroupBox5.Location = New System.Drawing.Point(483, 2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(361, 83)
        Me.GroupBox5.TabIndex = 75
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Service Details"
        '
        'txtServiceDetails
        '
        Me.txtServiceDetails.Location = New System.Drawing.Point(6, 28)
        Me.txtServiceDetails.Name = "txtServiceDetails"
        Me.txtServiceDetails.Size = New System.Drawing.Size(341, 21)
        Me.txtServiceDetails.TabIndex = 33
        '
        'txtCCBApprovalID
        '
        Me.txtCCBApprovalID.Location = New System.Drawing.Point(96, 51)
        Me.txtCCBApprovalID.Name = "txtCCBApprovalID"
        Me.txtCCBApprovalID.Size = New System.Drawing.Size(80, 21)
        Me.txtCCBApprovalID.TabIndex = 34
        '
        'lblServiceApprovalDate
        '
        Me.lblServiceApprovalDate.AutoSize = True
        Me.lblServiceApprovalDate.Location = New System.Drawing.Point(177, 54)
        Me.lblServiceApprovalDate.Name = "lblServiceApprovalDate"
        Me.lblServiceApprovalDate.Size = New System.Drawing.Size(89, 13)
        Me.lblServiceApprovalDate.TabIndex = 58
        Me.lblServiceApprovalDate.Text = "Approval Date"
        '
        'lblCCBApprovalID
        '
        Me.lblCCBApprovalID.AutoSize = True
        Me.lblCCBApprovalID.Location = New System.Drawing.Point(6, 57)
        Me.lblCCBApprovalID.Name = "lblCCBApprovalID"
        Me.lblCCBApprovalID.Size = New System.Drawing.Size(76, 13)
        Me.lblCCBApprovalID.TabIndex = 56
        Me.lblCCBApprovalID.Text = "Approval ID"
        '
        'txtServiceApprovalDate
        '
        Me.txtServiceApprovalDate.Location = New System.Drawing.Point(272, 54)
        Me.txtServiceApprovalDate.Name = "txtServiceApprovalDate"
        Me.txtServiceApprovalDate.Size = New System.Drawing.Size(75, 21)
        Me.txtServiceApprovalDate.TabIndex = 59
        '
        'txtServiceType
        '
        Me.txtServiceType.Location = New System.Drawing.Point(388, 30)
        Me.txtServiceType.Name = "txtServiceType"
        Me.txtServiceType.Size = New System.Drawing.Size(75, 21)
        Me.txtServiceType.TabIndex = 35
        '
        'lblServiceType
        '
        Me.lblServiceType.AutoSize = True
        Me.lblServiceType.Location = New System.Drawing.Point(385, 9)
        Me.lblServiceType.Name = "lblServiceType"
        Me.lblServiceType.Size = New System.Drawing.Size(82, 13)
        Me.lblServiceType.TabIndex = 57
        Me.lblServiceType.Text = "Service Type"
        Me.lblServiceType.Visible = False
        '
        'frmEnrolmentsCancel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(850, 473)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.txtServiceType)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblServiceType)
        Me.Controls.Add(Me.butRefresh)
        Me.Controls.Add(Me.cbTypeOfRegistration)
        Me.Controls.Add(Me.lblEnrolmentType)
        Me.Controls.Add(Me.lblByTypeOfCare)
        Me.Controls.Add(Me.cbTypeOfCare)
        Me.Controls.Add(Me.lvEnrolments)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEnrolmentsCancel"
        Me.Tag = ""
        Me.Text = "Cancel Enrolments"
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
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvEnrolments As System.Windows.Forms.ListView
    Friend WithEvents chChildID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chName As System.Windows.Forms.ColumnHeader
    Friend WithEvents chEnrolID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chChildCRN As System.Windows.Forms.ColumnHeader
    Friend WithEvents cbTypeOfCare As MTGCComboBox
    Friend WithEvents lblByTypeOfCare As System.Windows.Forms.Label
    Friend WithEvents cbTypeOfRegistration As System.Windows.Forms.ComboBox
    Friend WithEvents lblEnrolmentType As System.Windows.Forms.Label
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
    Friend WithEvents chkRequestAdvance As System.Windows.Forms.CheckBox
    Friend WithEvents lblRequestAdvance As System.Windows.Forms.Label
    Friend WithEvents btnCancelFaCSIAEnrolment As System.Windows.Forms.Button
    Friend WithEvents txtEnrolmentStartDate As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txtReturnMessage As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtServiceDetails As System.Windows.Forms.TextBox
    Friend WithEvents txtCCBApprovalID As System.Windows.Forms.TextBox
    Friend WithEvents lblServiceApprovalDate As System.Windows.Forms.Label
    Friend WithEvents lblCCBApprovalID As System.Windows.Forms.Label
    Friend WithEvents txtServiceType As System.Windows.Forms.TextBox
    Friend WithEvents lblServiceType As System.Windows.Forms.Label
    Friend WithEvents txtServiceApprovalDate As System.Windows.Forms.TextBox
End Class
