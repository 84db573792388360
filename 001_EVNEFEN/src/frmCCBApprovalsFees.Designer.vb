<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCBApprovalsFees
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
        Dim GridEXLayout1 As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCBApprovalsFees))
        Me.GridFees = New Janus.Windows.GridEX.GridEX()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpDOE = New System.Windows.Forms.DateTimePicker()
        Me.dtpExpiry = New System.Windows.Forms.DateTimePicker()
        Me.cmbTransportService = New System.Windows.Forms.ComboBox()
        Me.cmbEducationalPrograms = New System.Windows.Forms.ComboBox()
        Me.cmbExcursionIncursion = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLevyAmount = New System.Windows.Forms.TextBox()
        Me.lblCentreEmail = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.lblCentrePhone = New System.Windows.Forms.Label()
        Me.grpMyChild = New System.Windows.Forms.GroupBox()
        Me.lblMyChildComments = New System.Windows.Forms.Label()
        Me.txtMyChildContactFirstname = New System.Windows.Forms.TextBox()
        Me.txtWebsite = New System.Windows.Forms.TextBox()
        Me.lblCentreWebsite = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMyChildContactLastname = New System.Windows.Forms.TextBox()
        Me.cmbMyChildContactPersonnelId = New System.Windows.Forms.ComboBox()
        Me.txtAdditionalComments = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbFeeStatus = New System.Windows.Forms.ComboBox()
        Me.btnAddFee = New System.Windows.Forms.Button()
        Me.btnDeleteFee = New System.Windows.Forms.Button()
        Me.butUpload = New System.Windows.Forms.Button()
        Me.lblApprovalType = New System.Windows.Forms.Label()
        Me.cmbApprovalType = New System.Windows.Forms.ComboBox()
        Me.grpFees = New System.Windows.Forms.GroupBox()
        Me.txtCCBApprovalID = New System.Windows.Forms.TextBox()
        Me.lblAuthorisedPerson = New System.Windows.Forms.Label()
        Me.txtAuthorisedPersonID = New System.Windows.Forms.TextBox()
        Me.txtAuthorisedPersonLastname = New System.Windows.Forms.TextBox()
        Me.txtAuthorisedPersonFirstname = New System.Windows.Forms.TextBox()
        Me.ButSync = New System.Windows.Forms.Button()
        Me.lblDisplayTOC = New System.Windows.Forms.Label()
        CType(Me.GridFees, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMyChild.SuspendLayout()
        Me.grpFees.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridFees
        '
        Me.GridFees.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridFees.BoundMode = Janus.Windows.GridEX.BoundMode.Unbound
        GridEXLayout1.LayoutString = resources.GetString("GridFees_DesignTimeLayout.LayoutString")
        Me.GridFees.DesignTimeLayout = GridEXLayout1
        Me.GridFees.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GridFees.GroupByBoxVisible = False
        Me.GridFees.Location = New System.Drawing.Point(23, 316)
        Me.GridFees.Name = "GridFees"
        Me.GridFees.Size = New System.Drawing.Size(947, 169)
        Me.GridFees.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Date Of Effect"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Expiry Date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Transport Service"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Educational Programs"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 133)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Excursion/Incursion"
        '
        'dtpDOE
        '
        Me.dtpDOE.Location = New System.Drawing.Point(145, 25)
        Me.dtpDOE.Name = "dtpDOE"
        Me.dtpDOE.ShowCheckBox = True
        Me.dtpDOE.Size = New System.Drawing.Size(214, 20)
        Me.dtpDOE.TabIndex = 7
        '
        'dtpExpiry
        '
        Me.dtpExpiry.Checked = False
        Me.dtpExpiry.Location = New System.Drawing.Point(145, 51)
        Me.dtpExpiry.Name = "dtpExpiry"
        Me.dtpExpiry.ShowCheckBox = True
        Me.dtpExpiry.Size = New System.Drawing.Size(214, 20)
        Me.dtpExpiry.TabIndex = 8
        '
        'cmbTransportService
        '
        Me.cmbTransportService.FormattingEnabled = True
        Me.cmbTransportService.Items.AddRange(New Object() {"", "Yes - Included in Fee", "Yes - Not Included in Fee", "No", "Other - Contact Service", "Information Not Provided"})
        Me.cmbTransportService.Location = New System.Drawing.Point(145, 76)
        Me.cmbTransportService.Name = "cmbTransportService"
        Me.cmbTransportService.Size = New System.Drawing.Size(214, 21)
        Me.cmbTransportService.TabIndex = 9
        '
        'cmbEducationalPrograms
        '
        Me.cmbEducationalPrograms.FormattingEnabled = True
        Me.cmbEducationalPrograms.Items.AddRange(New Object() {"", "Yes - Included in Fee", "Yes - Not Included in Fee", "No", "Other - Contact Service", "Information Not Provided"})
        Me.cmbEducationalPrograms.Location = New System.Drawing.Point(145, 103)
        Me.cmbEducationalPrograms.Name = "cmbEducationalPrograms"
        Me.cmbEducationalPrograms.Size = New System.Drawing.Size(214, 21)
        Me.cmbEducationalPrograms.TabIndex = 10
        '
        'cmbExcursionIncursion
        '
        Me.cmbExcursionIncursion.FormattingEnabled = True
        Me.cmbExcursionIncursion.Items.AddRange(New Object() {"", "Yes - Included in Fee", "Yes - Not Included in Fee", "No", "Other - Contact Service", "Information Not Provided"})
        Me.cmbExcursionIncursion.Location = New System.Drawing.Point(145, 130)
        Me.cmbExcursionIncursion.Name = "cmbExcursionIncursion"
        Me.cmbExcursionIncursion.Size = New System.Drawing.Size(214, 21)
        Me.cmbExcursionIncursion.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 160)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Levy Amount"
        '
        'txtLevyAmount
        '
        Me.txtLevyAmount.Location = New System.Drawing.Point(145, 157)
        Me.txtLevyAmount.Name = "txtLevyAmount"
        Me.txtLevyAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtLevyAmount.TabIndex = 14
        '
        'lblCentreEmail
        '
        Me.lblCentreEmail.AutoSize = True
        Me.lblCentreEmail.Location = New System.Drawing.Point(15, 110)
        Me.lblCentreEmail.Name = "lblCentreEmail"
        Me.lblCentreEmail.Size = New System.Drawing.Size(66, 13)
        Me.lblCentreEmail.TabIndex = 15
        Me.lblCentreEmail.Text = "Centre Email"
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(100, 110)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(230, 20)
        Me.txtEmail.TabIndex = 16
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(100, 90)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(230, 20)
        Me.txtPhone.TabIndex = 18
        '
        'lblCentrePhone
        '
        Me.lblCentrePhone.AutoSize = True
        Me.lblCentrePhone.Location = New System.Drawing.Point(15, 90)
        Me.lblCentrePhone.Name = "lblCentrePhone"
        Me.lblCentrePhone.Size = New System.Drawing.Size(72, 13)
        Me.lblCentrePhone.TabIndex = 17
        Me.lblCentrePhone.Text = "Centre Phone"
        '
        'grpMyChild
        '
        Me.grpMyChild.Controls.Add(Me.lblMyChildComments)
        Me.grpMyChild.Controls.Add(Me.txtMyChildContactFirstname)
        Me.grpMyChild.Controls.Add(Me.txtWebsite)
        Me.grpMyChild.Controls.Add(Me.lblCentreWebsite)
        Me.grpMyChild.Controls.Add(Me.Label14)
        Me.grpMyChild.Controls.Add(Me.lblCentreEmail)
        Me.grpMyChild.Controls.Add(Me.txtMyChildContactLastname)
        Me.grpMyChild.Controls.Add(Me.txtPhone)
        Me.grpMyChild.Controls.Add(Me.cmbMyChildContactPersonnelId)
        Me.grpMyChild.Controls.Add(Me.txtEmail)
        Me.grpMyChild.Controls.Add(Me.txtAdditionalComments)
        Me.grpMyChild.Controls.Add(Me.Label11)
        Me.grpMyChild.Controls.Add(Me.lblCentrePhone)
        Me.grpMyChild.Controls.Add(Me.Label12)
        Me.grpMyChild.Location = New System.Drawing.Point(495, 52)
        Me.grpMyChild.Name = "grpMyChild"
        Me.grpMyChild.Size = New System.Drawing.Size(403, 254)
        Me.grpMyChild.TabIndex = 19
        Me.grpMyChild.TabStop = False
        Me.grpMyChild.Text = "Contact Details"
        '
        'lblMyChildComments
        '
        Me.lblMyChildComments.AutoSize = True
        Me.lblMyChildComments.Location = New System.Drawing.Point(15, 155)
        Me.lblMyChildComments.Name = "lblMyChildComments"
        Me.lblMyChildComments.Size = New System.Drawing.Size(51, 13)
        Me.lblMyChildComments.TabIndex = 34
        Me.lblMyChildComments.Text = "Comment"
        '
        'txtMyChildContactFirstname
        '
        Me.txtMyChildContactFirstname.Location = New System.Drawing.Point(100, 40)
        Me.txtMyChildContactFirstname.Name = "txtMyChildContactFirstname"
        Me.txtMyChildContactFirstname.ReadOnly = True
        Me.txtMyChildContactFirstname.Size = New System.Drawing.Size(230, 20)
        Me.txtMyChildContactFirstname.TabIndex = 32
        '
        'txtWebsite
        '
        Me.txtWebsite.Location = New System.Drawing.Point(100, 130)
        Me.txtWebsite.Name = "txtWebsite"
        Me.txtWebsite.Size = New System.Drawing.Size(230, 20)
        Me.txtWebsite.TabIndex = 20
        '
        'lblCentreWebsite
        '
        Me.lblCentreWebsite.AutoSize = True
        Me.lblCentreWebsite.Location = New System.Drawing.Point(15, 130)
        Me.lblCentreWebsite.Name = "lblCentreWebsite"
        Me.lblCentreWebsite.Size = New System.Drawing.Size(80, 13)
        Me.lblCentreWebsite.TabIndex = 19
        Me.lblCentreWebsite.Text = "Centre Website"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 13)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Contact Person"
        '
        'txtMyChildContactLastname
        '
        Me.txtMyChildContactLastname.Location = New System.Drawing.Point(100, 60)
        Me.txtMyChildContactLastname.Name = "txtMyChildContactLastname"
        Me.txtMyChildContactLastname.ReadOnly = True
        Me.txtMyChildContactLastname.Size = New System.Drawing.Size(230, 20)
        Me.txtMyChildContactLastname.TabIndex = 33
        '
        'cmbMyChildContactPersonnelId
        '
        Me.cmbMyChildContactPersonnelId.FormattingEnabled = True
        Me.cmbMyChildContactPersonnelId.Location = New System.Drawing.Point(100, 20)
        Me.cmbMyChildContactPersonnelId.Name = "cmbMyChildContactPersonnelId"
        Me.cmbMyChildContactPersonnelId.Size = New System.Drawing.Size(230, 21)
        Me.cmbMyChildContactPersonnelId.TabIndex = 27
        '
        'txtAdditionalComments
        '
        Me.txtAdditionalComments.Location = New System.Drawing.Point(18, 176)
        Me.txtAdditionalComments.MaxLength = 1000
        Me.txtAdditionalComments.Multiline = True
        Me.txtAdditionalComments.Name = "txtAdditionalComments"
        Me.txtAdditionalComments.Size = New System.Drawing.Size(343, 58)
        Me.txtAdditionalComments.TabIndex = 24
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Firstname"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 60)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Lastname"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(13, 185)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 13)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "Fee Status"
        '
        'cmbFeeStatus
        '
        Me.cmbFeeStatus.Enabled = False
        Me.cmbFeeStatus.FormattingEnabled = True
        Me.cmbFeeStatus.Items.AddRange(New Object() {"", "Publish", "Review"})
        Me.cmbFeeStatus.Location = New System.Drawing.Point(145, 182)
        Me.cmbFeeStatus.Name = "cmbFeeStatus"
        Me.cmbFeeStatus.Size = New System.Drawing.Size(214, 21)
        Me.cmbFeeStatus.TabIndex = 21
        '
        'btnAddFee
        '
        Me.btnAddFee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAddFee.Location = New System.Drawing.Point(309, 491)
        Me.btnAddFee.Name = "btnAddFee"
        Me.btnAddFee.Size = New System.Drawing.Size(116, 27)
        Me.btnAddFee.TabIndex = 25
        Me.btnAddFee.Text = "Insert New Row"
        Me.btnAddFee.UseVisualStyleBackColor = True
        '
        'btnDeleteFee
        '
        Me.btnDeleteFee.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteFee.Location = New System.Drawing.Point(439, 491)
        Me.btnDeleteFee.Name = "btnDeleteFee"
        Me.btnDeleteFee.Size = New System.Drawing.Size(116, 27)
        Me.btnDeleteFee.TabIndex = 26
        Me.btnDeleteFee.Text = "Delete Selected Row"
        Me.btnDeleteFee.UseVisualStyleBackColor = True
        '
        'butUpload
        '
        Me.butUpload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butUpload.BackColor = System.Drawing.SystemColors.Highlight
        Me.butUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butUpload.Location = New System.Drawing.Point(764, 491)
        Me.butUpload.Name = "butUpload"
        Me.butUpload.Size = New System.Drawing.Size(151, 49)
        Me.butUpload.TabIndex = 28
        Me.butUpload.Text = "Upload Details To CCMS"
        Me.butUpload.UseVisualStyleBackColor = False
        '
        'lblApprovalType
        '
        Me.lblApprovalType.AutoSize = True
        Me.lblApprovalType.Location = New System.Drawing.Point(35, 13)
        Me.lblApprovalType.Name = "lblApprovalType"
        Me.lblApprovalType.Size = New System.Drawing.Size(70, 13)
        Me.lblApprovalType.TabIndex = 29
        Me.lblApprovalType.Text = "Type Of Care"
        '
        'cmbApprovalType
        '
        Me.cmbApprovalType.FormattingEnabled = True
        Me.cmbApprovalType.Items.AddRange(New Object() {"ASC", "BSC", "VAC"})
        Me.cmbApprovalType.Location = New System.Drawing.Point(110, 10)
        Me.cmbApprovalType.Name = "cmbApprovalType"
        Me.cmbApprovalType.Size = New System.Drawing.Size(60, 21)
        Me.cmbApprovalType.TabIndex = 30
        '
        'grpFees
        '
        Me.grpFees.Controls.Add(Me.cmbTransportService)
        Me.grpFees.Controls.Add(Me.Label1)
        Me.grpFees.Controls.Add(Me.Label2)
        Me.grpFees.Controls.Add(Me.Label3)
        Me.grpFees.Controls.Add(Me.Label4)
        Me.grpFees.Controls.Add(Me.Label5)
        Me.grpFees.Controls.Add(Me.dtpDOE)
        Me.grpFees.Controls.Add(Me.dtpExpiry)
        Me.grpFees.Controls.Add(Me.cmbEducationalPrograms)
        Me.grpFees.Controls.Add(Me.cmbExcursionIncursion)
        Me.grpFees.Controls.Add(Me.Label6)
        Me.grpFees.Controls.Add(Me.cmbFeeStatus)
        Me.grpFees.Controls.Add(Me.txtLevyAmount)
        Me.grpFees.Controls.Add(Me.Label16)
        Me.grpFees.Location = New System.Drawing.Point(23, 52)
        Me.grpFees.Name = "grpFees"
        Me.grpFees.Size = New System.Drawing.Size(402, 254)
        Me.grpFees.TabIndex = 33
        Me.grpFees.TabStop = False
        Me.grpFees.Text = "Fee Information"
        '
        'txtCCBApprovalID
        '
        Me.txtCCBApprovalID.Location = New System.Drawing.Point(180, 10)
        Me.txtCCBApprovalID.Name = "txtCCBApprovalID"
        Me.txtCCBApprovalID.Size = New System.Drawing.Size(126, 20)
        Me.txtCCBApprovalID.TabIndex = 35
        '
        'lblAuthorisedPerson
        '
        Me.lblAuthorisedPerson.AutoSize = True
        Me.lblAuthorisedPerson.Location = New System.Drawing.Point(483, 13)
        Me.lblAuthorisedPerson.Name = "lblAuthorisedPerson"
        Me.lblAuthorisedPerson.Size = New System.Drawing.Size(93, 13)
        Me.lblAuthorisedPerson.TabIndex = 54
        Me.lblAuthorisedPerson.Text = "Authorised Person"
        '
        'txtAuthorisedPersonID
        '
        Me.txtAuthorisedPersonID.BackColor = System.Drawing.SystemColors.Info
        Me.txtAuthorisedPersonID.Location = New System.Drawing.Point(847, 13)
        Me.txtAuthorisedPersonID.Name = "txtAuthorisedPersonID"
        Me.txtAuthorisedPersonID.ReadOnly = True
        Me.txtAuthorisedPersonID.Size = New System.Drawing.Size(126, 20)
        Me.txtAuthorisedPersonID.TabIndex = 57
        '
        'txtAuthorisedPersonLastname
        '
        Me.txtAuthorisedPersonLastname.BackColor = System.Drawing.SystemColors.Info
        Me.txtAuthorisedPersonLastname.Location = New System.Drawing.Point(714, 13)
        Me.txtAuthorisedPersonLastname.Name = "txtAuthorisedPersonLastname"
        Me.txtAuthorisedPersonLastname.ReadOnly = True
        Me.txtAuthorisedPersonLastname.Size = New System.Drawing.Size(126, 20)
        Me.txtAuthorisedPersonLastname.TabIndex = 56
        '
        'txtAuthorisedPersonFirstname
        '
        Me.txtAuthorisedPersonFirstname.BackColor = System.Drawing.SystemColors.Info
        Me.txtAuthorisedPersonFirstname.Location = New System.Drawing.Point(582, 12)
        Me.txtAuthorisedPersonFirstname.Name = "txtAuthorisedPersonFirstname"
        Me.txtAuthorisedPersonFirstname.ReadOnly = True
        Me.txtAuthorisedPersonFirstname.Size = New System.Drawing.Size(126, 20)
        Me.txtAuthorisedPersonFirstname.TabIndex = 55
        '
        'ButSync
        '
        Me.ButSync.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButSync.BackColor = System.Drawing.SystemColors.Highlight
        Me.ButSync.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButSync.Location = New System.Drawing.Point(22, 491)
        Me.ButSync.Name = "ButSync"
        Me.ButSync.Size = New System.Drawing.Size(153, 49)
        Me.ButSync.TabIndex = 59
        Me.ButSync.Text = "Download Details From CCMS"
        Me.ButSync.UseVisualStyleBackColor = False
        '
        'lblDisplayTOC
        '
        Me.lblDisplayTOC.AutoSize = True
        Me.lblDisplayTOC.Location = New System.Drawing.Point(118, 36)
        Me.lblDisplayTOC.Name = "lblDisplayTOC"
        Me.lblDisplayTOC.Size = New System.Drawing.Size(28, 13)
        Me.lblDisplayTOC.TabIndex = 60
        Me.lblDisplayTOC.Text = "LDC"
        '
        'frmCCBApprovalsFees
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(993, 550)
        Me.Controls.Add(Me.lblDisplayTOC)
        Me.Controls.Add(Me.ButSync)
        Me.Controls.Add(Me.lblAuthorisedPerson)
        Me.Controls.Add(Me.txtAuthorisedPersonID)
        Me.Controls.Add(Me.txtAuthorisedPersonLastname)
        Me.Controls.Add(Me.txtAuthorisedPersonFirstname)
        Me.Controls.Add(Me.txtCCBApprovalID)
        Me.Controls.Add(Me.grpFees)
        Me.Controls.Add(Me.cmbApprovalType)
        Me.Controls.Add(Me.lblApprovalType)
        Me.Controls.Add(Me.butUpload)
        Me.Controls.Add(Me.btnDeleteFee)
        Me.Controls.Add(Me.btnAddFee)
        Me.Controls.Add(Me.grpMyChild)
        Me.Controls.Add(Me.GridFees)
        Me.Name = "frmCCBApprovalsFees"
        Me.Tag = "v"
        Me.Text = "My Child - Fees Details"
        CType(Me.GridFees, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMyChild.ResumeLayout(False)
        Me.grpMyChild.PerformLayout()
        Me.grpFees.ResumeLayout(False)
        Me.grpFees.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GridFees As Janus.Windows.GridEX.GridEX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dtpDOE As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpExpiry As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbTransportService As System.Windows.Forms.ComboBox
    Friend WithEvents cmbEducationalPrograms As System.Windows.Forms.ComboBox
    Friend WithEvents cmbExcursionIncursion As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLevyAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblCentreEmail As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents lblCentrePhone As System.Windows.Forms.Label
    Friend WithEvents grpMyChild As System.Windows.Forms.GroupBox
    Friend WithEvents txtWebsite As System.Windows.Forms.TextBox
    Friend WithEvents lblCentreWebsite As System.Windows.Forms.Label
    Friend WithEvents cmbMyChildContactPersonnelId As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMyChildContactLastname As System.Windows.Forms.TextBox
    Friend WithEvents txtMyChildContactFirstname As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbFeeStatus As System.Windows.Forms.ComboBox
    Friend WithEvents txtAdditionalComments As System.Windows.Forms.TextBox
    Friend WithEvents btnAddFee As System.Windows.Forms.Button
    Friend WithEvents btnDeleteFee As System.Windows.Forms.Button
    Friend WithEvents butUpload As System.Windows.Forms.Button
    Friend WithEvents lblApprovalType As System.Windows.Forms.Label
    Friend WithEvents cmbApprovalType As System.Windows.Forms.ComboBox
    Friend WithEvents grpFees As System.Windows.Forms.GroupBox
    Friend WithEvents lblMyChildComments As System.Windows.Forms.Label
    Friend WithEvents txtCCBApprovalID As System.Windows.Forms.TextBox
    Friend WithEvents lblAuthorisedPerson As System.Windows.Forms.Label
    Friend WithEvents txtAuthorisedPersonID As System.Windows.Forms.TextBox
    Friend WithEvents txtAuthorisedPersonLastname As System.Windows.Forms.TextBox
    Friend WithEvents txtAuthorisedPersonFirstname As System.Windows.Forms.TextBox
    Friend WithEvents ButSync As System.Windows.Forms.Button
    Friend WithEvents lblDisplayTOC As System.Windows.Forms.Label
End Class
