<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParent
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.colGuardianName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpGuardian = New System.Windows.Forms.TabPage()
        Me.tpPartner = New System.Windows.Forms.TabPage()
        Me.tpContacts = New System.Windows.Forms.TabPage()
        Me.tpBilling = New System.Windows.Forms.TabPage()
        Me.lblGuardiansTitle = New System.Windows.Forms.Label()
        Me.cmbGuardiansTitle = New System.Windows.Forms.ComboBox()
        Me.lblGuardiansFirstName = New System.Windows.Forms.Label()
        Me.txtGuardiansFirstName = New System.Windows.Forms.TextBox()
        Me.lblGuardiansSurname = New System.Windows.Forms.Label()
        Me.txtGuardiansSurname = New System.Windows.Forms.TextBox()
        Me.lblGuardiansStreet = New System.Windows.Forms.Label()
        Me.txtGuardiansStreet = New System.Windows.Forms.TextBox()
        Me.lblGuardiansSuburb = New System.Windows.Forms.Label()
        Me.txtGuardiansSuburb = New System.Windows.Forms.TextBox()
        Me.lblGuardiansState = New System.Windows.Forms.Label()
        Me.txtGuardiansState = New System.Windows.Forms.TextBox()
        Me.lblGuardiansPostCode = New System.Windows.Forms.Label()
        Me.txtGuardiansPostCode = New System.Windows.Forms.TextBox()
        Me.lblGuardiansHomePhone = New System.Windows.Forms.Label()
        Me.txtGuardiansHomePhone = New System.Windows.Forms.TextBox()
        Me.lblGuardiansMobilePhone = New System.Windows.Forms.Label()
        Me.txtGuardiansMobilePhone = New System.Windows.Forms.TextBox()
        Me.lblGuardiansEmployerName = New System.Windows.Forms.Label()
        Me.txtGuardiansEmployerName = New System.Windows.Forms.TextBox()
        Me.lblGuardiansEmployerPhone = New System.Windows.Forms.Label()
        Me.txtGuardiansEmployerPhone = New System.Windows.Forms.TextBox()
        Me.lblGuardiansDOB = New System.Windows.Forms.Label()
        Me.txtGuardiansDOB = New System.Windows.Forms.TextBox()
        Me.lblCRN = New System.Windows.Forms.Label()
        Me.txtCRN = New System.Windows.Forms.TextBox()
        Me.lblEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.chkIncludeEmail1 = New System.Windows.Forms.CheckBox()
        Me.lblEmail2 = New System.Windows.Forms.Label()
        Me.txtEmail2 = New System.Windows.Forms.TextBox()
        Me.chkIncludeEmail2 = New System.Windows.Forms.CheckBox()
        Me.lblPartnersTitle = New System.Windows.Forms.Label()
        Me.cmbPartnersTitle = New System.Windows.Forms.ComboBox()
        Me.lblPartnersFirstName = New System.Windows.Forms.Label()
        Me.txtPartnersFirstName = New System.Windows.Forms.TextBox()
        Me.lblPartnersSurname = New System.Windows.Forms.Label()
        Me.txtPartnersSurname = New System.Windows.Forms.TextBox()
        Me.lblPartnersStreet = New System.Windows.Forms.Label()
        Me.txtPartnersStreet = New System.Windows.Forms.TextBox()
        Me.lblPartnersSuburb = New System.Windows.Forms.Label()
        Me.txtPartnersSuburb = New System.Windows.Forms.TextBox()
        Me.lblPartnersState = New System.Windows.Forms.Label()
        Me.txtPartnersState = New System.Windows.Forms.TextBox()
        Me.lblPartnersPostCode = New System.Windows.Forms.Label()
        Me.txtPartnersPostCode = New System.Windows.Forms.TextBox()
        Me.lblPartnersHomePhone = New System.Windows.Forms.Label()
        Me.txtPartnersHomePhone = New System.Windows.Forms.TextBox()
        Me.lblPartnersMobilePhone = New System.Windows.Forms.Label()
        Me.txtPartnersMobilePhone = New System.Windows.Forms.TextBox()
        Me.lblPartnersEmployerName = New System.Windows.Forms.Label()
        Me.txtPartnersEmployerName = New System.Windows.Forms.TextBox()
        Me.lblPartnersEmployerPhone = New System.Windows.Forms.Label()
        Me.txtPartnersEmployerPhone = New System.Windows.Forms.TextBox()
        Me.chkIsPartnerContactKioskVisible = New System.Windows.Forms.CheckBox()
        Me.lblEmergenceyContact1 = New System.Windows.Forms.Label()
        Me.txtEmergenceyContact1 = New System.Windows.Forms.TextBox()
        Me.lblEmergenceyPhone1 = New System.Windows.Forms.Label()
        Me.txtEmergenceyPhone1 = New System.Windows.Forms.TextBox()
        Me.lblEmergenceyMobile1 = New System.Windows.Forms.Label()
        Me.txtEmergenceyMobile1 = New System.Windows.Forms.TextBox()
        Me.chkIsEmergencyContact1KioskVisible = New System.Windows.Forms.CheckBox()
        Me.lblEmergenceyContact2 = New System.Windows.Forms.Label()
        Me.txtEmergenceyContact2 = New System.Windows.Forms.TextBox()
        Me.lblEmergenceyPhone2 = New System.Windows.Forms.Label()
        Me.txtEmergenceyPhone2 = New System.Windows.Forms.TextBox()
        Me.lblEmergenceyMobile2 = New System.Windows.Forms.Label()
        Me.txtEmergenceyMobile2 = New System.Windows.Forms.TextBox()
        Me.chkIsEmergencyContact2KioskVisible = New System.Windows.Forms.CheckBox()
        Me.lblEmergenceyContact3 = New System.Windows.Forms.Label()
        Me.txtEmergenceyContact3 = New System.Windows.Forms.TextBox()
        Me.lblEmergenceyPhone3 = New System.Windows.Forms.Label()
        Me.txtEmergenceyPhone3 = New System.Windows.Forms.TextBox()
        Me.lblEmergenceyMobile3 = New System.Windows.Forms.Label()
        Me.txtEmergenceyMobile3 = New System.Windows.Forms.TextBox()
        Me.chkIsEmergencyContact3KioskVisible = New System.Windows.Forms.CheckBox()
        Me.lblDoctorsName = New System.Windows.Forms.Label()
        Me.txtDoctorsName = New System.Windows.Forms.TextBox()
        Me.lblDoctorsStreet = New System.Windows.Forms.Label()
        Me.txtDoctorsStreet = New System.Windows.Forms.TextBox()
        Me.lblDoctorsPhone = New System.Windows.Forms.Label()
        Me.txtDoctorsPhone = New System.Windows.Forms.TextBox()
        Me.lblDentistName = New System.Windows.Forms.Label()
        Me.txtDentistName = New System.Windows.Forms.TextBox()
        Me.lblDentistPhone = New System.Windows.Forms.Label()
        Me.txtDentistPhone = New System.Windows.Forms.TextBox()
        Me.lblMedicareNo = New System.Windows.Forms.Label()
        Me.txtMedicareNo = New System.Windows.Forms.TextBox()
        Me.lblHealthCareNo = New System.Windows.Forms.Label()
        Me.txtHealthCareNo = New System.Windows.Forms.TextBox()
        Me.chkAmbulanceSubscriber = New System.Windows.Forms.CheckBox()
        Me.lblAmbulanceSubscriptionNo = New System.Windows.Forms.Label()
        Me.txtAmbulanceSubscriptionNo = New System.Windows.Forms.TextBox()
        Me.chkAcceptArrangements = New System.Windows.Forms.CheckBox()
        Me.chkPrintStatement = New System.Windows.Forms.CheckBox()
        Me.lblBPayReferenceNumber = New System.Windows.Forms.Label()
        Me.txtBPayReferenceNumber = New System.Windows.Forms.TextBox()
        Me.btnAssignBPay = New System.Windows.Forms.Button()
        Me.lblBank = New System.Windows.Forms.Label()
        Me.cmbBank = New System.Windows.Forms.ComboBox()
        Me.lblDrawer = New System.Windows.Forms.Label()
        Me.txtDrawer = New System.Windows.Forms.TextBox()
        Me.lblBranch = New System.Windows.Forms.Label()
        Me.txtBranch = New System.Windows.Forms.TextBox()
        Me.chkEziDebit = New System.Windows.Forms.CheckBox()
        Me.lblEziDebitMaxAmount = New System.Windows.Forms.Label()
        Me.txtEziDebitMaxAmount = New System.Windows.Forms.TextBox()
        Me.lblGatewayCustomer = New System.Windows.Forms.Label()
        Me.txtGatewayCustomer = New System.Windows.Forms.TextBox()
        Me.lblComments = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tpGuardian.SuspendLayout()
        Me.tpPartner.SuspendLayout()
        Me.tpContacts.SuspendLayout()
        Me.tpBilling.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colGuardianName})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 12)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(240, 480)
        Me.DataGridView1.TabIndex = 0
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'colGuardianName
        '
        Me.colGuardianName.DataPropertyName = "GuardianName"
        Me.colGuardianName.HeaderText = "Family"
        Me.colGuardianName.Name = "colGuardianName"
        Me.colGuardianName.ReadOnly = True
        Me.colGuardianName.Width = 220
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tpGuardian)
        Me.TabControl1.Controls.Add(Me.tpPartner)
        Me.TabControl1.Controls.Add(Me.tpContacts)
        Me.TabControl1.Controls.Add(Me.tpBilling)
        Me.TabControl1.Location = New System.Drawing.Point(260, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(728, 480)
        Me.TabControl1.TabIndex = 1
        '
        'tpGuardian
        '
        Me.tpGuardian.Controls.Add(Me.lblGuardiansTitle)
        Me.tpGuardian.Controls.Add(Me.cmbGuardiansTitle)
        Me.tpGuardian.Controls.Add(Me.lblGuardiansFirstName)
        Me.tpGuardian.Controls.Add(Me.txtGuardiansFirstName)
        Me.tpGuardian.Controls.Add(Me.lblGuardiansSurname)
        Me.tpGuardian.Controls.Add(Me.txtGuardiansSurname)
        Me.tpGuardian.Controls.Add(Me.lblGuardiansStreet)
        Me.tpGuardian.Controls.Add(Me.txtGuardiansStreet)
        Me.tpGuardian.Controls.Add(Me.lblGuardiansSuburb)
        Me.tpGuardian.Controls.Add(Me.txtGuardiansSuburb)
        Me.tpGuardian.Controls.Add(Me.lblGuardiansState)
        Me.tpGuardian.Controls.Add(Me.txtGuardiansState)
        Me.tpGuardian.Controls.Add(Me.lblGuardiansPostCode)
        Me.tpGuardian.Controls.Add(Me.txtGuardiansPostCode)
        Me.tpGuardian.Controls.Add(Me.lblGuardiansHomePhone)
        Me.tpGuardian.Controls.Add(Me.txtGuardiansHomePhone)
        Me.tpGuardian.Controls.Add(Me.lblGuardiansMobilePhone)
        Me.tpGuardian.Controls.Add(Me.txtGuardiansMobilePhone)
        Me.tpGuardian.Controls.Add(Me.lblGuardiansEmployerName)
        Me.tpGuardian.Controls.Add(Me.txtGuardiansEmployerName)
        Me.tpGuardian.Controls.Add(Me.lblGuardiansEmployerPhone)
        Me.tpGuardian.Controls.Add(Me.txtGuardiansEmployerPhone)
        Me.tpGuardian.Controls.Add(Me.lblGuardiansDOB)
        Me.tpGuardian.Controls.Add(Me.txtGuardiansDOB)
        Me.tpGuardian.Controls.Add(Me.lblCRN)
        Me.tpGuardian.Controls.Add(Me.txtCRN)
        Me.tpGuardian.Controls.Add(Me.lblEmail)
        Me.tpGuardian.Controls.Add(Me.txtEmail)
        Me.tpGuardian.Controls.Add(Me.chkIncludeEmail1)
        Me.tpGuardian.Controls.Add(Me.lblEmail2)
        Me.tpGuardian.Controls.Add(Me.txtEmail2)
        Me.tpGuardian.Controls.Add(Me.chkIncludeEmail2)
        Me.tpGuardian.Name = "tpGuardian"
        Me.tpGuardian.Padding = New System.Windows.Forms.Padding(3)
        Me.tpGuardian.TabIndex = 2
        Me.tpGuardian.Text = "Guardian"
        Me.tpGuardian.UseVisualStyleBackColor = True
        '
        'tpPartner
        '
        Me.tpPartner.Controls.Add(Me.lblPartnersTitle)
        Me.tpPartner.Controls.Add(Me.cmbPartnersTitle)
        Me.tpPartner.Controls.Add(Me.lblPartnersFirstName)
        Me.tpPartner.Controls.Add(Me.txtPartnersFirstName)
        Me.tpPartner.Controls.Add(Me.lblPartnersSurname)
        Me.tpPartner.Controls.Add(Me.txtPartnersSurname)
        Me.tpPartner.Controls.Add(Me.lblPartnersStreet)
        Me.tpPartner.Controls.Add(Me.txtPartnersStreet)
        Me.tpPartner.Controls.Add(Me.lblPartnersSuburb)
        Me.tpPartner.Controls.Add(Me.txtPartnersSuburb)
        Me.tpPartner.Controls.Add(Me.lblPartnersState)
        Me.tpPartner.Controls.Add(Me.txtPartnersState)
        Me.tpPartner.Controls.Add(Me.lblPartnersPostCode)
        Me.tpPartner.Controls.Add(Me.txtPartnersPostCode)
        Me.tpPartner.Controls.Add(Me.lblPartnersHomePhone)
        Me.tpPartner.Controls.Add(Me.txtPartnersHomePhone)
        Me.tpPartner.Controls.Add(Me.lblPartnersMobilePhone)
        Me.tpPartner.Controls.Add(Me.txtPartnersMobilePhone)
        Me.tpPartner.Controls.Add(Me.lblPartnersEmployerName)
        Me.tpPartner.Controls.Add(Me.txtPartnersEmployerName)
        Me.tpPartner.Controls.Add(Me.lblPartnersEmployerPhone)
        Me.tpPartner.Controls.Add(Me.txtPartnersEmployerPhone)
        Me.tpPartner.Controls.Add(Me.chkIsPartnerContactKioskVisible)
        Me.tpPartner.Name = "tpPartner"
        Me.tpPartner.Padding = New System.Windows.Forms.Padding(3)
        Me.tpPartner.TabIndex = 3
        Me.tpPartner.Text = "Partner"
        Me.tpPartner.UseVisualStyleBackColor = True
        '
        'tpContacts
        '
        Me.tpContacts.Controls.Add(Me.lblEmergenceyContact1)
        Me.tpContacts.Controls.Add(Me.txtEmergenceyContact1)
        Me.tpContacts.Controls.Add(Me.lblEmergenceyPhone1)
        Me.tpContacts.Controls.Add(Me.txtEmergenceyPhone1)
        Me.tpContacts.Controls.Add(Me.lblEmergenceyMobile1)
        Me.tpContacts.Controls.Add(Me.txtEmergenceyMobile1)
        Me.tpContacts.Controls.Add(Me.chkIsEmergencyContact1KioskVisible)
        Me.tpContacts.Controls.Add(Me.lblEmergenceyContact2)
        Me.tpContacts.Controls.Add(Me.txtEmergenceyContact2)
        Me.tpContacts.Controls.Add(Me.lblEmergenceyPhone2)
        Me.tpContacts.Controls.Add(Me.txtEmergenceyPhone2)
        Me.tpContacts.Controls.Add(Me.lblEmergenceyMobile2)
        Me.tpContacts.Controls.Add(Me.txtEmergenceyMobile2)
        Me.tpContacts.Controls.Add(Me.chkIsEmergencyContact2KioskVisible)
        Me.tpContacts.Controls.Add(Me.lblEmergenceyContact3)
        Me.tpContacts.Controls.Add(Me.txtEmergenceyContact3)
        Me.tpContacts.Controls.Add(Me.lblEmergenceyPhone3)
        Me.tpContacts.Controls.Add(Me.txtEmergenceyPhone3)
        Me.tpContacts.Controls.Add(Me.lblEmergenceyMobile3)
        Me.tpContacts.Controls.Add(Me.txtEmergenceyMobile3)
        Me.tpContacts.Controls.Add(Me.chkIsEmergencyContact3KioskVisible)
        Me.tpContacts.Controls.Add(Me.lblDoctorsName)
        Me.tpContacts.Controls.Add(Me.txtDoctorsName)
        Me.tpContacts.Controls.Add(Me.lblDoctorsStreet)
        Me.tpContacts.Controls.Add(Me.txtDoctorsStreet)
        Me.tpContacts.Controls.Add(Me.lblDoctorsPhone)
        Me.tpContacts.Controls.Add(Me.txtDoctorsPhone)
        Me.tpContacts.Controls.Add(Me.lblDentistName)
        Me.tpContacts.Controls.Add(Me.txtDentistName)
        Me.tpContacts.Controls.Add(Me.lblDentistPhone)
        Me.tpContacts.Controls.Add(Me.txtDentistPhone)
        Me.tpContacts.Controls.Add(Me.lblMedicareNo)
        Me.tpContacts.Controls.Add(Me.txtMedicareNo)
        Me.tpContacts.Controls.Add(Me.lblHealthCareNo)
        Me.tpContacts.Controls.Add(Me.txtHealthCareNo)
        Me.tpContacts.Controls.Add(Me.chkAmbulanceSubscriber)
        Me.tpContacts.Controls.Add(Me.lblAmbulanceSubscriptionNo)
        Me.tpContacts.Controls.Add(Me.txtAmbulanceSubscriptionNo)
        Me.tpContacts.Controls.Add(Me.chkAcceptArrangements)
        Me.tpContacts.Name = "tpContacts"
        Me.tpContacts.Padding = New System.Windows.Forms.Padding(3)
        Me.tpContacts.TabIndex = 4
        Me.tpContacts.Text = "Contacts && Medical"
        Me.tpContacts.UseVisualStyleBackColor = True
        '
        'tpBilling
        '
        Me.tpBilling.Controls.Add(Me.chkPrintStatement)
        Me.tpBilling.Controls.Add(Me.lblBPayReferenceNumber)
        Me.tpBilling.Controls.Add(Me.txtBPayReferenceNumber)
        Me.tpBilling.Controls.Add(Me.btnAssignBPay)
        Me.tpBilling.Controls.Add(Me.lblBank)
        Me.tpBilling.Controls.Add(Me.cmbBank)
        Me.tpBilling.Controls.Add(Me.lblDrawer)
        Me.tpBilling.Controls.Add(Me.txtDrawer)
        Me.tpBilling.Controls.Add(Me.lblBranch)
        Me.tpBilling.Controls.Add(Me.txtBranch)
        Me.tpBilling.Controls.Add(Me.chkEziDebit)
        Me.tpBilling.Controls.Add(Me.lblEziDebitMaxAmount)
        Me.tpBilling.Controls.Add(Me.txtEziDebitMaxAmount)
        Me.tpBilling.Controls.Add(Me.lblGatewayCustomer)
        Me.tpBilling.Controls.Add(Me.txtGatewayCustomer)
        Me.tpBilling.Controls.Add(Me.lblComments)
        Me.tpBilling.Controls.Add(Me.txtComments)
        Me.tpBilling.Name = "tpBilling"
        Me.tpBilling.Padding = New System.Windows.Forms.Padding(3)
        Me.tpBilling.TabIndex = 5
        Me.tpBilling.Text = "Billing"
        Me.tpBilling.UseVisualStyleBackColor = True
        '
        'lblGuardiansTitle
        '
        Me.lblGuardiansTitle.AutoSize = True
        Me.lblGuardiansTitle.Location = New System.Drawing.Point(10, 13)
        Me.lblGuardiansTitle.Name = "lblGuardiansTitle"
        Me.lblGuardiansTitle.TabIndex = 6
        Me.lblGuardiansTitle.Text = "Title"
        '
        'cmbGuardiansTitle
        '
        Me.cmbGuardiansTitle.Location = New System.Drawing.Point(110, 10)
        Me.cmbGuardiansTitle.Name = "cmbGuardiansTitle"
        Me.cmbGuardiansTitle.Size = New System.Drawing.Size(70, 21)
        Me.cmbGuardiansTitle.TabIndex = 7
        Me.cmbGuardiansTitle.Items.AddRange(New Object() {"Mr", "Mrs", "Ms", "Miss", "Dr"})
        '
        'lblGuardiansFirstName
        '
        Me.lblGuardiansFirstName.AutoSize = True
        Me.lblGuardiansFirstName.Location = New System.Drawing.Point(10, 41)
        Me.lblGuardiansFirstName.Name = "lblGuardiansFirstName"
        Me.lblGuardiansFirstName.TabIndex = 8
        Me.lblGuardiansFirstName.Text = "First Name"
        '
        'txtGuardiansFirstName
        '
        Me.txtGuardiansFirstName.Location = New System.Drawing.Point(110, 38)
        Me.txtGuardiansFirstName.Name = "txtGuardiansFirstName"
        Me.txtGuardiansFirstName.Size = New System.Drawing.Size(200, 20)
        Me.txtGuardiansFirstName.TabIndex = 9
        '
        'lblGuardiansSurname
        '
        Me.lblGuardiansSurname.AutoSize = True
        Me.lblGuardiansSurname.Location = New System.Drawing.Point(10, 69)
        Me.lblGuardiansSurname.Name = "lblGuardiansSurname"
        Me.lblGuardiansSurname.TabIndex = 10
        Me.lblGuardiansSurname.Text = "Surname"
        '
        'txtGuardiansSurname
        '
        Me.txtGuardiansSurname.Location = New System.Drawing.Point(110, 66)
        Me.txtGuardiansSurname.Name = "txtGuardiansSurname"
        Me.txtGuardiansSurname.Size = New System.Drawing.Size(200, 20)
        Me.txtGuardiansSurname.TabIndex = 11
        '
        'lblGuardiansStreet
        '
        Me.lblGuardiansStreet.AutoSize = True
        Me.lblGuardiansStreet.Location = New System.Drawing.Point(10, 153)
        Me.lblGuardiansStreet.Name = "lblGuardiansStreet"
        Me.lblGuardiansStreet.TabIndex = 12
        Me.lblGuardiansStreet.Text = "Street"
        '
        'txtGuardiansStreet
        '
        Me.txtGuardiansStreet.Location = New System.Drawing.Point(110, 150)
        Me.txtGuardiansStreet.Name = "txtGuardiansStreet"
        Me.txtGuardiansStreet.Size = New System.Drawing.Size(300, 20)
        Me.txtGuardiansStreet.TabIndex = 13
        '
        'lblGuardiansSuburb
        '
        Me.lblGuardiansSuburb.AutoSize = True
        Me.lblGuardiansSuburb.Location = New System.Drawing.Point(10, 181)
        Me.lblGuardiansSuburb.Name = "lblGuardiansSuburb"
        Me.lblGuardiansSuburb.TabIndex = 14
        Me.lblGuardiansSuburb.Text = "Suburb"
        '
        'txtGuardiansSuburb
        '
        Me.txtGuardiansSuburb.Location = New System.Drawing.Point(110, 178)
        Me.txtGuardiansSuburb.Name = "txtGuardiansSuburb"
        Me.txtGuardiansSuburb.Size = New System.Drawing.Size(160, 20)
        Me.txtGuardiansSuburb.TabIndex = 15
        '
        'lblGuardiansState
        '
        Me.lblGuardiansState.AutoSize = True
        Me.lblGuardiansState.Location = New System.Drawing.Point(280, 181)
        Me.lblGuardiansState.Name = "lblGuardiansState"
        Me.lblGuardiansState.TabIndex = 16
        Me.lblGuardiansState.Text = "State"
        '
        'txtGuardiansState
        '
        Me.txtGuardiansState.Location = New System.Drawing.Point(320, 178)
        Me.txtGuardiansState.Name = "txtGuardiansState"
        Me.txtGuardiansState.Size = New System.Drawing.Size(50, 20)
        Me.txtGuardiansState.TabIndex = 17
        '
        'lblGuardiansPostCode
        '
        Me.lblGuardiansPostCode.AutoSize = True
        Me.lblGuardiansPostCode.Location = New System.Drawing.Point(380, 181)
        Me.lblGuardiansPostCode.Name = "lblGuardiansPostCode"
        Me.lblGuardiansPostCode.TabIndex = 18
        Me.lblGuardiansPostCode.Text = "Postcode"
        '
        'txtGuardiansPostCode
        '
        Me.txtGuardiansPostCode.Location = New System.Drawing.Point(435, 178)
        Me.txtGuardiansPostCode.Name = "txtGuardiansPostCode"
        Me.txtGuardiansPostCode.Size = New System.Drawing.Size(50, 20)
        Me.txtGuardiansPostCode.TabIndex = 19
        '
        'lblGuardiansHomePhone
        '
        Me.lblGuardiansHomePhone.AutoSize = True
        Me.lblGuardiansHomePhone.Location = New System.Drawing.Point(10, 209)
        Me.lblGuardiansHomePhone.Name = "lblGuardiansHomePhone"
        Me.lblGuardiansHomePhone.TabIndex = 20
        Me.lblGuardiansHomePhone.Text = "Home Phone"
        '
        'txtGuardiansHomePhone
        '
        Me.txtGuardiansHomePhone.Location = New System.Drawing.Point(110, 206)
        Me.txtGuardiansHomePhone.Name = "txtGuardiansHomePhone"
        Me.txtGuardiansHomePhone.Size = New System.Drawing.Size(150, 20)
        Me.txtGuardiansHomePhone.TabIndex = 21
        '
        'lblGuardiansMobilePhone
        '
        Me.lblGuardiansMobilePhone.AutoSize = True
        Me.lblGuardiansMobilePhone.Location = New System.Drawing.Point(10, 237)
        Me.lblGuardiansMobilePhone.Name = "lblGuardiansMobilePhone"
        Me.lblGuardiansMobilePhone.TabIndex = 22
        Me.lblGuardiansMobilePhone.Text = "Mobile"
        '
        'txtGuardiansMobilePhone
        '
        Me.txtGuardiansMobilePhone.Location = New System.Drawing.Point(110, 234)
        Me.txtGuardiansMobilePhone.Name = "txtGuardiansMobilePhone"
        Me.txtGuardiansMobilePhone.Size = New System.Drawing.Size(150, 20)
        Me.txtGuardiansMobilePhone.TabIndex = 23
        '
        'lblGuardiansEmployerName
        '
        Me.lblGuardiansEmployerName.AutoSize = True
        Me.lblGuardiansEmployerName.Location = New System.Drawing.Point(10, 265)
        Me.lblGuardiansEmployerName.Name = "lblGuardiansEmployerName"
        Me.lblGuardiansEmployerName.TabIndex = 24
        Me.lblGuardiansEmployerName.Text = "Employer"
        '
        'txtGuardiansEmployerName
        '
        Me.txtGuardiansEmployerName.Location = New System.Drawing.Point(110, 262)
        Me.txtGuardiansEmployerName.Name = "txtGuardiansEmployerName"
        Me.txtGuardiansEmployerName.Size = New System.Drawing.Size(250, 20)
        Me.txtGuardiansEmployerName.TabIndex = 25
        '
        'lblGuardiansEmployerPhone
        '
        Me.lblGuardiansEmployerPhone.AutoSize = True
        Me.lblGuardiansEmployerPhone.Location = New System.Drawing.Point(10, 293)
        Me.lblGuardiansEmployerPhone.Name = "lblGuardiansEmployerPhone"
        Me.lblGuardiansEmployerPhone.TabIndex = 26
        Me.lblGuardiansEmployerPhone.Text = "Employer Phone"
        '
        'txtGuardiansEmployerPhone
        '
        Me.txtGuardiansEmployerPhone.Location = New System.Drawing.Point(110, 290)
        Me.txtGuardiansEmployerPhone.Name = "txtGuardiansEmployerPhone"
        Me.txtGuardiansEmployerPhone.Size = New System.Drawing.Size(150, 20)
        Me.txtGuardiansEmployerPhone.TabIndex = 27
        '
        'lblGuardiansDOB
        '
        Me.lblGuardiansDOB.AutoSize = True
        Me.lblGuardiansDOB.Location = New System.Drawing.Point(10, 97)
        Me.lblGuardiansDOB.Name = "lblGuardiansDOB"
        Me.lblGuardiansDOB.TabIndex = 28
        Me.lblGuardiansDOB.Text = "Date of Birth"
        '
        'txtGuardiansDOB
        '
        Me.txtGuardiansDOB.Location = New System.Drawing.Point(110, 94)
        Me.txtGuardiansDOB.Name = "txtGuardiansDOB"
        Me.txtGuardiansDOB.Size = New System.Drawing.Size(90, 20)
        Me.txtGuardiansDOB.TabIndex = 29
        '
        'lblCRN
        '
        Me.lblCRN.AutoSize = True
        Me.lblCRN.Location = New System.Drawing.Point(10, 125)
        Me.lblCRN.Name = "lblCRN"
        Me.lblCRN.TabIndex = 30
        Me.lblCRN.Text = "CRN"
        '
        'txtCRN
        '
        Me.txtCRN.Location = New System.Drawing.Point(110, 122)
        Me.txtCRN.Name = "txtCRN"
        Me.txtCRN.Size = New System.Drawing.Size(120, 20)
        Me.txtCRN.TabIndex = 31
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.Location = New System.Drawing.Point(10, 321)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.TabIndex = 32
        Me.lblEmail.Text = "E-mail"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(110, 318)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(250, 20)
        Me.txtEmail.TabIndex = 33
        '
        'chkIncludeEmail1
        '
        Me.chkIncludeEmail1.AutoSize = True
        Me.chkIncludeEmail1.Location = New System.Drawing.Point(370, 320)
        Me.chkIncludeEmail1.Name = "chkIncludeEmail1"
        Me.chkIncludeEmail1.TabIndex = 34
        Me.chkIncludeEmail1.Text = "Send statements"
        Me.chkIncludeEmail1.UseVisualStyleBackColor = True
        '
        'lblEmail2
        '
        Me.lblEmail2.AutoSize = True
        Me.lblEmail2.Location = New System.Drawing.Point(10, 349)
        Me.lblEmail2.Name = "lblEmail2"
        Me.lblEmail2.TabIndex = 35
        Me.lblEmail2.Text = "E-mail 2"
        '
        'txtEmail2
        '
        Me.txtEmail2.Location = New System.Drawing.Point(110, 346)
        Me.txtEmail2.Name = "txtEmail2"
        Me.txtEmail2.Size = New System.Drawing.Size(250, 20)
        Me.txtEmail2.TabIndex = 36
        '
        'chkIncludeEmail2
        '
        Me.chkIncludeEmail2.AutoSize = True
        Me.chkIncludeEmail2.Location = New System.Drawing.Point(370, 348)
        Me.chkIncludeEmail2.Name = "chkIncludeEmail2"
        Me.chkIncludeEmail2.TabIndex = 37
        Me.chkIncludeEmail2.Text = "Send statements"
        Me.chkIncludeEmail2.UseVisualStyleBackColor = True
        '
        'lblPartnersTitle
        '
        Me.lblPartnersTitle.AutoSize = True
        Me.lblPartnersTitle.Location = New System.Drawing.Point(10, 13)
        Me.lblPartnersTitle.Name = "lblPartnersTitle"
        Me.lblPartnersTitle.TabIndex = 38
        Me.lblPartnersTitle.Text = "Title"
        '
        'cmbPartnersTitle
        '
        Me.cmbPartnersTitle.Location = New System.Drawing.Point(110, 10)
        Me.cmbPartnersTitle.Name = "cmbPartnersTitle"
        Me.cmbPartnersTitle.Size = New System.Drawing.Size(70, 21)
        Me.cmbPartnersTitle.TabIndex = 39
        Me.cmbPartnersTitle.Items.AddRange(New Object() {"Mr", "Mrs", "Ms", "Miss", "Dr"})
        '
        'lblPartnersFirstName
        '
        Me.lblPartnersFirstName.AutoSize = True
        Me.lblPartnersFirstName.Location = New System.Drawing.Point(10, 41)
        Me.lblPartnersFirstName.Name = "lblPartnersFirstName"
        Me.lblPartnersFirstName.TabIndex = 40
        Me.lblPartnersFirstName.Text = "First Name"
        '
        'txtPartnersFirstName
        '
        Me.txtPartnersFirstName.Location = New System.Drawing.Point(110, 38)
        Me.txtPartnersFirstName.Name = "txtPartnersFirstName"
        Me.txtPartnersFirstName.Size = New System.Drawing.Size(200, 20)
        Me.txtPartnersFirstName.TabIndex = 41
        '
        'lblPartnersSurname
        '
        Me.lblPartnersSurname.AutoSize = True
        Me.lblPartnersSurname.Location = New System.Drawing.Point(10, 69)
        Me.lblPartnersSurname.Name = "lblPartnersSurname"
        Me.lblPartnersSurname.TabIndex = 42
        Me.lblPartnersSurname.Text = "Surname"
        '
        'txtPartnersSurname
        '
        Me.txtPartnersSurname.Location = New System.Drawing.Point(110, 66)
        Me.txtPartnersSurname.Name = "txtPartnersSurname"
        Me.txtPartnersSurname.Size = New System.Drawing.Size(200, 20)
        Me.txtPartnersSurname.TabIndex = 43
        '
        'lblPartnersStreet
        '
        Me.lblPartnersStreet.AutoSize = True
        Me.lblPartnersStreet.Location = New System.Drawing.Point(10, 153)
        Me.lblPartnersStreet.Name = "lblPartnersStreet"
        Me.lblPartnersStreet.TabIndex = 44
        Me.lblPartnersStreet.Text = "Street"
        '
        'txtPartnersStreet
        '
        Me.txtPartnersStreet.Location = New System.Drawing.Point(110, 150)
        Me.txtPartnersStreet.Name = "txtPartnersStreet"
        Me.txtPartnersStreet.Size = New System.Drawing.Size(300, 20)
        Me.txtPartnersStreet.TabIndex = 45
        '
        'lblPartnersSuburb
        '
        Me.lblPartnersSuburb.AutoSize = True
        Me.lblPartnersSuburb.Location = New System.Drawing.Point(10, 181)
        Me.lblPartnersSuburb.Name = "lblPartnersSuburb"
        Me.lblPartnersSuburb.TabIndex = 46
        Me.lblPartnersSuburb.Text = "Suburb"
        '
        'txtPartnersSuburb
        '
        Me.txtPartnersSuburb.Location = New System.Drawing.Point(110, 178)
        Me.txtPartnersSuburb.Name = "txtPartnersSuburb"
        Me.txtPartnersSuburb.Size = New System.Drawing.Size(160, 20)
        Me.txtPartnersSuburb.TabIndex = 47
        '
        'lblPartnersState
        '
        Me.lblPartnersState.AutoSize = True
        Me.lblPartnersState.Location = New System.Drawing.Point(280, 181)
        Me.lblPartnersState.Name = "lblPartnersState"
        Me.lblPartnersState.TabIndex = 48
        Me.lblPartnersState.Text = "State"
        '
        'txtPartnersState
        '
        Me.txtPartnersState.Location = New System.Drawing.Point(320, 178)
        Me.txtPartnersState.Name = "txtPartnersState"
        Me.txtPartnersState.Size = New System.Drawing.Size(50, 20)
        Me.txtPartnersState.TabIndex = 49
        '
        'lblPartnersPostCode
        '
        Me.lblPartnersPostCode.AutoSize = True
        Me.lblPartnersPostCode.Location = New System.Drawing.Point(380, 181)
        Me.lblPartnersPostCode.Name = "lblPartnersPostCode"
        Me.lblPartnersPostCode.TabIndex = 50
        Me.lblPartnersPostCode.Text = "Postcode"
        '
        'txtPartnersPostCode
        '
        Me.txtPartnersPostCode.Location = New System.Drawing.Point(435, 178)
        Me.txtPartnersPostCode.Name = "txtPartnersPostCode"
        Me.txtPartnersPostCode.Size = New System.Drawing.Size(50, 20)
        Me.txtPartnersPostCode.TabIndex = 51
        '
        'lblPartnersHomePhone
        '
        Me.lblPartnersHomePhone.AutoSize = True
        Me.lblPartnersHomePhone.Location = New System.Drawing.Point(10, 209)
        Me.lblPartnersHomePhone.Name = "lblPartnersHomePhone"
        Me.lblPartnersHomePhone.TabIndex = 52
        Me.lblPartnersHomePhone.Text = "Home Phone"
        '
        'txtPartnersHomePhone
        '
        Me.txtPartnersHomePhone.Location = New System.Drawing.Point(110, 206)
        Me.txtPartnersHomePhone.Name = "txtPartnersHomePhone"
        Me.txtPartnersHomePhone.Size = New System.Drawing.Size(150, 20)
        Me.txtPartnersHomePhone.TabIndex = 53
        '
        'lblPartnersMobilePhone
        '
        Me.lblPartnersMobilePhone.AutoSize = True
        Me.lblPartnersMobilePhone.Location = New System.Drawing.Point(10, 237)
        Me.lblPartnersMobilePhone.Name = "lblPartnersMobilePhone"
        Me.lblPartnersMobilePhone.TabIndex = 54
        Me.lblPartnersMobilePhone.Text = "Mobile"
        '
        'txtPartnersMobilePhone
        '
        Me.txtPartnersMobilePhone.Location = New System.Drawing.Point(110, 234)
        Me.txtPartnersMobilePhone.Name = "txtPartnersMobilePhone"
        Me.txtPartnersMobilePhone.Size = New System.Drawing.Size(150, 20)
        Me.txtPartnersMobilePhone.TabIndex = 55
        '
        'lblPartnersEmployerName
        '
        Me.lblPartnersEmployerName.AutoSize = True
        Me.lblPartnersEmployerName.Location = New System.Drawing.Point(10, 265)
        Me.lblPartnersEmployerName.Name = "lblPartnersEmployerName"
        Me.lblPartnersEmployerName.TabIndex = 56
        Me.lblPartnersEmployerName.Text = "Employer"
        '
        'txtPartnersEmployerName
        '
        Me.txtPartnersEmployerName.Location = New System.Drawing.Point(110, 262)
        Me.txtPartnersEmployerName.Name = "txtPartnersEmployerName"
        Me.txtPartnersEmployerName.Size = New System.Drawing.Size(250, 20)
        Me.txtPartnersEmployerName.TabIndex = 57
        '
        'lblPartnersEmployerPhone
        '
        Me.lblPartnersEmployerPhone.AutoSize = True
        Me.lblPartnersEmployerPhone.Location = New System.Drawing.Point(10, 293)
        Me.lblPartnersEmployerPhone.Name = "lblPartnersEmployerPhone"
        Me.lblPartnersEmployerPhone.TabIndex = 58
        Me.lblPartnersEmployerPhone.Text = "Employer Phone"
        '
        'txtPartnersEmployerPhone
        '
        Me.txtPartnersEmployerPhone.Location = New System.Drawing.Point(110, 290)
        Me.txtPartnersEmployerPhone.Name = "txtPartnersEmployerPhone"
        Me.txtPartnersEmployerPhone.Size = New System.Drawing.Size(150, 20)
        Me.txtPartnersEmployerPhone.TabIndex = 59
        '
        'chkIsPartnerContactKioskVisible
        '
        Me.chkIsPartnerContactKioskVisible.AutoSize = True
        Me.chkIsPartnerContactKioskVisible.Location = New System.Drawing.Point(110, 320)
        Me.chkIsPartnerContactKioskVisible.Name = "chkIsPartnerContactKioskVisible"
        Me.chkIsPartnerContactKioskVisible.TabIndex = 60
        Me.chkIsPartnerContactKioskVisible.Text = "Show on the kiosk"
        Me.chkIsPartnerContactKioskVisible.UseVisualStyleBackColor = True
        '
        'lblEmergenceyContact1
        '
        Me.lblEmergenceyContact1.AutoSize = True
        Me.lblEmergenceyContact1.Location = New System.Drawing.Point(10, 13)
        Me.lblEmergenceyContact1.Name = "lblEmergenceyContact1"
        Me.lblEmergenceyContact1.TabIndex = 61
        Me.lblEmergenceyContact1.Text = "Contact 1"
        '
        'txtEmergenceyContact1
        '
        Me.txtEmergenceyContact1.Location = New System.Drawing.Point(110, 10)
        Me.txtEmergenceyContact1.Name = "txtEmergenceyContact1"
        Me.txtEmergenceyContact1.Size = New System.Drawing.Size(180, 20)
        Me.txtEmergenceyContact1.TabIndex = 62
        '
        'lblEmergenceyPhone1
        '
        Me.lblEmergenceyPhone1.AutoSize = True
        Me.lblEmergenceyPhone1.Location = New System.Drawing.Point(300, 13)
        Me.lblEmergenceyPhone1.Name = "lblEmergenceyPhone1"
        Me.lblEmergenceyPhone1.TabIndex = 63
        Me.lblEmergenceyPhone1.Text = "Phone"
        '
        'txtEmergenceyPhone1
        '
        Me.txtEmergenceyPhone1.Location = New System.Drawing.Point(345, 10)
        Me.txtEmergenceyPhone1.Name = "txtEmergenceyPhone1"
        Me.txtEmergenceyPhone1.Size = New System.Drawing.Size(110, 20)
        Me.txtEmergenceyPhone1.TabIndex = 64
        '
        'lblEmergenceyMobile1
        '
        Me.lblEmergenceyMobile1.AutoSize = True
        Me.lblEmergenceyMobile1.Location = New System.Drawing.Point(460, 13)
        Me.lblEmergenceyMobile1.Name = "lblEmergenceyMobile1"
        Me.lblEmergenceyMobile1.TabIndex = 65
        Me.lblEmergenceyMobile1.Text = "Mobile"
        '
        'txtEmergenceyMobile1
        '
        Me.txtEmergenceyMobile1.Location = New System.Drawing.Point(505, 10)
        Me.txtEmergenceyMobile1.Name = "txtEmergenceyMobile1"
        Me.txtEmergenceyMobile1.Size = New System.Drawing.Size(110, 20)
        Me.txtEmergenceyMobile1.TabIndex = 66
        '
        'chkIsEmergencyContact1KioskVisible
        '
        Me.chkIsEmergencyContact1KioskVisible.AutoSize = True
        Me.chkIsEmergencyContact1KioskVisible.Location = New System.Drawing.Point(630, 12)
        Me.chkIsEmergencyContact1KioskVisible.Name = "chkIsEmergencyContact1KioskVisible"
        Me.chkIsEmergencyContact1KioskVisible.TabIndex = 67
        Me.chkIsEmergencyContact1KioskVisible.Text = "Kiosk"
        Me.chkIsEmergencyContact1KioskVisible.UseVisualStyleBackColor = True
        '
        'lblEmergenceyContact2
        '
        Me.lblEmergenceyContact2.AutoSize = True
        Me.lblEmergenceyContact2.Location = New System.Drawing.Point(10, 41)
        Me.lblEmergenceyContact2.Name = "lblEmergenceyContact2"
        Me.lblEmergenceyContact2.TabIndex = 68
        Me.lblEmergenceyContact2.Text = "Contact 2"
        '
        'txtEmergenceyContact2
        '
        Me.txtEmergenceyContact2.Location = New System.Drawing.Point(110, 38)
        Me.txtEmergenceyContact2.Name = "txtEmergenceyContact2"
        Me.txtEmergenceyContact2.Size = New System.Drawing.Size(180, 20)
        Me.txtEmergenceyContact2.TabIndex = 69
        '
        'lblEmergenceyPhone2
        '
        Me.lblEmergenceyPhone2.AutoSize = True
        Me.lblEmergenceyPhone2.Location = New System.Drawing.Point(300, 41)
        Me.lblEmergenceyPhone2.Name = "lblEmergenceyPhone2"
        Me.lblEmergenceyPhone2.TabIndex = 70
        Me.lblEmergenceyPhone2.Text = "Phone"
        '
        'txtEmergenceyPhone2
        '
        Me.txtEmergenceyPhone2.Location = New System.Drawing.Point(345, 38)
        Me.txtEmergenceyPhone2.Name = "txtEmergenceyPhone2"
        Me.txtEmergenceyPhone2.Size = New System.Drawing.Size(110, 20)
        Me.txtEmergenceyPhone2.TabIndex = 71
        '
        'lblEmergenceyMobile2
        '
        Me.lblEmergenceyMobile2.AutoSize = True
        Me.lblEmergenceyMobile2.Location = New System.Drawing.Point(460, 41)
        Me.lblEmergenceyMobile2.Name = "lblEmergenceyMobile2"
        Me.lblEmergenceyMobile2.TabIndex = 72
        Me.lblEmergenceyMobile2.Text = "Mobile"
        '
        'txtEmergenceyMobile2
        '
        Me.txtEmergenceyMobile2.Location = New System.Drawing.Point(505, 38)
        Me.txtEmergenceyMobile2.Name = "txtEmergenceyMobile2"
        Me.txtEmergenceyMobile2.Size = New System.Drawing.Size(110, 20)
        Me.txtEmergenceyMobile2.TabIndex = 73
        '
        'chkIsEmergencyContact2KioskVisible
        '
        Me.chkIsEmergencyContact2KioskVisible.AutoSize = True
        Me.chkIsEmergencyContact2KioskVisible.Location = New System.Drawing.Point(630, 40)
        Me.chkIsEmergencyContact2KioskVisible.Name = "chkIsEmergencyContact2KioskVisible"
        Me.chkIsEmergencyContact2KioskVisible.TabIndex = 74
        Me.chkIsEmergencyContact2KioskVisible.Text = "Kiosk"
        Me.chkIsEmergencyContact2KioskVisible.UseVisualStyleBackColor = True
        '
        'lblEmergenceyContact3
        '
        Me.lblEmergenceyContact3.AutoSize = True
        Me.lblEmergenceyContact3.Location = New System.Drawing.Point(10, 69)
        Me.lblEmergenceyContact3.Name = "lblEmergenceyContact3"
        Me.lblEmergenceyContact3.TabIndex = 75
        Me.lblEmergenceyContact3.Text = "Contact 3"
        '
        'txtEmergenceyContact3
        '
        Me.txtEmergenceyContact3.Location = New System.Drawing.Point(110, 66)
        Me.txtEmergenceyContact3.Name = "txtEmergenceyContact3"
        Me.txtEmergenceyContact3.Size = New System.Drawing.Size(180, 20)
        Me.txtEmergenceyContact3.TabIndex = 76
        '
        'lblEmergenceyPhone3
        '
        Me.lblEmergenceyPhone3.AutoSize = True
        Me.lblEmergenceyPhone3.Location = New System.Drawing.Point(300, 69)
        Me.lblEmergenceyPhone3.Name = "lblEmergenceyPhone3"
        Me.lblEmergenceyPhone3.TabIndex = 77
        Me.lblEmergenceyPhone3.Text = "Phone"
        '
        'txtEmergenceyPhone3
        '
        Me.txtEmergenceyPhone3.Location = New System.Drawing.Point(345, 66)
        Me.txtEmergenceyPhone3.Name = "txtEmergenceyPhone3"
        Me.txtEmergenceyPhone3.Size = New System.Drawing.Size(110, 20)
        Me.txtEmergenceyPhone3.TabIndex = 78
        '
        'lblEmergenceyMobile3
        '
        Me.lblEmergenceyMobile3.AutoSize = True
        Me.lblEmergenceyMobile3.Location = New System.Drawing.Point(460, 69)
        Me.lblEmergenceyMobile3.Name = "lblEmergenceyMobile3"
        Me.lblEmergenceyMobile3.TabIndex = 79
        Me.lblEmergenceyMobile3.Text = "Mobile"
        '
        'txtEmergenceyMobile3
        '
        Me.txtEmergenceyMobile3.Location = New System.Drawing.Point(505, 66)
        Me.txtEmergenceyMobile3.Name = "txtEmergenceyMobile3"
        Me.txtEmergenceyMobile3.Size = New System.Drawing.Size(110, 20)
        Me.txtEmergenceyMobile3.TabIndex = 80
        '
        'chkIsEmergencyContact3KioskVisible
        '
        Me.chkIsEmergencyContact3KioskVisible.AutoSize = True
        Me.chkIsEmergencyContact3KioskVisible.Location = New System.Drawing.Point(630, 68)
        Me.chkIsEmergencyContact3KioskVisible.Name = "chkIsEmergencyContact3KioskVisible"
        Me.chkIsEmergencyContact3KioskVisible.TabIndex = 81
        Me.chkIsEmergencyContact3KioskVisible.Text = "Kiosk"
        Me.chkIsEmergencyContact3KioskVisible.UseVisualStyleBackColor = True
        '
        'lblDoctorsName
        '
        Me.lblDoctorsName.AutoSize = True
        Me.lblDoctorsName.Location = New System.Drawing.Point(10, 113)
        Me.lblDoctorsName.Name = "lblDoctorsName"
        Me.lblDoctorsName.TabIndex = 82
        Me.lblDoctorsName.Text = "Doctor"
        '
        'txtDoctorsName
        '
        Me.txtDoctorsName.Location = New System.Drawing.Point(110, 110)
        Me.txtDoctorsName.Name = "txtDoctorsName"
        Me.txtDoctorsName.Size = New System.Drawing.Size(250, 20)
        Me.txtDoctorsName.TabIndex = 83
        '
        'lblDoctorsStreet
        '
        Me.lblDoctorsStreet.AutoSize = True
        Me.lblDoctorsStreet.Location = New System.Drawing.Point(10, 141)
        Me.lblDoctorsStreet.Name = "lblDoctorsStreet"
        Me.lblDoctorsStreet.TabIndex = 84
        Me.lblDoctorsStreet.Text = "Doctor's Address"
        '
        'txtDoctorsStreet
        '
        Me.txtDoctorsStreet.Location = New System.Drawing.Point(110, 138)
        Me.txtDoctorsStreet.Name = "txtDoctorsStreet"
        Me.txtDoctorsStreet.Size = New System.Drawing.Size(250, 20)
        Me.txtDoctorsStreet.TabIndex = 85
        '
        'lblDoctorsPhone
        '
        Me.lblDoctorsPhone.AutoSize = True
        Me.lblDoctorsPhone.Location = New System.Drawing.Point(10, 169)
        Me.lblDoctorsPhone.Name = "lblDoctorsPhone"
        Me.lblDoctorsPhone.TabIndex = 86
        Me.lblDoctorsPhone.Text = "Doctor's Phone"
        '
        'txtDoctorsPhone
        '
        Me.txtDoctorsPhone.Location = New System.Drawing.Point(110, 166)
        Me.txtDoctorsPhone.Name = "txtDoctorsPhone"
        Me.txtDoctorsPhone.Size = New System.Drawing.Size(150, 20)
        Me.txtDoctorsPhone.TabIndex = 87
        '
        'lblDentistName
        '
        Me.lblDentistName.AutoSize = True
        Me.lblDentistName.Location = New System.Drawing.Point(10, 197)
        Me.lblDentistName.Name = "lblDentistName"
        Me.lblDentistName.TabIndex = 88
        Me.lblDentistName.Text = "Dentist"
        '
        'txtDentistName
        '
        Me.txtDentistName.Location = New System.Drawing.Point(110, 194)
        Me.txtDentistName.Name = "txtDentistName"
        Me.txtDentistName.Size = New System.Drawing.Size(250, 20)
        Me.txtDentistName.TabIndex = 89
        '
        'lblDentistPhone
        '
        Me.lblDentistPhone.AutoSize = True
        Me.lblDentistPhone.Location = New System.Drawing.Point(10, 225)
        Me.lblDentistPhone.Name = "lblDentistPhone"
        Me.lblDentistPhone.TabIndex = 90
        Me.lblDentistPhone.Text = "Dentist's Phone"
        '
        'txtDentistPhone
        '
        Me.txtDentistPhone.Location = New System.Drawing.Point(110, 222)
        Me.txtDentistPhone.Name = "txtDentistPhone"
        Me.txtDentistPhone.Size = New System.Drawing.Size(150, 20)
        Me.txtDentistPhone.TabIndex = 91
        '
        'lblMedicareNo
        '
        Me.lblMedicareNo.AutoSize = True
        Me.lblMedicareNo.Location = New System.Drawing.Point(10, 253)
        Me.lblMedicareNo.Name = "lblMedicareNo"
        Me.lblMedicareNo.TabIndex = 92
        Me.lblMedicareNo.Text = "Medicare No"
        '
        'txtMedicareNo
        '
        Me.txtMedicareNo.Location = New System.Drawing.Point(110, 250)
        Me.txtMedicareNo.Name = "txtMedicareNo"
        Me.txtMedicareNo.Size = New System.Drawing.Size(150, 20)
        Me.txtMedicareNo.TabIndex = 93
        '
        'lblHealthCareNo
        '
        Me.lblHealthCareNo.AutoSize = True
        Me.lblHealthCareNo.Location = New System.Drawing.Point(10, 281)
        Me.lblHealthCareNo.Name = "lblHealthCareNo"
        Me.lblHealthCareNo.TabIndex = 94
        Me.lblHealthCareNo.Text = "Health Care No"
        '
        'txtHealthCareNo
        '
        Me.txtHealthCareNo.Location = New System.Drawing.Point(110, 278)
        Me.txtHealthCareNo.Name = "txtHealthCareNo"
        Me.txtHealthCareNo.Size = New System.Drawing.Size(150, 20)
        Me.txtHealthCareNo.TabIndex = 95
        '
        'chkAmbulanceSubscriber
        '
        Me.chkAmbulanceSubscriber.AutoSize = True
        Me.chkAmbulanceSubscriber.Location = New System.Drawing.Point(110, 308)
        Me.chkAmbulanceSubscriber.Name = "chkAmbulanceSubscriber"
        Me.chkAmbulanceSubscriber.TabIndex = 96
        Me.chkAmbulanceSubscriber.Text = "Ambulance subscriber"
        Me.chkAmbulanceSubscriber.UseVisualStyleBackColor = True
        '
        'lblAmbulanceSubscriptionNo
        '
        Me.lblAmbulanceSubscriptionNo.AutoSize = True
        Me.lblAmbulanceSubscriptionNo.Location = New System.Drawing.Point(270, 309)
        Me.lblAmbulanceSubscriptionNo.Name = "lblAmbulanceSubscriptionNo"
        Me.lblAmbulanceSubscriptionNo.TabIndex = 97
        Me.lblAmbulanceSubscriptionNo.Text = "Subscription No"
        '
        'txtAmbulanceSubscriptionNo
        '
        Me.txtAmbulanceSubscriptionNo.Location = New System.Drawing.Point(365, 306)
        Me.txtAmbulanceSubscriptionNo.Name = "txtAmbulanceSubscriptionNo"
        Me.txtAmbulanceSubscriptionNo.Size = New System.Drawing.Size(120, 20)
        Me.txtAmbulanceSubscriptionNo.TabIndex = 98
        '
        'chkAcceptArrangements
        '
        Me.chkAcceptArrangements.AutoSize = True
        Me.chkAcceptArrangements.Location = New System.Drawing.Point(110, 336)
        Me.chkAcceptArrangements.Name = "chkAcceptArrangements"
        Me.chkAcceptArrangements.TabIndex = 99
        Me.chkAcceptArrangements.Text = "Accepts the centre arrangements"
        Me.chkAcceptArrangements.UseVisualStyleBackColor = True
        '
        'chkPrintStatement
        '
        Me.chkPrintStatement.AutoSize = True
        Me.chkPrintStatement.Location = New System.Drawing.Point(110, 10)
        Me.chkPrintStatement.Name = "chkPrintStatement"
        Me.chkPrintStatement.TabIndex = 100
        Me.chkPrintStatement.Text = "Print statements"
        Me.chkPrintStatement.UseVisualStyleBackColor = True
        '
        'lblBPayReferenceNumber
        '
        Me.lblBPayReferenceNumber.AutoSize = True
        Me.lblBPayReferenceNumber.Location = New System.Drawing.Point(10, 41)
        Me.lblBPayReferenceNumber.Name = "lblBPayReferenceNumber"
        Me.lblBPayReferenceNumber.TabIndex = 101
        Me.lblBPayReferenceNumber.Text = "BPAY Reference"
        '
        'txtBPayReferenceNumber
        '
        Me.txtBPayReferenceNumber.Location = New System.Drawing.Point(110, 38)
        Me.txtBPayReferenceNumber.Name = "txtBPayReferenceNumber"
        Me.txtBPayReferenceNumber.Size = New System.Drawing.Size(150, 20)
        Me.txtBPayReferenceNumber.TabIndex = 102
        '
        'btnAssignBPay
        '
        Me.btnAssignBPay.Location = New System.Drawing.Point(270, 36)
        Me.btnAssignBPay.Name = "btnAssignBPay"
        Me.btnAssignBPay.Size = New System.Drawing.Size(75, 23)
        Me.btnAssignBPay.TabIndex = 103
        Me.btnAssignBPay.Text = "Assign"
        Me.btnAssignBPay.UseVisualStyleBackColor = True
        '
        'lblBank
        '
        Me.lblBank.AutoSize = True
        Me.lblBank.Location = New System.Drawing.Point(10, 69)
        Me.lblBank.Name = "lblBank"
        Me.lblBank.TabIndex = 104
        Me.lblBank.Text = "Bank"
        '
        'cmbBank
        '
        Me.cmbBank.Location = New System.Drawing.Point(110, 66)
        Me.cmbBank.Name = "cmbBank"
        Me.cmbBank.Size = New System.Drawing.Size(200, 21)
        Me.cmbBank.TabIndex = 105
        Me.cmbBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        '
        'lblDrawer
        '
        Me.lblDrawer.AutoSize = True
        Me.lblDrawer.Location = New System.Drawing.Point(10, 97)
        Me.lblDrawer.Name = "lblDrawer"
        Me.lblDrawer.TabIndex = 106
        Me.lblDrawer.Text = "Drawer"
        '
        'txtDrawer
        '
        Me.txtDrawer.Location = New System.Drawing.Point(110, 94)
        Me.txtDrawer.Name = "txtDrawer"
        Me.txtDrawer.Size = New System.Drawing.Size(200, 20)
        Me.txtDrawer.TabIndex = 107
        '
        'lblBranch
        '
        Me.lblBranch.AutoSize = True
        Me.lblBranch.Location = New System.Drawing.Point(10, 125)
        Me.lblBranch.Name = "lblBranch"
        Me.lblBranch.TabIndex = 108
        Me.lblBranch.Text = "Branch"
        '
        'txtBranch
        '
        Me.txtBranch.Location = New System.Drawing.Point(110, 122)
        Me.txtBranch.Name = "txtBranch"
        Me.txtBranch.Size = New System.Drawing.Size(200, 20)
        Me.txtBranch.TabIndex = 109
        '
        'chkEziDebit
        '
        Me.chkEziDebit.AutoSize = True
        Me.chkEziDebit.Location = New System.Drawing.Point(110, 152)
        Me.chkEziDebit.Name = "chkEziDebit"
        Me.chkEziDebit.TabIndex = 110
        Me.chkEziDebit.Text = "Pays by direct debit"
        Me.chkEziDebit.UseVisualStyleBackColor = True
        '
        'lblEziDebitMaxAmount
        '
        Me.lblEziDebitMaxAmount.AutoSize = True
        Me.lblEziDebitMaxAmount.Location = New System.Drawing.Point(10, 181)
        Me.lblEziDebitMaxAmount.Name = "lblEziDebitMaxAmount"
        Me.lblEziDebitMaxAmount.TabIndex = 111
        Me.lblEziDebitMaxAmount.Text = "Max Debit"
        '
        'txtEziDebitMaxAmount
        '
        Me.txtEziDebitMaxAmount.Location = New System.Drawing.Point(110, 178)
        Me.txtEziDebitMaxAmount.Name = "txtEziDebitMaxAmount"
        Me.txtEziDebitMaxAmount.Size = New System.Drawing.Size(90, 20)
        Me.txtEziDebitMaxAmount.TabIndex = 112
        '
        'lblGatewayCustomer
        '
        Me.lblGatewayCustomer.AutoSize = True
        Me.lblGatewayCustomer.Location = New System.Drawing.Point(10, 209)
        Me.lblGatewayCustomer.Name = "lblGatewayCustomer"
        Me.lblGatewayCustomer.TabIndex = 113
        Me.lblGatewayCustomer.Text = "Gateway Customer"
        '
        'txtGatewayCustomer
        '
        Me.txtGatewayCustomer.Location = New System.Drawing.Point(110, 206)
        Me.txtGatewayCustomer.Name = "txtGatewayCustomer"
        Me.txtGatewayCustomer.Size = New System.Drawing.Size(400, 20)
        Me.txtGatewayCustomer.TabIndex = 114
        Me.txtGatewayCustomer.ReadOnly = True
        '
        'lblComments
        '
        Me.lblComments.AutoSize = True
        Me.lblComments.Location = New System.Drawing.Point(10, 237)
        Me.lblComments.Name = "lblComments"
        Me.lblComments.TabIndex = 115
        Me.lblComments.Text = "Comments"
        '
        'txtComments
        '
        Me.txtComments.Location = New System.Drawing.Point(110, 234)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(500, 120)
        Me.txtComments.TabIndex = 116
        Me.txtComments.Multiline = True
        Me.txtComments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'btnAddNew
        '
        Me.btnAddNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddNew.Location = New System.Drawing.Point(660, 500)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(75, 30)
        Me.btnAddNew.TabIndex = 117
        Me.btnAddNew.Text = "New"
        Me.btnAddNew.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(741, 500)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 30)
        Me.btnSave.TabIndex = 118
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelete.Location = New System.Drawing.Point(822, 500)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(75, 30)
        Me.btnDelete.TabIndex = 119
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(903, 500)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 30)
        Me.btnClose.TabIndex = 120
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmParent
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 540)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnAddNew)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "frmParent"
        Me.Text = "Families"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpBilling.ResumeLayout(False)
        Me.tpContacts.ResumeLayout(False)
        Me.tpPartner.ResumeLayout(False)
        Me.tpGuardian.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents colGuardianName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpGuardian As System.Windows.Forms.TabPage
    Friend WithEvents tpPartner As System.Windows.Forms.TabPage
    Friend WithEvents tpContacts As System.Windows.Forms.TabPage
    Friend WithEvents tpBilling As System.Windows.Forms.TabPage
    Friend WithEvents lblGuardiansTitle As System.Windows.Forms.Label
    Friend WithEvents cmbGuardiansTitle As System.Windows.Forms.ComboBox
    Friend WithEvents lblGuardiansFirstName As System.Windows.Forms.Label
    Friend WithEvents txtGuardiansFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardiansSurname As System.Windows.Forms.Label
    Friend WithEvents txtGuardiansSurname As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardiansStreet As System.Windows.Forms.Label
    Friend WithEvents txtGuardiansStreet As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardiansSuburb As System.Windows.Forms.Label
    Friend WithEvents txtGuardiansSuburb As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardiansState As System.Windows.Forms.Label
    Friend WithEvents txtGuardiansState As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardiansPostCode As System.Windows.Forms.Label
    Friend WithEvents txtGuardiansPostCode As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardiansHomePhone As System.Windows.Forms.Label
    Friend WithEvents txtGuardiansHomePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardiansMobilePhone As System.Windows.Forms.Label
    Friend WithEvents txtGuardiansMobilePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardiansEmployerName As System.Windows.Forms.Label
    Friend WithEvents txtGuardiansEmployerName As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardiansEmployerPhone As System.Windows.Forms.Label
    Friend WithEvents txtGuardiansEmployerPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblGuardiansDOB As System.Windows.Forms.Label
    Friend WithEvents txtGuardiansDOB As System.Windows.Forms.TextBox
    Friend WithEvents lblCRN As System.Windows.Forms.Label
    Friend WithEvents txtCRN As System.Windows.Forms.TextBox
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeEmail1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmail2 As System.Windows.Forms.Label
    Friend WithEvents txtEmail2 As System.Windows.Forms.TextBox
    Friend WithEvents chkIncludeEmail2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblPartnersTitle As System.Windows.Forms.Label
    Friend WithEvents cmbPartnersTitle As System.Windows.Forms.ComboBox
    Friend WithEvents lblPartnersFirstName As System.Windows.Forms.Label
    Friend WithEvents txtPartnersFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblPartnersSurname As System.Windows.Forms.Label
    Friend WithEvents txtPartnersSurname As System.Windows.Forms.TextBox
    Friend WithEvents lblPartnersStreet As System.Windows.Forms.Label
    Friend WithEvents txtPartnersStreet As System.Windows.Forms.TextBox
    Friend WithEvents lblPartnersSuburb As System.Windows.Forms.Label
    Friend WithEvents txtPartnersSuburb As System.Windows.Forms.TextBox
    Friend WithEvents lblPartnersState As System.Windows.Forms.Label
    Friend WithEvents txtPartnersState As System.Windows.Forms.TextBox
    Friend WithEvents lblPartnersPostCode As System.Windows.Forms.Label
    Friend WithEvents txtPartnersPostCode As System.Windows.Forms.TextBox
    Friend WithEvents lblPartnersHomePhone As System.Windows.Forms.Label
    Friend WithEvents txtPartnersHomePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPartnersMobilePhone As System.Windows.Forms.Label
    Friend WithEvents txtPartnersMobilePhone As System.Windows.Forms.TextBox
    Friend WithEvents lblPartnersEmployerName As System.Windows.Forms.Label
    Friend WithEvents txtPartnersEmployerName As System.Windows.Forms.TextBox
    Friend WithEvents lblPartnersEmployerPhone As System.Windows.Forms.Label
    Friend WithEvents txtPartnersEmployerPhone As System.Windows.Forms.TextBox
    Friend WithEvents chkIsPartnerContactKioskVisible As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmergenceyContact1 As System.Windows.Forms.Label
    Friend WithEvents txtEmergenceyContact1 As System.Windows.Forms.TextBox
    Friend WithEvents lblEmergenceyPhone1 As System.Windows.Forms.Label
    Friend WithEvents txtEmergenceyPhone1 As System.Windows.Forms.TextBox
    Friend WithEvents lblEmergenceyMobile1 As System.Windows.Forms.Label
    Friend WithEvents txtEmergenceyMobile1 As System.Windows.Forms.TextBox
    Friend WithEvents chkIsEmergencyContact1KioskVisible As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmergenceyContact2 As System.Windows.Forms.Label
    Friend WithEvents txtEmergenceyContact2 As System.Windows.Forms.TextBox
    Friend WithEvents lblEmergenceyPhone2 As System.Windows.Forms.Label
    Friend WithEvents txtEmergenceyPhone2 As System.Windows.Forms.TextBox
    Friend WithEvents lblEmergenceyMobile2 As System.Windows.Forms.Label
    Friend WithEvents txtEmergenceyMobile2 As System.Windows.Forms.TextBox
    Friend WithEvents chkIsEmergencyContact2KioskVisible As System.Windows.Forms.CheckBox
    Friend WithEvents lblEmergenceyContact3 As System.Windows.Forms.Label
    Friend WithEvents txtEmergenceyContact3 As System.Windows.Forms.TextBox
    Friend WithEvents lblEmergenceyPhone3 As System.Windows.Forms.Label
    Friend WithEvents txtEmergenceyPhone3 As System.Windows.Forms.TextBox
    Friend WithEvents lblEmergenceyMobile3 As System.Windows.Forms.Label
    Friend WithEvents txtEmergenceyMobile3 As System.Windows.Forms.TextBox
    Friend WithEvents chkIsEmergencyContact3KioskVisible As System.Windows.Forms.CheckBox
    Friend WithEvents lblDoctorsName As System.Windows.Forms.Label
    Friend WithEvents txtDoctorsName As System.Windows.Forms.TextBox
    Friend WithEvents lblDoctorsStreet As System.Windows.Forms.Label
    Friend WithEvents txtDoctorsStreet As System.Windows.Forms.TextBox
    Friend WithEvents lblDoctorsPhone As System.Windows.Forms.Label
    Friend WithEvents txtDoctorsPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblDentistName As System.Windows.Forms.Label
    Friend WithEvents txtDentistName As System.Windows.Forms.TextBox
    Friend WithEvents lblDentistPhone As System.Windows.Forms.Label
    Friend WithEvents txtDentistPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblMedicareNo As System.Windows.Forms.Label
    Friend WithEvents txtMedicareNo As System.Windows.Forms.TextBox
    Friend WithEvents lblHealthCareNo As System.Windows.Forms.Label
    Friend WithEvents txtHealthCareNo As System.Windows.Forms.TextBox
    Friend WithEvents chkAmbulanceSubscriber As System.Windows.Forms.CheckBox
    Friend WithEvents lblAmbulanceSubscriptionNo As System.Windows.Forms.Label
    Friend WithEvents txtAmbulanceSubscriptionNo As System.Windows.Forms.TextBox
    Friend WithEvents chkAcceptArrangements As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintStatement As System.Windows.Forms.CheckBox
    Friend WithEvents lblBPayReferenceNumber As System.Windows.Forms.Label
    Friend WithEvents txtBPayReferenceNumber As System.Windows.Forms.TextBox
    Friend WithEvents btnAssignBPay As System.Windows.Forms.Button
    Friend WithEvents lblBank As System.Windows.Forms.Label
    Friend WithEvents cmbBank As System.Windows.Forms.ComboBox
    Friend WithEvents lblDrawer As System.Windows.Forms.Label
    Friend WithEvents txtDrawer As System.Windows.Forms.TextBox
    Friend WithEvents lblBranch As System.Windows.Forms.Label
    Friend WithEvents txtBranch As System.Windows.Forms.TextBox
    Friend WithEvents chkEziDebit As System.Windows.Forms.CheckBox
    Friend WithEvents lblEziDebitMaxAmount As System.Windows.Forms.Label
    Friend WithEvents txtEziDebitMaxAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblGatewayCustomer As System.Windows.Forms.Label
    Friend WithEvents txtGatewayCustomer As System.Windows.Forms.TextBox
    Friend WithEvents lblComments As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
