<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsers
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
        Me.dgvUsers = New System.Windows.Forms.DataGridView()
        Me.tabUsers = New System.Windows.Forms.TabControl()
        Me.tabKMOptions = New System.Windows.Forms.TabPage()
        Me.tabCCMSDetails = New System.Windows.Forms.TabPage()
        Me.lblFirstname_KM = New System.Windows.Forms.Label()
        Me.txtFirstname_KM = New System.Windows.Forms.TextBox()
        Me.lblLastname_KM = New System.Windows.Forms.Label()
        Me.txtLastName_KM = New System.Windows.Forms.TextBox()
        Me.lblLoginName = New System.Windows.Forms.Label()
        Me.txtLoginName = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtLoginPassword = New System.Windows.Forms.TextBox()
        Me.chkSupervisor = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkFamilyDetails = New System.Windows.Forms.CheckBox()
        Me.chkChildrenDetails = New System.Windows.Forms.CheckBox()
        Me.chkBookingDetails = New System.Windows.Forms.CheckBox()
        Me.chkDataEntry = New System.Windows.Forms.CheckBox()
        Me.chkSetup = New System.Windows.Forms.CheckBox()
        Me.chkGenerateFees = New System.Windows.Forms.CheckBox()
        Me.chkReports = New System.Windows.Forms.CheckBox()
        Me.chkBonds = New System.Windows.Forms.CheckBox()
        Me.chkTools = New System.Windows.Forms.CheckBox()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.btnSaveKM = New System.Windows.Forms.Button()
        Me.butDelete = New System.Windows.Forms.Button()
        Me.lblCCBApprovalID = New System.Windows.Forms.Label()
        Me.txtCCBApprovalID = New System.Windows.Forms.TextBox()
        Me.lblTOC = New System.Windows.Forms.Label()
        Me.lblDisplayTOC = New System.Windows.Forms.Label()
        Me.butTypeOfCare1 = New System.Windows.Forms.Button()
        Me.butTypeOfCare2 = New System.Windows.Forms.Button()
        Me.butTypeOfCare3 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmbTitle = New System.Windows.Forms.ComboBox()
        Me.lblFirstname = New System.Windows.Forms.Label()
        Me.txtFirstname = New System.Windows.Forms.TextBox()
        Me.lblLastname = New System.Windows.Forms.Label()
        Me.txtLastname = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPhoneNumber = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.lblNQAId = New System.Windows.Forms.Label()
        Me.txtNQAId = New System.Windows.Forms.TextBox()
        Me.lblQualification1 = New System.Windows.Forms.Label()
        Me.cmbQualification = New System.Windows.Forms.ComboBox()
        Me.lblQualification2 = New System.Windows.Forms.Label()
        Me.cmbQualification2 = New System.Windows.Forms.ComboBox()
        Me.lblQualification3 = New System.Windows.Forms.Label()
        Me.cmbQualification3 = New System.Windows.Forms.ComboBox()
        Me.lblOtherQualification = New System.Windows.Forms.Label()
        Me.txtOtherQualification = New System.Windows.Forms.TextBox()
        Me.lblCCMSPersonnelId = New System.Windows.Forms.Label()
        Me.txtCCMSPersonnelId = New System.Windows.Forms.TextBox()
        Me.lblSPPersonnelId = New System.Windows.Forms.Label()
        Me.txtSPPersonnelId = New System.Windows.Forms.TextBox()
        Me.lblAuthorisationStatus = New System.Windows.Forms.Label()
        Me.txtAuthorisationStatus = New System.Windows.Forms.TextBox()
        Me.lblPhoneAsterisk = New System.Windows.Forms.Label()
        Me.lblRelational = New System.Windows.Forms.Label()
        Me.cmbRelationship = New System.Windows.Forms.ComboBox()
        Me.lblPositionType = New System.Windows.Forms.Label()
        Me.cmbPositionType = New System.Windows.Forms.ComboBox()
        Me.lblPositionTitle = New System.Windows.Forms.Label()
        Me.txtPositionTitle = New System.Windows.Forms.TextBox()
        Me.lblRole = New System.Windows.Forms.Label()
        Me.cmbRole = New System.Windows.Forms.ComboBox()
        Me.lblPositionTypeAsterisk = New System.Windows.Forms.Label()
        Me.lblRoleAsterisk = New System.Windows.Forms.Label()
        Me.lblDateOfEffect = New System.Windows.Forms.Label()
        Me.txtDOE = New System.Windows.Forms.TextBox()
        Me.dtpDateOfEffect = New System.Windows.Forms.DateTimePicker()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.lblDOB = New System.Windows.Forms.Label()
        Me.txtDOB = New System.Windows.Forms.TextBox()
        Me.dtpDateOfBirth = New System.Windows.Forms.DateTimePicker()
        Me.btnHelp_1 = New System.Windows.Forms.Button()
        Me.butAddEndDate = New System.Windows.Forms.Button()
        Me.chkIsContact = New System.Windows.Forms.CheckBox()
        Me.btnHelp_2 = New System.Windows.Forms.Button()
        Me.chkKeyPerson = New System.Windows.Forms.CheckBox()
        Me.btnHelp_3 = New System.Windows.Forms.Button()
        Me.chkAuthorisedPerson = New System.Windows.Forms.CheckBox()
        Me.btnHelp_4 = New System.Windows.Forms.Button()
        Me.lblISCurrent = New System.Windows.Forms.Label()
        Me.gpbCarerAddress = New System.Windows.Forms.GroupBox()
        Me.lblAddr1 = New System.Windows.Forms.Label()
        Me.txtAddr1 = New System.Windows.Forms.TextBox()
        Me.lblAddr2 = New System.Windows.Forms.Label()
        Me.txtAddr2 = New System.Windows.Forms.TextBox()
        Me.lblSuburb = New System.Windows.Forms.Label()
        Me.txtSuburb = New System.Windows.Forms.TextBox()
        Me.lblState = New System.Windows.Forms.Label()
        Me.cmbState = New System.Windows.Forms.ComboBox()
        Me.txtPC = New System.Windows.Forms.TextBox()
        Me.lblCarerCRN = New System.Windows.Forms.Label()
        Me.txtCarerCRN = New System.Windows.Forms.TextBox()
        Me.grpTheBlock = New System.Windows.Forms.GroupBox()
        Me.lblAuthorisedPersonID = New System.Windows.Forms.Label()
        Me.txtAuthorisedPersonID = New System.Windows.Forms.TextBox()
        Me.lblAuthorisedPersonSurname = New System.Windows.Forms.Label()
        Me.txtAuthorisedPersonFirstname = New System.Windows.Forms.TextBox()
        Me.txtAuthorisedPersonLastname = New System.Windows.Forms.TextBox()
        Me.lblUnAuthorisedMessage = New System.Windows.Forms.Label()
        Me.butUpdateCCMS = New System.Windows.Forms.Button()
        Me.butSynchronizeAll = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.colUserName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabUsers.SuspendLayout()
        Me.tabKMOptions.SuspendLayout()
        Me.tabCCMSDetails.SuspendLayout()
        Me.gpbCarerAddress.SuspendLayout()
        Me.grpTheBlock.SuspendLayout()
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvUsers
        '
        Me.dgvUsers.AllowUserToAddRows = False
        Me.dgvUsers.AllowUserToDeleteRows = False
        Me.dgvUsers.ReadOnly = True
        Me.dgvUsers.RowHeadersVisible = False
        Me.dgvUsers.MultiSelect = False
        Me.dgvUsers.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvUsers.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colUserName})
        Me.dgvUsers.Location = New System.Drawing.Point(12, 12)
        Me.dgvUsers.Name = "dgvUsers"
        Me.dgvUsers.Size = New System.Drawing.Size(250, 600)
        Me.dgvUsers.TabIndex = 0
        '
        'tabUsers
        '
        Me.tabUsers.Controls.Add(Me.tabKMOptions)
        Me.tabUsers.Controls.Add(Me.tabCCMSDetails)
        Me.tabUsers.Location = New System.Drawing.Point(275, 12)
        Me.tabUsers.Name = "tabUsers"
        Me.tabUsers.Size = New System.Drawing.Size(715, 600)
        Me.tabUsers.TabIndex = 1
        '
        'tabKMOptions
        '
        Me.tabKMOptions.Controls.Add(Me.lblFirstname_KM)
        Me.tabKMOptions.Controls.Add(Me.txtFirstname_KM)
        Me.tabKMOptions.Controls.Add(Me.lblLastname_KM)
        Me.tabKMOptions.Controls.Add(Me.txtLastName_KM)
        Me.tabKMOptions.Controls.Add(Me.lblLoginName)
        Me.tabKMOptions.Controls.Add(Me.txtLoginName)
        Me.tabKMOptions.Controls.Add(Me.Label14)
        Me.tabKMOptions.Controls.Add(Me.txtLoginPassword)
        Me.tabKMOptions.Controls.Add(Me.chkSupervisor)
        Me.tabKMOptions.Controls.Add(Me.Label1)
        Me.tabKMOptions.Controls.Add(Me.chkFamilyDetails)
        Me.tabKMOptions.Controls.Add(Me.chkChildrenDetails)
        Me.tabKMOptions.Controls.Add(Me.chkBookingDetails)
        Me.tabKMOptions.Controls.Add(Me.chkDataEntry)
        Me.tabKMOptions.Controls.Add(Me.chkSetup)
        Me.tabKMOptions.Controls.Add(Me.chkGenerateFees)
        Me.tabKMOptions.Controls.Add(Me.chkReports)
        Me.tabKMOptions.Controls.Add(Me.chkBonds)
        Me.tabKMOptions.Controls.Add(Me.chkTools)
        Me.tabKMOptions.Controls.Add(Me.btnAddNew)
        Me.tabKMOptions.Controls.Add(Me.btnSaveKM)
        Me.tabKMOptions.Controls.Add(Me.butDelete)
        Me.tabKMOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabKMOptions.Name = "tabKMOptions"
        Me.tabKMOptions.Size = New System.Drawing.Size(707, 574)
        Me.tabKMOptions.TabIndex = 2
        Me.tabKMOptions.Text = "Kindy Manager"
        Me.tabKMOptions.UseVisualStyleBackColor = True
        '
        'tabCCMSDetails
        '
        Me.tabCCMSDetails.Controls.Add(Me.lblCCBApprovalID)
        Me.tabCCMSDetails.Controls.Add(Me.txtCCBApprovalID)
        Me.tabCCMSDetails.Controls.Add(Me.lblTOC)
        Me.tabCCMSDetails.Controls.Add(Me.lblDisplayTOC)
        Me.tabCCMSDetails.Controls.Add(Me.butTypeOfCare1)
        Me.tabCCMSDetails.Controls.Add(Me.butTypeOfCare2)
        Me.tabCCMSDetails.Controls.Add(Me.butTypeOfCare3)
        Me.tabCCMSDetails.Controls.Add(Me.Label5)
        Me.tabCCMSDetails.Controls.Add(Me.cmbTitle)
        Me.tabCCMSDetails.Controls.Add(Me.lblFirstname)
        Me.tabCCMSDetails.Controls.Add(Me.txtFirstname)
        Me.tabCCMSDetails.Controls.Add(Me.lblLastname)
        Me.tabCCMSDetails.Controls.Add(Me.txtLastname)
        Me.tabCCMSDetails.Controls.Add(Me.Label6)
        Me.tabCCMSDetails.Controls.Add(Me.txtPhoneNumber)
        Me.tabCCMSDetails.Controls.Add(Me.lblEmail)
        Me.tabCCMSDetails.Controls.Add(Me.txtEmail)
        Me.tabCCMSDetails.Controls.Add(Me.lblNQAId)
        Me.tabCCMSDetails.Controls.Add(Me.txtNQAId)
        Me.tabCCMSDetails.Controls.Add(Me.lblQualification1)
        Me.tabCCMSDetails.Controls.Add(Me.cmbQualification)
        Me.tabCCMSDetails.Controls.Add(Me.lblQualification2)
        Me.tabCCMSDetails.Controls.Add(Me.cmbQualification2)
        Me.tabCCMSDetails.Controls.Add(Me.lblQualification3)
        Me.tabCCMSDetails.Controls.Add(Me.cmbQualification3)
        Me.tabCCMSDetails.Controls.Add(Me.lblOtherQualification)
        Me.tabCCMSDetails.Controls.Add(Me.txtOtherQualification)
        Me.tabCCMSDetails.Controls.Add(Me.lblCCMSPersonnelId)
        Me.tabCCMSDetails.Controls.Add(Me.txtCCMSPersonnelId)
        Me.tabCCMSDetails.Controls.Add(Me.lblSPPersonnelId)
        Me.tabCCMSDetails.Controls.Add(Me.txtSPPersonnelId)
        Me.tabCCMSDetails.Controls.Add(Me.lblAuthorisationStatus)
        Me.tabCCMSDetails.Controls.Add(Me.txtAuthorisationStatus)
        Me.tabCCMSDetails.Controls.Add(Me.lblPhoneAsterisk)
        Me.tabCCMSDetails.Controls.Add(Me.lblRelational)
        Me.tabCCMSDetails.Controls.Add(Me.cmbRelationship)
        Me.tabCCMSDetails.Controls.Add(Me.lblPositionType)
        Me.tabCCMSDetails.Controls.Add(Me.cmbPositionType)
        Me.tabCCMSDetails.Controls.Add(Me.lblPositionTitle)
        Me.tabCCMSDetails.Controls.Add(Me.txtPositionTitle)
        Me.tabCCMSDetails.Controls.Add(Me.lblRole)
        Me.tabCCMSDetails.Controls.Add(Me.cmbRole)
        Me.tabCCMSDetails.Controls.Add(Me.lblPositionTypeAsterisk)
        Me.tabCCMSDetails.Controls.Add(Me.lblRoleAsterisk)
        Me.tabCCMSDetails.Controls.Add(Me.lblDateOfEffect)
        Me.tabCCMSDetails.Controls.Add(Me.txtDOE)
        Me.tabCCMSDetails.Controls.Add(Me.dtpDateOfEffect)
        Me.tabCCMSDetails.Controls.Add(Me.lblStartDate)
        Me.tabCCMSDetails.Controls.Add(Me.txtStartDate)
        Me.tabCCMSDetails.Controls.Add(Me.dtpStartDate)
        Me.tabCCMSDetails.Controls.Add(Me.lblEndDate)
        Me.tabCCMSDetails.Controls.Add(Me.txtEndDate)
        Me.tabCCMSDetails.Controls.Add(Me.dtpEndDate)
        Me.tabCCMSDetails.Controls.Add(Me.lblDOB)
        Me.tabCCMSDetails.Controls.Add(Me.txtDOB)
        Me.tabCCMSDetails.Controls.Add(Me.dtpDateOfBirth)
        Me.tabCCMSDetails.Controls.Add(Me.btnHelp_1)
        Me.tabCCMSDetails.Controls.Add(Me.butAddEndDate)
        Me.tabCCMSDetails.Controls.Add(Me.chkIsContact)
        Me.tabCCMSDetails.Controls.Add(Me.btnHelp_2)
        Me.tabCCMSDetails.Controls.Add(Me.chkKeyPerson)
        Me.tabCCMSDetails.Controls.Add(Me.btnHelp_3)
        Me.tabCCMSDetails.Controls.Add(Me.chkAuthorisedPerson)
        Me.tabCCMSDetails.Controls.Add(Me.btnHelp_4)
        Me.tabCCMSDetails.Controls.Add(Me.lblISCurrent)
        Me.tabCCMSDetails.Controls.Add(Me.gpbCarerAddress)
        Me.tabCCMSDetails.Controls.Add(Me.grpTheBlock)
        Me.tabCCMSDetails.Controls.Add(Me.butUpdateCCMS)
        Me.tabCCMSDetails.Controls.Add(Me.butSynchronizeAll)
        Me.tabCCMSDetails.Controls.Add(Me.ProgressBar1)
        Me.tabCCMSDetails.Location = New System.Drawing.Point(4, 22)
        Me.tabCCMSDetails.Name = "tabCCMSDetails"
        Me.tabCCMSDetails.Size = New System.Drawing.Size(707, 574)
        Me.tabCCMSDetails.TabIndex = 3
        Me.tabCCMSDetails.Text = "CCMS Details"
        Me.tabCCMSDetails.UseVisualStyleBackColor = True
        '
        'lblFirstname_KM
        '
        Me.lblFirstname_KM.Location = New System.Drawing.Point(15, 23)
        Me.lblFirstname_KM.Name = "lblFirstname_KM"
        Me.lblFirstname_KM.Size = New System.Drawing.Size(110, 13)
        Me.lblFirstname_KM.TabIndex = 4
        Me.lblFirstname_KM.Text = "First Name"
        '
        'txtFirstname_KM
        '
        Me.txtFirstname_KM.Location = New System.Drawing.Point(140, 20)
        Me.txtFirstname_KM.Name = "txtFirstname_KM"
        Me.txtFirstname_KM.Size = New System.Drawing.Size(200, 20)
        Me.txtFirstname_KM.TabIndex = 5
        '
        'lblLastname_KM
        '
        Me.lblLastname_KM.Location = New System.Drawing.Point(15, 53)
        Me.lblLastname_KM.Name = "lblLastname_KM"
        Me.lblLastname_KM.Size = New System.Drawing.Size(110, 13)
        Me.lblLastname_KM.TabIndex = 6
        Me.lblLastname_KM.Text = "Surname"
        '
        'txtLastName_KM
        '
        Me.txtLastName_KM.Location = New System.Drawing.Point(140, 50)
        Me.txtLastName_KM.Name = "txtLastName_KM"
        Me.txtLastName_KM.Size = New System.Drawing.Size(200, 20)
        Me.txtLastName_KM.TabIndex = 7
        '
        'lblLoginName
        '
        Me.lblLoginName.Location = New System.Drawing.Point(15, 83)
        Me.lblLoginName.Name = "lblLoginName"
        Me.lblLoginName.Size = New System.Drawing.Size(110, 13)
        Me.lblLoginName.TabIndex = 8
        Me.lblLoginName.Text = "Login Name"
        '
        'txtLoginName
        '
        Me.txtLoginName.Location = New System.Drawing.Point(140, 80)
        Me.txtLoginName.Name = "txtLoginName"
        Me.txtLoginName.Size = New System.Drawing.Size(200, 20)
        Me.txtLoginName.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(15, 113)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(110, 13)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Password"
        '
        'txtLoginPassword
        '
        Me.txtLoginPassword.Location = New System.Drawing.Point(140, 110)
        Me.txtLoginPassword.Name = "txtLoginPassword"
        Me.txtLoginPassword.Size = New System.Drawing.Size(200, 20)
        Me.txtLoginPassword.TabIndex = 11
        '
        'chkSupervisor
        '
        Me.chkSupervisor.Location = New System.Drawing.Point(140, 140)
        Me.chkSupervisor.Name = "chkSupervisor"
        Me.chkSupervisor.Size = New System.Drawing.Size(200, 17)
        Me.chkSupervisor.TabIndex = 12
        Me.chkSupervisor.Text = "Supervisor"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(15, 175)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Access to:"
        '
        'chkFamilyDetails
        '
        Me.chkFamilyDetails.Location = New System.Drawing.Point(140, 175)
        Me.chkFamilyDetails.Name = "chkFamilyDetails"
        Me.chkFamilyDetails.Size = New System.Drawing.Size(200, 17)
        Me.chkFamilyDetails.TabIndex = 14
        Me.chkFamilyDetails.Text = "Family Details"
        '
        'chkChildrenDetails
        '
        Me.chkChildrenDetails.Location = New System.Drawing.Point(140, 199)
        Me.chkChildrenDetails.Name = "chkChildrenDetails"
        Me.chkChildrenDetails.Size = New System.Drawing.Size(200, 17)
        Me.chkChildrenDetails.TabIndex = 15
        Me.chkChildrenDetails.Text = "Children Details"
        '
        'chkBookingDetails
        '
        Me.chkBookingDetails.Location = New System.Drawing.Point(140, 223)
        Me.chkBookingDetails.Name = "chkBookingDetails"
        Me.chkBookingDetails.Size = New System.Drawing.Size(200, 17)
        Me.chkBookingDetails.TabIndex = 16
        Me.chkBookingDetails.Text = "Booking Details"
        '
        'chkDataEntry
        '
        Me.chkDataEntry.Location = New System.Drawing.Point(140, 247)
        Me.chkDataEntry.Name = "chkDataEntry"
        Me.chkDataEntry.Size = New System.Drawing.Size(200, 17)
        Me.chkDataEntry.TabIndex = 17
        Me.chkDataEntry.Text = "Data Entry"
        '
        'chkSetup
        '
        Me.chkSetup.Location = New System.Drawing.Point(140, 271)
        Me.chkSetup.Name = "chkSetup"
        Me.chkSetup.Size = New System.Drawing.Size(200, 17)
        Me.chkSetup.TabIndex = 18
        Me.chkSetup.Text = "Setup"
        '
        'chkGenerateFees
        '
        Me.chkGenerateFees.Location = New System.Drawing.Point(140, 295)
        Me.chkGenerateFees.Name = "chkGenerateFees"
        Me.chkGenerateFees.Size = New System.Drawing.Size(200, 17)
        Me.chkGenerateFees.TabIndex = 19
        Me.chkGenerateFees.Text = "Generate Fees"
        '
        'chkReports
        '
        Me.chkReports.Location = New System.Drawing.Point(140, 319)
        Me.chkReports.Name = "chkReports"
        Me.chkReports.Size = New System.Drawing.Size(200, 17)
        Me.chkReports.TabIndex = 20
        Me.chkReports.Text = "Reports"
        '
        'chkBonds
        '
        Me.chkBonds.Location = New System.Drawing.Point(140, 343)
        Me.chkBonds.Name = "chkBonds"
        Me.chkBonds.Size = New System.Drawing.Size(200, 17)
        Me.chkBonds.TabIndex = 21
        Me.chkBonds.Text = "Bonds"
        '
        'chkTools
        '
        Me.chkTools.Location = New System.Drawing.Point(140, 367)
        Me.chkTools.Name = "chkTools"
        Me.chkTools.Size = New System.Drawing.Size(200, 17)
        Me.chkTools.TabIndex = 22
        Me.chkTools.Text = "Tools"
        '
        'btnAddNew
        '
        Me.btnAddNew.Location = New System.Drawing.Point(140, 406)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(90, 28)
        Me.btnAddNew.TabIndex = 23
        Me.btnAddNew.Text = "Add New"
        '
        'btnSaveKM
        '
        Me.btnSaveKM.Location = New System.Drawing.Point(240, 406)
        Me.btnSaveKM.Name = "btnSaveKM"
        Me.btnSaveKM.Size = New System.Drawing.Size(90, 28)
        Me.btnSaveKM.TabIndex = 24
        Me.btnSaveKM.Text = "Save"
        '
        'butDelete
        '
        Me.butDelete.Location = New System.Drawing.Point(340, 406)
        Me.butDelete.Name = "butDelete"
        Me.butDelete.Size = New System.Drawing.Size(90, 28)
        Me.butDelete.TabIndex = 25
        Me.butDelete.Text = "Delete"
        '
        'lblCCBApprovalID
        '
        Me.lblCCBApprovalID.Location = New System.Drawing.Point(10, 13)
        Me.lblCCBApprovalID.Name = "lblCCBApprovalID"
        Me.lblCCBApprovalID.Size = New System.Drawing.Size(115, 13)
        Me.lblCCBApprovalID.TabIndex = 26
        Me.lblCCBApprovalID.Text = "CCB Approval ID"
        '
        'txtCCBApprovalID
        '
        Me.txtCCBApprovalID.ReadOnly = True
        Me.txtCCBApprovalID.Location = New System.Drawing.Point(130, 10)
        Me.txtCCBApprovalID.Name = "txtCCBApprovalID"
        Me.txtCCBApprovalID.Size = New System.Drawing.Size(120, 20)
        Me.txtCCBApprovalID.TabIndex = 27
        '
        'lblTOC
        '
        Me.lblTOC.Location = New System.Drawing.Point(260, 13)
        Me.lblTOC.Name = "lblTOC"
        Me.lblTOC.Size = New System.Drawing.Size(75, 13)
        Me.lblTOC.TabIndex = 28
        Me.lblTOC.Text = "Type of Care"
        '
        'lblDisplayTOC
        '
        Me.lblDisplayTOC.Location = New System.Drawing.Point(340, 13)
        Me.lblDisplayTOC.Name = "lblDisplayTOC"
        Me.lblDisplayTOC.Size = New System.Drawing.Size(50, 13)
        Me.lblDisplayTOC.TabIndex = 29
        Me.lblDisplayTOC.Text = ""
        '
        'butTypeOfCare1
        '
        Me.butTypeOfCare1.Visible = False
        Me.butTypeOfCare1.Location = New System.Drawing.Point(400, 8)
        Me.butTypeOfCare1.Name = "butTypeOfCare1"
        Me.butTypeOfCare1.Size = New System.Drawing.Size(60, 24)
        Me.butTypeOfCare1.TabIndex = 30
        Me.butTypeOfCare1.Text = "LDC"
        '
        'butTypeOfCare2
        '
        Me.butTypeOfCare2.Visible = False
        Me.butTypeOfCare2.Location = New System.Drawing.Point(465, 8)
        Me.butTypeOfCare2.Name = "butTypeOfCare2"
        Me.butTypeOfCare2.Size = New System.Drawing.Size(60, 24)
        Me.butTypeOfCare2.TabIndex = 31
        Me.butTypeOfCare2.Text = "ASC"
        '
        'butTypeOfCare3
        '
        Me.butTypeOfCare3.Visible = False
        Me.butTypeOfCare3.Location = New System.Drawing.Point(530, 8)
        Me.butTypeOfCare3.Name = "butTypeOfCare3"
        Me.butTypeOfCare3.Size = New System.Drawing.Size(60, 24)
        Me.butTypeOfCare3.TabIndex = 32
        Me.butTypeOfCare3.Text = "VAC"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(115, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Title"
        '
        'cmbTitle
        '
        Me.cmbTitle.Items.AddRange(New Object() {"Mr", "Mrs", "Ms", "Miss", "Dr"})
        Me.cmbTitle.Location = New System.Drawing.Point(130, 45)
        Me.cmbTitle.Name = "cmbTitle"
        Me.cmbTitle.Size = New System.Drawing.Size(200, 20)
        Me.cmbTitle.TabIndex = 34
        '
        'lblFirstname
        '
        Me.lblFirstname.Location = New System.Drawing.Point(10, 75)
        Me.lblFirstname.Name = "lblFirstname"
        Me.lblFirstname.Size = New System.Drawing.Size(115, 13)
        Me.lblFirstname.TabIndex = 35
        Me.lblFirstname.Text = "First Name"
        '
        'txtFirstname
        '
        Me.txtFirstname.Location = New System.Drawing.Point(130, 72)
        Me.txtFirstname.Name = "txtFirstname"
        Me.txtFirstname.Size = New System.Drawing.Size(200, 20)
        Me.txtFirstname.TabIndex = 36
        '
        'lblLastname
        '
        Me.lblLastname.Location = New System.Drawing.Point(10, 102)
        Me.lblLastname.Name = "lblLastname"
        Me.lblLastname.Size = New System.Drawing.Size(115, 13)
        Me.lblLastname.TabIndex = 37
        Me.lblLastname.Text = "Surname"
        '
        'txtLastname
        '
        Me.txtLastname.Location = New System.Drawing.Point(130, 99)
        Me.txtLastname.Name = "txtLastname"
        Me.txtLastname.Size = New System.Drawing.Size(200, 20)
        Me.txtLastname.TabIndex = 38
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(10, 129)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 13)
        Me.Label6.TabIndex = 39
        Me.Label6.Text = "Phone"
        '
        'txtPhoneNumber
        '
        Me.txtPhoneNumber.Location = New System.Drawing.Point(130, 126)
        Me.txtPhoneNumber.Name = "txtPhoneNumber"
        Me.txtPhoneNumber.Size = New System.Drawing.Size(200, 20)
        Me.txtPhoneNumber.TabIndex = 40
        '
        'lblEmail
        '
        Me.lblEmail.Location = New System.Drawing.Point(10, 156)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(115, 13)
        Me.lblEmail.TabIndex = 41
        Me.lblEmail.Text = "E-mail"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(130, 153)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(200, 20)
        Me.txtEmail.TabIndex = 42
        '
        'lblNQAId
        '
        Me.lblNQAId.Location = New System.Drawing.Point(10, 183)
        Me.lblNQAId.Name = "lblNQAId"
        Me.lblNQAId.Size = New System.Drawing.Size(115, 13)
        Me.lblNQAId.TabIndex = 43
        Me.lblNQAId.Text = "NQA ID"
        '
        'txtNQAId
        '
        Me.txtNQAId.Location = New System.Drawing.Point(130, 180)
        Me.txtNQAId.Name = "txtNQAId"
        Me.txtNQAId.Size = New System.Drawing.Size(200, 20)
        Me.txtNQAId.TabIndex = 44
        '
        'lblQualification1
        '
        Me.lblQualification1.Location = New System.Drawing.Point(10, 210)
        Me.lblQualification1.Name = "lblQualification1"
        Me.lblQualification1.Size = New System.Drawing.Size(115, 13)
        Me.lblQualification1.TabIndex = 45
        Me.lblQualification1.Text = "Qualification 1"
        '
        'cmbQualification
        '
        Me.cmbQualification.Location = New System.Drawing.Point(130, 207)
        Me.cmbQualification.Name = "cmbQualification"
        Me.cmbQualification.Size = New System.Drawing.Size(200, 20)
        Me.cmbQualification.TabIndex = 46
        '
        'lblQualification2
        '
        Me.lblQualification2.Location = New System.Drawing.Point(10, 237)
        Me.lblQualification2.Name = "lblQualification2"
        Me.lblQualification2.Size = New System.Drawing.Size(115, 13)
        Me.lblQualification2.TabIndex = 47
        Me.lblQualification2.Text = "Qualification 2"
        '
        'cmbQualification2
        '
        Me.cmbQualification2.Location = New System.Drawing.Point(130, 234)
        Me.cmbQualification2.Name = "cmbQualification2"
        Me.cmbQualification2.Size = New System.Drawing.Size(200, 20)
        Me.cmbQualification2.TabIndex = 48
        '
        'lblQualification3
        '
        Me.lblQualification3.Location = New System.Drawing.Point(10, 264)
        Me.lblQualification3.Name = "lblQualification3"
        Me.lblQualification3.Size = New System.Drawing.Size(115, 13)
        Me.lblQualification3.TabIndex = 49
        Me.lblQualification3.Text = "Qualification 3"
        '
        'cmbQualification3
        '
        Me.cmbQualification3.Location = New System.Drawing.Point(130, 261)
        Me.cmbQualification3.Name = "cmbQualification3"
        Me.cmbQualification3.Size = New System.Drawing.Size(200, 20)
        Me.cmbQualification3.TabIndex = 50
        '
        'lblOtherQualification
        '
        Me.lblOtherQualification.Location = New System.Drawing.Point(10, 291)
        Me.lblOtherQualification.Name = "lblOtherQualification"
        Me.lblOtherQualification.Size = New System.Drawing.Size(115, 13)
        Me.lblOtherQualification.TabIndex = 51
        Me.lblOtherQualification.Text = "Other Qualification"
        '
        'txtOtherQualification
        '
        Me.txtOtherQualification.Location = New System.Drawing.Point(130, 288)
        Me.txtOtherQualification.Name = "txtOtherQualification"
        Me.txtOtherQualification.Size = New System.Drawing.Size(200, 20)
        Me.txtOtherQualification.TabIndex = 52
        '
        'lblCCMSPersonnelId
        '
        Me.lblCCMSPersonnelId.Location = New System.Drawing.Point(10, 318)
        Me.lblCCMSPersonnelId.Name = "lblCCMSPersonnelId"
        Me.lblCCMSPersonnelId.Size = New System.Drawing.Size(115, 13)
        Me.lblCCMSPersonnelId.TabIndex = 53
        Me.lblCCMSPersonnelId.Text = "CCMS Personnel ID"
        '
        'txtCCMSPersonnelId
        '
        Me.txtCCMSPersonnelId.Location = New System.Drawing.Point(130, 315)
        Me.txtCCMSPersonnelId.Name = "txtCCMSPersonnelId"
        Me.txtCCMSPersonnelId.Size = New System.Drawing.Size(200, 20)
        Me.txtCCMSPersonnelId.TabIndex = 54
        '
        'lblSPPersonnelId
        '
        Me.lblSPPersonnelId.Location = New System.Drawing.Point(10, 345)
        Me.lblSPPersonnelId.Name = "lblSPPersonnelId"
        Me.lblSPPersonnelId.Size = New System.Drawing.Size(115, 13)
        Me.lblSPPersonnelId.TabIndex = 55
        Me.lblSPPersonnelId.Text = "SP Personnel ID"
        '
        'txtSPPersonnelId
        '
        Me.txtSPPersonnelId.Location = New System.Drawing.Point(130, 342)
        Me.txtSPPersonnelId.Name = "txtSPPersonnelId"
        Me.txtSPPersonnelId.Size = New System.Drawing.Size(200, 20)
        Me.txtSPPersonnelId.TabIndex = 56
        '
        'lblAuthorisationStatus
        '
        Me.lblAuthorisationStatus.Location = New System.Drawing.Point(10, 372)
        Me.lblAuthorisationStatus.Name = "lblAuthorisationStatus"
        Me.lblAuthorisationStatus.Size = New System.Drawing.Size(115, 13)
        Me.lblAuthorisationStatus.TabIndex = 57
        Me.lblAuthorisationStatus.Text = "Authorisation Status"
        '
        'txtAuthorisationStatus
        '
        Me.txtAuthorisationStatus.Location = New System.Drawing.Point(130, 369)
        Me.txtAuthorisationStatus.Name = "txtAuthorisationStatus"
        Me.txtAuthorisationStatus.Size = New System.Drawing.Size(200, 20)
        Me.txtAuthorisationStatus.TabIndex = 58
        '
        'lblPhoneAsterisk
        '
        Me.lblPhoneAsterisk.Location = New System.Drawing.Point(332, 129)
        Me.lblPhoneAsterisk.Name = "lblPhoneAsterisk"
        Me.lblPhoneAsterisk.Size = New System.Drawing.Size(10, 13)
        Me.lblPhoneAsterisk.TabIndex = 59
        Me.lblPhoneAsterisk.Text = "*"
        '
        'lblRelational
        '
        Me.lblRelational.Location = New System.Drawing.Point(360, 48)
        Me.lblRelational.Name = "lblRelational"
        Me.lblRelational.Size = New System.Drawing.Size(110, 13)
        Me.lblRelational.TabIndex = 60
        Me.lblRelational.Text = "Relationship"
        '
        'cmbRelationship
        '
        Me.cmbRelationship.Items.AddRange(New Object() {"Staff", "Carer"})
        Me.cmbRelationship.Location = New System.Drawing.Point(475, 45)
        Me.cmbRelationship.Name = "cmbRelationship"
        Me.cmbRelationship.Size = New System.Drawing.Size(200, 20)
        Me.cmbRelationship.TabIndex = 61
        '
        'lblPositionType
        '
        Me.lblPositionType.Location = New System.Drawing.Point(360, 75)
        Me.lblPositionType.Name = "lblPositionType"
        Me.lblPositionType.Size = New System.Drawing.Size(110, 13)
        Me.lblPositionType.TabIndex = 62
        Me.lblPositionType.Text = "Position Type"
        '
        'cmbPositionType
        '
        Me.cmbPositionType.Location = New System.Drawing.Point(475, 72)
        Me.cmbPositionType.Name = "cmbPositionType"
        Me.cmbPositionType.Size = New System.Drawing.Size(200, 20)
        Me.cmbPositionType.TabIndex = 63
        '
        'lblPositionTitle
        '
        Me.lblPositionTitle.Location = New System.Drawing.Point(360, 102)
        Me.lblPositionTitle.Name = "lblPositionTitle"
        Me.lblPositionTitle.Size = New System.Drawing.Size(110, 13)
        Me.lblPositionTitle.TabIndex = 64
        Me.lblPositionTitle.Text = "Position Title"
        '
        'txtPositionTitle
        '
        Me.txtPositionTitle.Location = New System.Drawing.Point(475, 99)
        Me.txtPositionTitle.Name = "txtPositionTitle"
        Me.txtPositionTitle.Size = New System.Drawing.Size(200, 20)
        Me.txtPositionTitle.TabIndex = 65
        '
        'lblRole
        '
        Me.lblRole.Location = New System.Drawing.Point(360, 129)
        Me.lblRole.Name = "lblRole"
        Me.lblRole.Size = New System.Drawing.Size(110, 13)
        Me.lblRole.TabIndex = 66
        Me.lblRole.Text = "Role of Contact"
        '
        'cmbRole
        '
        Me.cmbRole.Location = New System.Drawing.Point(475, 126)
        Me.cmbRole.Name = "cmbRole"
        Me.cmbRole.Size = New System.Drawing.Size(200, 20)
        Me.cmbRole.TabIndex = 67
        '
        'lblPositionTypeAsterisk
        '
        Me.lblPositionTypeAsterisk.Location = New System.Drawing.Point(677, 75)
        Me.lblPositionTypeAsterisk.Name = "lblPositionTypeAsterisk"
        Me.lblPositionTypeAsterisk.Size = New System.Drawing.Size(10, 13)
        Me.lblPositionTypeAsterisk.TabIndex = 68
        Me.lblPositionTypeAsterisk.Text = "*"
        '
        'lblRoleAsterisk
        '
        Me.lblRoleAsterisk.Location = New System.Drawing.Point(677, 129)
        Me.lblRoleAsterisk.Name = "lblRoleAsterisk"
        Me.lblRoleAsterisk.Size = New System.Drawing.Size(10, 13)
        Me.lblRoleAsterisk.TabIndex = 69
        Me.lblRoleAsterisk.Text = "*"
        '
        'lblDateOfEffect
        '
        Me.lblDateOfEffect.Location = New System.Drawing.Point(360, 156)
        Me.lblDateOfEffect.Name = "lblDateOfEffect"
        Me.lblDateOfEffect.Size = New System.Drawing.Size(110, 13)
        Me.lblDateOfEffect.TabIndex = 70
        Me.lblDateOfEffect.Text = "Date of Effect"
        '
        'txtDOE
        '
        Me.txtDOE.Location = New System.Drawing.Point(475, 153)
        Me.txtDOE.Name = "txtDOE"
        Me.txtDOE.Size = New System.Drawing.Size(85, 20)
        Me.txtDOE.TabIndex = 71
        '
        'dtpDateOfEffect
        '
        Me.dtpDateOfEffect.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDateOfEffect.Location = New System.Drawing.Point(565, 153)
        Me.dtpDateOfEffect.Name = "dtpDateOfEffect"
        Me.dtpDateOfEffect.Size = New System.Drawing.Size(18, 20)
        Me.dtpDateOfEffect.TabIndex = 72
        '
        'lblStartDate
        '
        Me.lblStartDate.Location = New System.Drawing.Point(360, 183)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(110, 13)
        Me.lblStartDate.TabIndex = 73
        Me.lblStartDate.Text = "Start Date"
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(475, 180)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(85, 20)
        Me.txtStartDate.TabIndex = 74
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpStartDate.Location = New System.Drawing.Point(565, 180)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(18, 20)
        Me.dtpStartDate.TabIndex = 75
        '
        'lblEndDate
        '
        Me.lblEndDate.Location = New System.Drawing.Point(360, 210)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(110, 13)
        Me.lblEndDate.TabIndex = 76
        Me.lblEndDate.Text = "End Date"
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(475, 207)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(85, 20)
        Me.txtEndDate.TabIndex = 77
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpEndDate.Location = New System.Drawing.Point(565, 207)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(18, 20)
        Me.dtpEndDate.TabIndex = 78
        '
        'lblDOB
        '
        Me.lblDOB.Location = New System.Drawing.Point(360, 237)
        Me.lblDOB.Name = "lblDOB"
        Me.lblDOB.Size = New System.Drawing.Size(110, 13)
        Me.lblDOB.TabIndex = 79
        Me.lblDOB.Text = "Date of Birth"
        '
        'txtDOB
        '
        Me.txtDOB.Location = New System.Drawing.Point(475, 234)
        Me.txtDOB.Name = "txtDOB"
        Me.txtDOB.Size = New System.Drawing.Size(85, 20)
        Me.txtDOB.TabIndex = 80
        '
        'dtpDateOfBirth
        '
        Me.dtpDateOfBirth.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDateOfBirth.Location = New System.Drawing.Point(565, 234)
        Me.dtpDateOfBirth.Name = "dtpDateOfBirth"
        Me.dtpDateOfBirth.Size = New System.Drawing.Size(18, 20)
        Me.dtpDateOfBirth.TabIndex = 81
        '
        'btnHelp_1
        '
        Me.btnHelp_1.Location = New System.Drawing.Point(590, 153)
        Me.btnHelp_1.Name = "btnHelp_1"
        Me.btnHelp_1.Size = New System.Drawing.Size(22, 20)
        Me.btnHelp_1.TabIndex = 82
        Me.btnHelp_1.Text = "?"
        '
        'butAddEndDate
        '
        Me.butAddEndDate.Location = New System.Drawing.Point(590, 205)
        Me.butAddEndDate.Name = "butAddEndDate"
        Me.butAddEndDate.Size = New System.Drawing.Size(95, 24)
        Me.butAddEndDate.TabIndex = 83
        Me.butAddEndDate.Text = "Add End Date"
        '
        'chkIsContact
        '
        Me.chkIsContact.Location = New System.Drawing.Point(475, 261)
        Me.chkIsContact.Name = "chkIsContact"
        Me.chkIsContact.Size = New System.Drawing.Size(120, 17)
        Me.chkIsContact.TabIndex = 84
        Me.chkIsContact.Text = "Is Contact"
        '
        'btnHelp_2
        '
        Me.btnHelp_2.Location = New System.Drawing.Point(600, 261)
        Me.btnHelp_2.Name = "btnHelp_2"
        Me.btnHelp_2.Size = New System.Drawing.Size(22, 20)
        Me.btnHelp_2.TabIndex = 85
        Me.btnHelp_2.Text = "?"
        '
        'chkKeyPerson
        '
        Me.chkKeyPerson.Location = New System.Drawing.Point(475, 285)
        Me.chkKeyPerson.Name = "chkKeyPerson"
        Me.chkKeyPerson.Size = New System.Drawing.Size(120, 17)
        Me.chkKeyPerson.TabIndex = 86
        Me.chkKeyPerson.Text = "Key Personnel"
        '
        'btnHelp_3
        '
        Me.btnHelp_3.Location = New System.Drawing.Point(600, 285)
        Me.btnHelp_3.Name = "btnHelp_3"
        Me.btnHelp_3.Size = New System.Drawing.Size(22, 20)
        Me.btnHelp_3.TabIndex = 87
        Me.btnHelp_3.Text = "?"
        '
        'chkAuthorisedPerson
        '
        Me.chkAuthorisedPerson.Location = New System.Drawing.Point(475, 309)
        Me.chkAuthorisedPerson.Name = "chkAuthorisedPerson"
        Me.chkAuthorisedPerson.Size = New System.Drawing.Size(120, 17)
        Me.chkAuthorisedPerson.TabIndex = 88
        Me.chkAuthorisedPerson.Text = "Authorised Person"
        '
        'btnHelp_4
        '
        Me.btnHelp_4.Location = New System.Drawing.Point(600, 309)
        Me.btnHelp_4.Name = "btnHelp_4"
        Me.btnHelp_4.Size = New System.Drawing.Size(22, 20)
        Me.btnHelp_4.TabIndex = 89
        Me.btnHelp_4.Text = "?"
        '
        'lblISCurrent
        '
        Me.lblISCurrent.Location = New System.Drawing.Point(475, 336)
        Me.lblISCurrent.Name = "lblISCurrent"
        Me.lblISCurrent.Size = New System.Drawing.Size(200, 13)
        Me.lblISCurrent.TabIndex = 90
        Me.lblISCurrent.Text = ""
        '
        'gpbCarerAddress
        '
        Me.gpbCarerAddress.Controls.Add(Me.lblAddr1)
        Me.gpbCarerAddress.Controls.Add(Me.txtAddr1)
        Me.gpbCarerAddress.Controls.Add(Me.lblAddr2)
        Me.gpbCarerAddress.Controls.Add(Me.txtAddr2)
        Me.gpbCarerAddress.Controls.Add(Me.lblSuburb)
        Me.gpbCarerAddress.Controls.Add(Me.txtSuburb)
        Me.gpbCarerAddress.Controls.Add(Me.lblState)
        Me.gpbCarerAddress.Controls.Add(Me.cmbState)
        Me.gpbCarerAddress.Controls.Add(Me.txtPC)
        Me.gpbCarerAddress.Controls.Add(Me.lblCarerCRN)
        Me.gpbCarerAddress.Controls.Add(Me.txtCarerCRN)
        Me.gpbCarerAddress.Visible = False
        Me.gpbCarerAddress.Location = New System.Drawing.Point(10, 400)
        Me.gpbCarerAddress.Name = "gpbCarerAddress"
        Me.gpbCarerAddress.Size = New System.Drawing.Size(330, 165)
        Me.gpbCarerAddress.TabIndex = 91
        Me.gpbCarerAddress.Text = "Carer Address"
        '
        'lblAddr1
        '
        Me.lblAddr1.Location = New System.Drawing.Point(8, 23)
        Me.lblAddr1.Name = "lblAddr1"
        Me.lblAddr1.Size = New System.Drawing.Size(100, 13)
        Me.lblAddr1.TabIndex = 92
        Me.lblAddr1.Text = "Building"
        '
        'txtAddr1
        '
        Me.txtAddr1.Location = New System.Drawing.Point(115, 20)
        Me.txtAddr1.Name = "txtAddr1"
        Me.txtAddr1.Size = New System.Drawing.Size(200, 20)
        Me.txtAddr1.TabIndex = 93
        '
        'lblAddr2
        '
        Me.lblAddr2.Location = New System.Drawing.Point(8, 49)
        Me.lblAddr2.Name = "lblAddr2"
        Me.lblAddr2.Size = New System.Drawing.Size(100, 13)
        Me.lblAddr2.TabIndex = 94
        Me.lblAddr2.Text = "Street"
        '
        'txtAddr2
        '
        Me.txtAddr2.Location = New System.Drawing.Point(115, 46)
        Me.txtAddr2.Name = "txtAddr2"
        Me.txtAddr2.Size = New System.Drawing.Size(200, 20)
        Me.txtAddr2.TabIndex = 95
        '
        'lblSuburb
        '
        Me.lblSuburb.Location = New System.Drawing.Point(8, 75)
        Me.lblSuburb.Name = "lblSuburb"
        Me.lblSuburb.Size = New System.Drawing.Size(100, 13)
        Me.lblSuburb.TabIndex = 96
        Me.lblSuburb.Text = "Suburb"
        '
        'txtSuburb
        '
        Me.txtSuburb.Location = New System.Drawing.Point(115, 72)
        Me.txtSuburb.Name = "txtSuburb"
        Me.txtSuburb.Size = New System.Drawing.Size(200, 20)
        Me.txtSuburb.TabIndex = 97
        '
        'lblState
        '
        Me.lblState.Location = New System.Drawing.Point(8, 101)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(100, 13)
        Me.lblState.TabIndex = 98
        Me.lblState.Text = "State / Postcode"
        '
        'cmbState
        '
        Me.cmbState.Items.AddRange(New Object() {"ACT", "NSW", "NT", "QLD", "SA", "TAS", "VIC", "WA"})
        Me.cmbState.Location = New System.Drawing.Point(115, 98)
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(70, 21)
        Me.cmbState.TabIndex = 99
        '
        'txtPC
        '
        Me.txtPC.Location = New System.Drawing.Point(195, 98)
        Me.txtPC.Name = "txtPC"
        Me.txtPC.Size = New System.Drawing.Size(60, 20)
        Me.txtPC.TabIndex = 100
        '
        'lblCarerCRN
        '
        Me.lblCarerCRN.Location = New System.Drawing.Point(8, 127)
        Me.lblCarerCRN.Name = "lblCarerCRN"
        Me.lblCarerCRN.Size = New System.Drawing.Size(100, 13)
        Me.lblCarerCRN.TabIndex = 101
        Me.lblCarerCRN.Text = "Carer CRN"
        '
        'txtCarerCRN
        '
        Me.txtCarerCRN.Location = New System.Drawing.Point(115, 124)
        Me.txtCarerCRN.Name = "txtCarerCRN"
        Me.txtCarerCRN.Size = New System.Drawing.Size(120, 20)
        Me.txtCarerCRN.TabIndex = 102
        '
        'grpTheBlock
        '
        Me.grpTheBlock.Controls.Add(Me.lblAuthorisedPersonID)
        Me.grpTheBlock.Controls.Add(Me.txtAuthorisedPersonID)
        Me.grpTheBlock.Controls.Add(Me.lblAuthorisedPersonSurname)
        Me.grpTheBlock.Controls.Add(Me.txtAuthorisedPersonFirstname)
        Me.grpTheBlock.Controls.Add(Me.txtAuthorisedPersonLastname)
        Me.grpTheBlock.Controls.Add(Me.lblUnAuthorisedMessage)
        Me.grpTheBlock.Visible = False
        Me.grpTheBlock.Location = New System.Drawing.Point(360, 400)
        Me.grpTheBlock.Name = "grpTheBlock"
        Me.grpTheBlock.Size = New System.Drawing.Size(335, 110)
        Me.grpTheBlock.TabIndex = 103
        Me.grpTheBlock.Text = "Authorised Person"
        '
        'lblAuthorisedPersonID
        '
        Me.lblAuthorisedPersonID.Location = New System.Drawing.Point(8, 23)
        Me.lblAuthorisedPersonID.Name = "lblAuthorisedPersonID"
        Me.lblAuthorisedPersonID.Size = New System.Drawing.Size(100, 13)
        Me.lblAuthorisedPersonID.TabIndex = 104
        Me.lblAuthorisedPersonID.Text = "Personnel ID"
        '
        'txtAuthorisedPersonID
        '
        Me.txtAuthorisedPersonID.ReadOnly = True
        Me.txtAuthorisedPersonID.Location = New System.Drawing.Point(115, 20)
        Me.txtAuthorisedPersonID.Name = "txtAuthorisedPersonID"
        Me.txtAuthorisedPersonID.Size = New System.Drawing.Size(200, 20)
        Me.txtAuthorisedPersonID.TabIndex = 105
        '
        'lblAuthorisedPersonSurname
        '
        Me.lblAuthorisedPersonSurname.Location = New System.Drawing.Point(8, 49)
        Me.lblAuthorisedPersonSurname.Name = "lblAuthorisedPersonSurname"
        Me.lblAuthorisedPersonSurname.Size = New System.Drawing.Size(100, 13)
        Me.lblAuthorisedPersonSurname.TabIndex = 106
        Me.lblAuthorisedPersonSurname.Text = "Name"
        '
        'txtAuthorisedPersonFirstname
        '
        Me.txtAuthorisedPersonFirstname.ReadOnly = True
        Me.txtAuthorisedPersonFirstname.Location = New System.Drawing.Point(115, 46)
        Me.txtAuthorisedPersonFirstname.Name = "txtAuthorisedPersonFirstname"
        Me.txtAuthorisedPersonFirstname.Size = New System.Drawing.Size(98, 20)
        Me.txtAuthorisedPersonFirstname.TabIndex = 107
        '
        'txtAuthorisedPersonLastname
        '
        Me.txtAuthorisedPersonLastname.ReadOnly = True
        Me.txtAuthorisedPersonLastname.Location = New System.Drawing.Point(217, 46)
        Me.txtAuthorisedPersonLastname.Name = "txtAuthorisedPersonLastname"
        Me.txtAuthorisedPersonLastname.Size = New System.Drawing.Size(98, 20)
        Me.txtAuthorisedPersonLastname.TabIndex = 108
        '
        'lblUnAuthorisedMessage
        '
        Me.lblUnAuthorisedMessage.ForeColor = System.Drawing.Color.Red
        Me.lblUnAuthorisedMessage.Visible = False
        Me.lblUnAuthorisedMessage.Location = New System.Drawing.Point(8, 78)
        Me.lblUnAuthorisedMessage.Name = "lblUnAuthorisedMessage"
        Me.lblUnAuthorisedMessage.Size = New System.Drawing.Size(315, 26)
        Me.lblUnAuthorisedMessage.TabIndex = 109
        Me.lblUnAuthorisedMessage.Text = ""
        '
        'butUpdateCCMS
        '
        Me.butUpdateCCMS.Location = New System.Drawing.Point(360, 520)
        Me.butUpdateCCMS.Name = "butUpdateCCMS"
        Me.butUpdateCCMS.Size = New System.Drawing.Size(130, 28)
        Me.butUpdateCCMS.TabIndex = 110
        Me.butUpdateCCMS.Text = "Upload to CCMS"
        '
        'butSynchronizeAll
        '
        Me.butSynchronizeAll.Location = New System.Drawing.Point(500, 520)
        Me.butSynchronizeAll.Name = "butSynchronizeAll"
        Me.butSynchronizeAll.Size = New System.Drawing.Size(130, 28)
        Me.butSynchronizeAll.TabIndex = 111
        Me.butSynchronizeAll.Text = "Synchronise All"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(360, 553)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(335, 12)
        Me.ProgressBar1.TabIndex = 112
        '
        'colUserName
        '
        Me.colUserName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colUserName.DataPropertyName = "colUserName"
        Me.colUserName.HeaderText = "User"
        Me.colUserName.Name = "colUserName"
        Me.colUserName.ReadOnly = True
        '
        'frmUsers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 625)
        Me.Controls.Add(Me.dgvUsers)
        Me.Controls.Add(Me.tabUsers)
        Me.Name = "frmUsers"
        Me.Text = "Users"
        CType(Me.dgvUsers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTheBlock.ResumeLayout(False)
        Me.grpTheBlock.PerformLayout()
        Me.gpbCarerAddress.ResumeLayout(False)
        Me.gpbCarerAddress.PerformLayout()
        Me.tabCCMSDetails.ResumeLayout(False)
        Me.tabCCMSDetails.PerformLayout()
        Me.tabKMOptions.ResumeLayout(False)
        Me.tabKMOptions.PerformLayout()
        Me.tabUsers.ResumeLayout(False)
        Me.ResumeLayout(False)

        ' These handlers carry no Handles clause in the form's code.
        AddHandler Me.dgvUsers.SelectionChanged, AddressOf Me.dgvUsers_SelectionChanged
        AddHandler Me.dtpDateOfEffect.ValueChanged, AddressOf Me.dtpDateOfEffect_ValueChanged
        AddHandler Me.dtpStartDate.ValueChanged, AddressOf Me.dtpStartDate_ValueChanged
        AddHandler Me.dtpEndDate.ValueChanged, AddressOf Me.dtpEndDate_ValueChanged
        AddHandler Me.dtpDateOfBirth.ValueChanged, AddressOf Me.dtpDateOfBirth_ValueChanged
        AddHandler Me.btnHelp_1.Click, AddressOf Me.btnHelp_1_Click

    End Sub

    Friend WithEvents tabKMOptions As System.Windows.Forms.TabPage
    Friend WithEvents tabCCMSDetails As System.Windows.Forms.TabPage
    Friend WithEvents chkSupervisor As System.Windows.Forms.CheckBox
    Friend WithEvents chkFamilyDetails As System.Windows.Forms.CheckBox
    Friend WithEvents chkChildrenDetails As System.Windows.Forms.CheckBox
    Friend WithEvents chkBookingDetails As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTitle As System.Windows.Forms.ComboBox
    Friend WithEvents lblFirstname As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents lblNQAId As System.Windows.Forms.Label
    Friend WithEvents txtNQAId As System.Windows.Forms.TextBox
    Friend WithEvents cmbQualification2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblQualification3 As System.Windows.Forms.Label
    Friend WithEvents cmbQualification3 As System.Windows.Forms.ComboBox
    Friend WithEvents lblOtherQualification As System.Windows.Forms.Label
    Friend WithEvents txtOtherQualification As System.Windows.Forms.TextBox
    Friend WithEvents lblCCMSPersonnelId As System.Windows.Forms.Label
    Friend WithEvents txtCCMSPersonnelId As System.Windows.Forms.TextBox
    Friend WithEvents lblSPPersonnelId As System.Windows.Forms.Label
    Friend WithEvents txtSPPersonnelId As System.Windows.Forms.TextBox
    Friend WithEvents lblAuthorisationStatus As System.Windows.Forms.Label
    Friend WithEvents txtAuthorisationStatus As System.Windows.Forms.TextBox
    Friend WithEvents lblPositionTitle As System.Windows.Forms.Label
    Friend WithEvents txtPositionTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblRole As System.Windows.Forms.Label
    Friend WithEvents cmbRole As System.Windows.Forms.ComboBox
    Friend WithEvents lblPositionTypeAsterisk As System.Windows.Forms.Label
    Friend WithEvents lblRoleAsterisk As System.Windows.Forms.Label
    Friend WithEvents lblDateOfEffect As System.Windows.Forms.Label
    Friend WithEvents dtpDateOfEffect As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents dtpStartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents dtpEndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDOB As System.Windows.Forms.Label
    Friend WithEvents txtDOB As System.Windows.Forms.TextBox
    Friend WithEvents dtpDateOfBirth As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnHelp_1 As System.Windows.Forms.Button
    Friend WithEvents chkIsContact As System.Windows.Forms.CheckBox
    Friend WithEvents chkKeyPerson As System.Windows.Forms.CheckBox
    Friend WithEvents chkAuthorisedPerson As System.Windows.Forms.CheckBox
    Friend WithEvents lblISCurrent As System.Windows.Forms.Label
    Friend WithEvents lblAddr1 As System.Windows.Forms.Label
    Friend WithEvents txtAddr1 As System.Windows.Forms.TextBox
    Friend WithEvents lblAddr2 As System.Windows.Forms.Label
    Friend WithEvents txtAddr2 As System.Windows.Forms.TextBox
    Friend WithEvents lblSuburb As System.Windows.Forms.Label
    Friend WithEvents txtSuburb As System.Windows.Forms.TextBox
    Friend WithEvents lblState As System.Windows.Forms.Label
    Friend WithEvents cmbState As System.Windows.Forms.ComboBox
    Friend WithEvents txtPC As System.Windows.Forms.TextBox
    Friend WithEvents colUserName As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' The CCMS personnel row shown for the selected user (a new row when CCMS has none).
    ''' </summary>
    Private dr2 As DataRow
    Private _HelpScreen1 As frmUsersHelp
    ''' <summary>
    ''' True until the form is first shown, so binding the user list while loading does not
    ''' refresh the details before the centre's approval is known.
    ''' </summary>
    Friend frmUsersFormOpeningForFirstTime As Boolean = True

    Private Sub frmUsers_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        frmUsersFormOpeningForFirstTime = False
    End Sub

End Class
