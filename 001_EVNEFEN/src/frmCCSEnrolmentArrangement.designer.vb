Partial Class frmCCSEnrolmentArrangement
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim grdWeek1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCCSEnrolmentArrangement))
        Dim grdWeek2_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.lblEnrolmentID = New System.Windows.Forms.Label()
        Me.txtEnrolmentID = New System.Windows.Forms.TextBox()
        Me.txtSigningPartyFirstName = New System.Windows.Forms.TextBox()
        Me.lblSigningPartyFirstName = New System.Windows.Forms.Label()
        Me.txtSigningPartyLastName = New System.Windows.Forms.TextBox()
        Me.lblSigningPartyLastName = New System.Windows.Forms.Label()
        Me.lblNoticeType = New System.Windows.Forms.Label()
        Me.lblArrangementType = New System.Windows.Forms.Label()
        Me.cboxNoticeType = New System.Windows.Forms.ComboBox()
        Me.cboxArrangementType = New System.Windows.Forms.ComboBox()
        Me.lblEnrolmentDetails = New System.Windows.Forms.Label()
        Me.txtSigningPartyOrganisation = New System.Windows.Forms.TextBox()
        Me.lblSigningPartyOrganisationName = New System.Windows.Forms.Label()
        Me.lblSigningPartyDetails = New System.Windows.Forms.Label()
        Me.txtChildCRN = New System.Windows.Forms.TextBox()
        Me.lblChildCRN = New System.Windows.Forms.Label()
        Me.lblChildDetails = New System.Windows.Forms.Label()
        Me.txtChildDateOfBirth = New System.Windows.Forms.TextBox()
        Me.lblChildDateOfBirth = New System.Windows.Forms.Label()
        Me.txtChildLastName = New System.Windows.Forms.TextBox()
        Me.lblChildLastName = New System.Windows.Forms.Label()
        Me.txtChildFirstName = New System.Windows.Forms.TextBox()
        Me.lblChildFirstName = New System.Windows.Forms.Label()
        Me.lblLateSubmissionReason = New System.Windows.Forms.Label()
        Me.txtLateSubmissionReason = New System.Windows.Forms.TextBox()
        Me.lblIsChildInStateCare = New System.Windows.Forms.Label()
        Me.ckbIsChildInStateCare = New System.Windows.Forms.CheckBox()
        Me.cboxSessionIndicator = New System.Windows.Forms.ComboBox()
        Me.lblNumberOfWeeksCycle = New System.Windows.Forms.Label()
        Me.lblSessionIndicator = New System.Windows.Forms.Label()
        Me.grdWeek1 = New Janus.Windows.GridEX.GridEX()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.butWeek1DeleteAll = New System.Windows.Forms.Button()
        Me.butWeek1Insert = New System.Windows.Forms.Button()
        Me.butWeek1Delete = New System.Windows.Forms.Button()
        Me.grdWeek2 = New Janus.Windows.GridEX.GridEX()
        Me.butWeek2DeleteAll = New System.Windows.Forms.Button()
        Me.butWeek2Insert = New System.Windows.Forms.Button()
        Me.butWeek2Delete = New System.Windows.Forms.Button()
        Me.btnSubmit = New System.Windows.Forms.Button()
        Me.btnBookingsWeek1 = New System.Windows.Forms.Button()
        Me.btnBookingsWeek2 = New System.Windows.Forms.Button()
        Me.lblProcessStatus = New System.Windows.Forms.Label()
        Me.pnSigningParty = New System.Windows.Forms.Panel()
        Me.lkCopySigningPartyFromGuardian = New System.Windows.Forms.LinkLabel()
        Me.pnMain = New System.Windows.Forms.Panel()
        Me.lkUnlockEnrolmentId = New System.Windows.Forms.LinkLabel()
        Me.lblUpdateChildDetails = New System.Windows.Forms.LinkLabel()
        Me.lblUpdateGuardianDetails = New System.Windows.Forms.LinkLabel()
        Me.lkUnlockStartDate = New System.Windows.Forms.LinkLabel()
        Me.lblOccurrenceNumber = New System.Windows.Forms.Label()
        Me.btnReenrol = New System.Windows.Forms.Button()
        Me.btnDeleteEnrolment = New System.Windows.Forms.Button()
        Me.lkUnlockNoticeType = New System.Windows.Forms.LinkLabel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnGeneAutom = New System.Windows.Forms.Button()
        Me.lblNoTemplateAvailableMessage = New System.Windows.Forms.Label()
        Me.pnWeeksInCycle = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbtnWeek1 = New System.Windows.Forms.RadioButton()
        Me.rbtnWeek2 = New System.Windows.Forms.RadioButton()
        Me.lblIndividual = New System.Windows.Forms.Label()
        Me.pnGuardians = New System.Windows.Forms.Panel()
        Me.lblIndividualFirstName = New System.Windows.Forms.Label()
        Me.txtIndividualFirstName = New System.Windows.Forms.TextBox()
        Me.lblIndividualLastName = New System.Windows.Forms.Label()
        Me.txtIndividualLastName = New System.Windows.Forms.TextBox()
        Me.lblIndividualDateOfBirth = New System.Windows.Forms.Label()
        Me.txtIndividualDateOfBirth = New System.Windows.Forms.TextBox()
        Me.lblIndividualCRN = New System.Windows.Forms.Label()
        Me.txtIndividualCRN = New System.Windows.Forms.TextBox()
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.txtEndDate = New System.Windows.Forms.TextBox()
        Me.lblStartDate = New System.Windows.Forms.Label()
        Me.txtStartDate = New System.Windows.Forms.TextBox()
        Me.lblReasonForPEA = New System.Windows.Forms.Label()
        Me.cBoxReasonForPEA = New System.Windows.Forms.ComboBox()
        CType(Me.grdWeek1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdWeek2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnSigningParty.SuspendLayout()
        Me.pnMain.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnWeeksInCycle.SuspendLayout()
        Me.pnGuardians.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblEnrolmentID
        '
        Me.lblEnrolmentID.AutoSize = True
        Me.lblEnrolmentID.Location = New System.Drawing.Point(6, 26)
        Me.lblEnrolmentID.Name = "lblEnrolmentID"
        Me.lblEnrolmentID.Size = New System.Drawing.Size(71, 13)
        Me.lblEnrolmentID.TabIndex = 0
        Me.lblEnrolmentID.Text = "Enrolment ID:"
        '
        'txtEnrolmentID
        '
        Me.txtEnrolmentID.Location = New System.Drawing.Point(132, 22)
        Me.txtEnrolmentID.Name = "txtEnrolmentID"
        Me.txtEnrolmentID.ReadOnly = True
        Me.txtEnrolmentID.Size = New System.Drawing.Size(196, 20)
        Me.txtEnrolmentID.TabIndex = 100
        '
        'txtSigningPartyFirstName
        '
        Me.txtSigningPartyFirstName.Location = New System.Drawing.Point(130, 46)
        Me.txtSigningPartyFirstName.Name = "txtSigningPartyFirstName"
        Me.txtSigningPartyFirstName.Size = New System.Drawing.Size(207, 20)
        Me.txtSigningPartyFirstName.TabIndex = 20
        '
        'lblSigningPartyFirstName
        '
        Me.lblSigningPartyFirstName.AutoSize = True
        Me.lblSigningPartyFirstName.Location = New System.Drawing.Point(8, 50)
        Me.lblSigningPartyFirstName.Name = "lblSigningPartyFirstName"
        Me.lblSigningPartyFirstName.Size = New System.Drawing.Size(60, 13)
        Me.lblSigningPartyFirstName.TabIndex = 2
        Me.lblSigningPartyFirstName.Text = "First Name:"
        '
        'txtSigningPartyLastName
        '
        Me.txtSigningPartyLastName.Location = New System.Drawing.Point(130, 24)
        Me.txtSigningPartyLastName.Name = "txtSigningPartyLastName"
        Me.txtSigningPartyLastName.Size = New System.Drawing.Size(207, 20)
        Me.txtSigningPartyLastName.TabIndex = 19
        '
        'lblSigningPartyLastName
        '
        Me.lblSigningPartyLastName.AutoSize = True
        Me.lblSigningPartyLastName.Location = New System.Drawing.Point(8, 28)
        Me.lblSigningPartyLastName.Name = "lblSigningPartyLastName"
        Me.lblSigningPartyLastName.Size = New System.Drawing.Size(52, 13)
        Me.lblSigningPartyLastName.TabIndex = 4
        Me.lblSigningPartyLastName.Text = "Surname:"
        '
        'lblNoticeType
        '
        Me.lblNoticeType.AutoSize = True
        Me.lblNoticeType.Location = New System.Drawing.Point(6, 48)
        Me.lblNoticeType.Name = "lblNoticeType"
        Me.lblNoticeType.Size = New System.Drawing.Size(68, 13)
        Me.lblNoticeType.TabIndex = 10
        Me.lblNoticeType.Text = "Notice Type:"
        '
        'lblArrangementType
        '
        Me.lblArrangementType.AutoSize = True
        Me.lblArrangementType.Location = New System.Drawing.Point(6, 70)
        Me.lblArrangementType.Name = "lblArrangementType"
        Me.lblArrangementType.Size = New System.Drawing.Size(97, 13)
        Me.lblArrangementType.TabIndex = 12
        Me.lblArrangementType.Text = "Arrangement Type:"
        '
        'cboxNoticeType
        '
        Me.cboxNoticeType.Enabled = False
        Me.cboxNoticeType.FormattingEnabled = True
        Me.cboxNoticeType.Items.AddRange(New Object() {"Initial notice", "Subsequent update"})
        Me.cboxNoticeType.Location = New System.Drawing.Point(132, 44)
        Me.cboxNoticeType.Name = "cboxNoticeType"
        Me.cboxNoticeType.Size = New System.Drawing.Size(196, 21)
        Me.cboxNoticeType.TabIndex = 101
        '
        'cboxArrangementType
        '
        Me.cboxArrangementType.FormattingEnabled = True
        Me.cboxArrangementType.Location = New System.Drawing.Point(132, 66)
        Me.cboxArrangementType.Name = "cboxArrangementType"
        Me.cboxArrangementType.Size = New System.Drawing.Size(196, 21)
        Me.cboxArrangementType.TabIndex = 1
        '
        'lblEnrolmentDetails
        '
        Me.lblEnrolmentDetails.AutoSize = True
        Me.lblEnrolmentDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblEnrolmentDetails.Location = New System.Drawing.Point(6, 5)
        Me.lblEnrolmentDetails.Name = "lblEnrolmentDetails"
        Me.lblEnrolmentDetails.Size = New System.Drawing.Size(175, 16)
        Me.lblEnrolmentDetails.TabIndex = 18
        Me.lblEnrolmentDetails.Text = "Enrolment Details Name"
        '
        'txtSigningPartyOrganisation
        '
        Me.txtSigningPartyOrganisation.Location = New System.Drawing.Point(130, 68)
        Me.txtSigningPartyOrganisation.Name = "txtSigningPartyOrganisation"
        Me.txtSigningPartyOrganisation.Size = New System.Drawing.Size(207, 20)
        Me.txtSigningPartyOrganisation.TabIndex = 21
        '
        'lblSigningPartyOrganisationName
        '
        Me.lblSigningPartyOrganisationName.AutoSize = True
        Me.lblSigningPartyOrganisationName.Location = New System.Drawing.Point(8, 72)
        Me.lblSigningPartyOrganisationName.Name = "lblSigningPartyOrganisationName"
        Me.lblSigningPartyOrganisationName.Size = New System.Drawing.Size(69, 13)
        Me.lblSigningPartyOrganisationName.TabIndex = 19
        Me.lblSigningPartyOrganisationName.Text = "Organisation:"
        '
        'lblSigningPartyDetails
        '
        Me.lblSigningPartyDetails.AutoSize = True
        Me.lblSigningPartyDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSigningPartyDetails.Location = New System.Drawing.Point(5, 0)
        Me.lblSigningPartyDetails.Name = "lblSigningPartyDetails"
        Me.lblSigningPartyDetails.Size = New System.Drawing.Size(100, 16)
        Me.lblSigningPartyDetails.TabIndex = 21
        Me.lblSigningPartyDetails.Text = "Signing Party"
        '
        'txtChildCRN
        '
        Me.txtChildCRN.Location = New System.Drawing.Point(129, 336)
        Me.txtChildCRN.Name = "txtChildCRN"
        Me.txtChildCRN.Size = New System.Drawing.Size(207, 20)
        Me.txtChildCRN.TabIndex = 14
        '
        'lblChildCRN
        '
        Me.lblChildCRN.AutoSize = True
        Me.lblChildCRN.Location = New System.Drawing.Point(6, 339)
        Me.lblChildCRN.Name = "lblChildCRN"
        Me.lblChildCRN.Size = New System.Drawing.Size(33, 13)
        Me.lblChildCRN.TabIndex = 38
        Me.lblChildCRN.Text = "CRN:"
        '
        'lblChildDetails
        '
        Me.lblChildDetails.AutoSize = True
        Me.lblChildDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildDetails.Location = New System.Drawing.Point(3, 253)
        Me.lblChildDetails.Name = "lblChildDetails"
        Me.lblChildDetails.Size = New System.Drawing.Size(96, 16)
        Me.lblChildDetails.TabIndex = 37
        Me.lblChildDetails.Text = "Child Details"
        '
        'txtChildDateOfBirth
        '
        Me.txtChildDateOfBirth.Location = New System.Drawing.Point(129, 314)
        Me.txtChildDateOfBirth.Name = "txtChildDateOfBirth"
        Me.txtChildDateOfBirth.Size = New System.Drawing.Size(207, 20)
        Me.txtChildDateOfBirth.TabIndex = 13
        '
        'lblChildDateOfBirth
        '
        Me.lblChildDateOfBirth.AutoSize = True
        Me.lblChildDateOfBirth.Location = New System.Drawing.Point(6, 317)
        Me.lblChildDateOfBirth.Name = "lblChildDateOfBirth"
        Me.lblChildDateOfBirth.Size = New System.Drawing.Size(69, 13)
        Me.lblChildDateOfBirth.TabIndex = 35
        Me.lblChildDateOfBirth.Text = "Date of Birth:"
        '
        'txtChildLastName
        '
        Me.txtChildLastName.Location = New System.Drawing.Point(129, 270)
        Me.txtChildLastName.Name = "txtChildLastName"
        Me.txtChildLastName.Size = New System.Drawing.Size(207, 20)
        Me.txtChildLastName.TabIndex = 10
        '
        'lblChildLastName
        '
        Me.lblChildLastName.AutoSize = True
        Me.lblChildLastName.Location = New System.Drawing.Point(6, 274)
        Me.lblChildLastName.Name = "lblChildLastName"
        Me.lblChildLastName.Size = New System.Drawing.Size(52, 13)
        Me.lblChildLastName.TabIndex = 33
        Me.lblChildLastName.Text = "Surname:"
        '
        'txtChildFirstName
        '
        Me.txtChildFirstName.Location = New System.Drawing.Point(129, 292)
        Me.txtChildFirstName.Name = "txtChildFirstName"
        Me.txtChildFirstName.Size = New System.Drawing.Size(207, 20)
        Me.txtChildFirstName.TabIndex = 12
        '
        'lblChildFirstName
        '
        Me.lblChildFirstName.AutoSize = True
        Me.lblChildFirstName.Location = New System.Drawing.Point(6, 296)
        Me.lblChildFirstName.Name = "lblChildFirstName"
        Me.lblChildFirstName.Size = New System.Drawing.Size(60, 13)
        Me.lblChildFirstName.TabIndex = 31
        Me.lblChildFirstName.Text = "First Name:"
        '
        'lblLateSubmissionReason
        '
        Me.lblLateSubmissionReason.AutoSize = True
        Me.lblLateSubmissionReason.Location = New System.Drawing.Point(6, 191)
        Me.lblLateSubmissionReason.Name = "lblLateSubmissionReason"
        Me.lblLateSubmissionReason.Size = New System.Drawing.Size(127, 13)
        Me.lblLateSubmissionReason.TabIndex = 40
        Me.lblLateSubmissionReason.Text = "Late Submission Reason:"
        '
        'txtLateSubmissionReason
        '
        Me.txtLateSubmissionReason.Location = New System.Drawing.Point(6, 207)
        Me.txtLateSubmissionReason.Multiline = True
        Me.txtLateSubmissionReason.Name = "txtLateSubmissionReason"
        Me.txtLateSubmissionReason.Size = New System.Drawing.Size(330, 43)
        Me.txtLateSubmissionReason.TabIndex = 41
        '
        'lblIsChildInStateCare
        '
        Me.lblIsChildInStateCare.AutoSize = True
        Me.lblIsChildInStateCare.Location = New System.Drawing.Point(247, 137)
        Me.lblIsChildInStateCare.Name = "lblIsChildInStateCare"
        Me.lblIsChildInStateCare.Size = New System.Drawing.Size(72, 13)
        Me.lblIsChildInStateCare.TabIndex = 42
        Me.lblIsChildInStateCare.Text = "In State Care:"
        '
        'ckbIsChildInStateCare
        '
        Me.ckbIsChildInStateCare.AutoSize = True
        Me.ckbIsChildInStateCare.Location = New System.Drawing.Point(320, 138)
        Me.ckbIsChildInStateCare.Name = "ckbIsChildInStateCare"
        Me.ckbIsChildInStateCare.Size = New System.Drawing.Size(15, 14)
        Me.ckbIsChildInStateCare.TabIndex = 43
        Me.ckbIsChildInStateCare.UseVisualStyleBackColor = True
        '
        'cboxSessionIndicator
        '
        Me.cboxSessionIndicator.FormattingEnabled = True
        Me.cboxSessionIndicator.Location = New System.Drawing.Point(132, 88)
        Me.cboxSessionIndicator.Name = "cboxSessionIndicator"
        Me.cboxSessionIndicator.Size = New System.Drawing.Size(196, 21)
        Me.cboxSessionIndicator.TabIndex = 6
        '
        'lblNumberOfWeeksCycle
        '
        Me.lblNumberOfWeeksCycle.AutoSize = True
        Me.lblNumberOfWeeksCycle.Location = New System.Drawing.Point(3, 0)
        Me.lblNumberOfWeeksCycle.Name = "lblNumberOfWeeksCycle"
        Me.lblNumberOfWeeksCycle.Size = New System.Drawing.Size(84, 13)
        Me.lblNumberOfWeeksCycle.TabIndex = 47
        Me.lblNumberOfWeeksCycle.Text = "Weeks in Cycle:"
        '
        'lblSessionIndicator
        '
        Me.lblSessionIndicator.AutoSize = True
        Me.lblSessionIndicator.Location = New System.Drawing.Point(6, 92)
        Me.lblSessionIndicator.Name = "lblSessionIndicator"
        Me.lblSessionIndicator.Size = New System.Drawing.Size(91, 13)
        Me.lblSessionIndicator.TabIndex = 46
        Me.lblSessionIndicator.Text = "Session Indicator:"
        '
        'grdWeek1
        '
        grdWeek1_DesignTimeLayout.LayoutString = resources.GetString("grdWeek1_DesignTimeLayout.LayoutString")
        Me.grdWeek1.DesignTimeLayout = grdWeek1_DesignTimeLayout
        Me.grdWeek1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.grdWeek1.GroupByBoxVisible = False
        Me.grdWeek1.Location = New System.Drawing.Point(361, 34)
        Me.grdWeek1.Name = "grdWeek1"
        Me.grdWeek1.Size = New System.Drawing.Size(744, 239)
        Me.grdWeek1.TabIndex = 51
        Me.grdWeek1.TableHeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.grdWeek1.TableHeaderFormatStyle.FontSize = 12.0!
        Me.grdWeek1.TableHeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Me.grdWeek1.TableHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.grdWeek1.UpdateMode = Janus.Windows.GridEX.UpdateMode.CellUpdate
        Me.grdWeek1.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.LightGreen
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.Location = New System.Drawing.Point(5, 611)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(88, 28)
        Me.btnSave.TabIndex = 53
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'butWeek1DeleteAll
        '
        Me.butWeek1DeleteAll.Location = New System.Drawing.Point(953, 279)
        Me.butWeek1DeleteAll.Name = "butWeek1DeleteAll"
        Me.butWeek1DeleteAll.Size = New System.Drawing.Size(75, 23)
        Me.butWeek1DeleteAll.TabIndex = 56
        Me.butWeek1DeleteAll.Text = "Delete All"
        Me.butWeek1DeleteAll.UseVisualStyleBackColor = True
        '
        'butWeek1Insert
        '
        Me.butWeek1Insert.Location = New System.Drawing.Point(791, 279)
        Me.butWeek1Insert.Name = "butWeek1Insert"
        Me.butWeek1Insert.Size = New System.Drawing.Size(75, 23)
        Me.butWeek1Insert.TabIndex = 54
        Me.butWeek1Insert.Text = "Insert"
        Me.butWeek1Insert.UseVisualStyleBackColor = True
        '
        'butWeek1Delete
        '
        Me.butWeek1Delete.Location = New System.Drawing.Point(872, 279)
        Me.butWeek1Delete.Name = "butWeek1Delete"
        Me.butWeek1Delete.Size = New System.Drawing.Size(75, 23)
        Me.butWeek1Delete.TabIndex = 55
        Me.butWeek1Delete.Text = "Delete"
        Me.butWeek1Delete.UseVisualStyleBackColor = True
        '
        'grdWeek2
        '
        grdWeek2_DesignTimeLayout.LayoutString = resources.GetString("grdWeek2_DesignTimeLayout.LayoutString")
        Me.grdWeek2.DesignTimeLayout = grdWeek2_DesignTimeLayout
        Me.grdWeek2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdWeek2.GroupByBoxVisible = False
        Me.grdWeek2.HeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.grdWeek2.HeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Me.grdWeek2.Location = New System.Drawing.Point(361, 318)
        Me.grdWeek2.Name = "grdWeek2"
        Me.grdWeek2.Size = New System.Drawing.Size(744, 219)
        Me.grdWeek2.TabIndex = 58
        Me.grdWeek2.TableHeaderFormatStyle.FontSize = 12.0!
        Me.grdWeek2.TableHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.grdWeek2.UpdateMode = Janus.Windows.GridEX.UpdateMode.CellUpdate
        Me.grdWeek2.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'butWeek2DeleteAll
        '
        Me.butWeek2DeleteAll.Location = New System.Drawing.Point(953, 547)
        Me.butWeek2DeleteAll.Name = "butWeek2DeleteAll"
        Me.butWeek2DeleteAll.Size = New System.Drawing.Size(75, 23)
        Me.butWeek2DeleteAll.TabIndex = 62
        Me.butWeek2DeleteAll.Text = "Delete All"
        Me.butWeek2DeleteAll.UseVisualStyleBackColor = True
        '
        'butWeek2Insert
        '
        Me.butWeek2Insert.Location = New System.Drawing.Point(791, 547)
        Me.butWeek2Insert.Name = "butWeek2Insert"
        Me.butWeek2Insert.Size = New System.Drawing.Size(75, 23)
        Me.butWeek2Insert.TabIndex = 60
        Me.butWeek2Insert.Text = "Insert"
        Me.butWeek2Insert.UseVisualStyleBackColor = True
        '
        'butWeek2Delete
        '
        Me.butWeek2Delete.Location = New System.Drawing.Point(872, 547)
        Me.butWeek2Delete.Name = "butWeek2Delete"
        Me.butWeek2Delete.Size = New System.Drawing.Size(75, 23)
        Me.butWeek2Delete.TabIndex = 61
        Me.butWeek2Delete.Text = "Delete"
        Me.butWeek2Delete.UseVisualStyleBackColor = True
        '
        'btnSubmit
        '
        Me.btnSubmit.BackColor = System.Drawing.Color.SkyBlue
        Me.btnSubmit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSubmit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSubmit.Location = New System.Drawing.Point(122, 611)
        Me.btnSubmit.Name = "btnSubmit"
        Me.btnSubmit.Size = New System.Drawing.Size(90, 28)
        Me.btnSubmit.TabIndex = 64
        Me.btnSubmit.Text = "Submit"
        Me.btnSubmit.UseVisualStyleBackColor = False
        '
        'btnBookingsWeek1
        '
        Me.btnBookingsWeek1.Location = New System.Drawing.Point(371, 280)
        Me.btnBookingsWeek1.Name = "btnBookingsWeek1"
        Me.btnBookingsWeek1.Size = New System.Drawing.Size(132, 23)
        Me.btnBookingsWeek1.TabIndex = 65
        Me.btnBookingsWeek1.Text = "Template Bookings"
        Me.btnBookingsWeek1.UseVisualStyleBackColor = True
        '
        'btnBookingsWeek2
        '
        Me.btnBookingsWeek2.Location = New System.Drawing.Point(371, 547)
        Me.btnBookingsWeek2.Name = "btnBookingsWeek2"
        Me.btnBookingsWeek2.Size = New System.Drawing.Size(132, 23)
        Me.btnBookingsWeek2.TabIndex = 66
        Me.btnBookingsWeek2.Text = "Template Bookings"
        Me.btnBookingsWeek2.UseVisualStyleBackColor = True
        '
        'lblProcessStatus
        '
        Me.lblProcessStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProcessStatus.Location = New System.Drawing.Point(831, 576)
        Me.lblProcessStatus.Name = "lblProcessStatus"
        Me.lblProcessStatus.Size = New System.Drawing.Size(279, 23)
        Me.lblProcessStatus.TabIndex = 67
        '
        'pnSigningParty
        '
        Me.pnSigningParty.Controls.Add(Me.lkCopySigningPartyFromGuardian)
        Me.pnSigningParty.Controls.Add(Me.lblSigningPartyFirstName)
        Me.pnSigningParty.Controls.Add(Me.txtSigningPartyFirstName)
        Me.pnSigningParty.Controls.Add(Me.lblSigningPartyLastName)
        Me.pnSigningParty.Controls.Add(Me.txtSigningPartyLastName)
        Me.pnSigningParty.Controls.Add(Me.lblSigningPartyOrganisationName)
        Me.pnSigningParty.Controls.Add(Me.txtSigningPartyOrganisation)
        Me.pnSigningParty.Controls.Add(Me.lblSigningPartyDetails)
        Me.pnSigningParty.Location = New System.Drawing.Point(-2, 489)
        Me.pnSigningParty.Name = "pnSigningParty"
        Me.pnSigningParty.Size = New System.Drawing.Size(350, 96)
        Me.pnSigningParty.TabIndex = 103
        '
        'lkCopySigningPartyFromGuardian
        '
        Me.lkCopySigningPartyFromGuardian.AutoSize = True
        Me.lkCopySigningPartyFromGuardian.Location = New System.Drawing.Point(131, 4)
        Me.lkCopySigningPartyFromGuardian.Name = "lkCopySigningPartyFromGuardian"
        Me.lkCopySigningPartyFromGuardian.Size = New System.Drawing.Size(100, 13)
        Me.lkCopySigningPartyFromGuardian.TabIndex = 22
        Me.lkCopySigningPartyFromGuardian.TabStop = True
        Me.lkCopySigningPartyFromGuardian.Text = "Copy from Guardian"
        Me.lkCopySigningPartyFromGuardian.Visible = False
        Me.lkCopySigningPartyFromGuardian.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'pnMain
        '
        Me.pnMain.Controls.Add(Me.lblReasonForPEA)
        Me.pnMain.Controls.Add(Me.cBoxReasonForPEA)
        Me.pnMain.Controls.Add(Me.lkUnlockEnrolmentId)
        Me.pnMain.Controls.Add(Me.lblUpdateChildDetails)
        Me.pnMain.Controls.Add(Me.lblUpdateGuardianDetails)
        Me.pnMain.Controls.Add(Me.lkUnlockStartDate)
        Me.pnMain.Controls.Add(Me.lblOccurrenceNumber)
        Me.pnMain.Controls.Add(Me.btnReenrol)
        Me.pnMain.Controls.Add(Me.btnDeleteEnrolment)
        Me.pnMain.Controls.Add(Me.lkUnlockNoticeType)
        Me.pnMain.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnMain.Controls.Add(Me.pnWeeksInCycle)
        Me.pnMain.Controls.Add(Me.lblEnrolmentDetails)
        Me.pnMain.Controls.Add(Me.lblIndividual)
        Me.pnMain.Controls.Add(Me.lblEnrolmentID)
        Me.pnMain.Controls.Add(Me.pnGuardians)
        Me.pnMain.Controls.Add(Me.txtEnrolmentID)
        Me.pnMain.Controls.Add(Me.pnSigningParty)
        Me.pnMain.Controls.Add(Me.lblEndDate)
        Me.pnMain.Controls.Add(Me.txtEndDate)
        Me.pnMain.Controls.Add(Me.lblProcessStatus)
        Me.pnMain.Controls.Add(Me.lblStartDate)
        Me.pnMain.Controls.Add(Me.btnBookingsWeek2)
        Me.pnMain.Controls.Add(Me.txtStartDate)
        Me.pnMain.Controls.Add(Me.btnBookingsWeek1)
        Me.pnMain.Controls.Add(Me.lblNoticeType)
        Me.pnMain.Controls.Add(Me.btnSubmit)
        Me.pnMain.Controls.Add(Me.lblArrangementType)
        Me.pnMain.Controls.Add(Me.butWeek2DeleteAll)
        Me.pnMain.Controls.Add(Me.cboxNoticeType)
        Me.pnMain.Controls.Add(Me.butWeek2Insert)
        Me.pnMain.Controls.Add(Me.cboxArrangementType)
        Me.pnMain.Controls.Add(Me.lblChildFirstName)
        Me.pnMain.Controls.Add(Me.butWeek2Delete)
        Me.pnMain.Controls.Add(Me.txtChildFirstName)
        Me.pnMain.Controls.Add(Me.lblChildLastName)
        Me.pnMain.Controls.Add(Me.grdWeek2)
        Me.pnMain.Controls.Add(Me.txtChildLastName)
        Me.pnMain.Controls.Add(Me.butWeek1DeleteAll)
        Me.pnMain.Controls.Add(Me.lblChildDateOfBirth)
        Me.pnMain.Controls.Add(Me.butWeek1Insert)
        Me.pnMain.Controls.Add(Me.txtChildDateOfBirth)
        Me.pnMain.Controls.Add(Me.lblChildDetails)
        Me.pnMain.Controls.Add(Me.butWeek1Delete)
        Me.pnMain.Controls.Add(Me.lblChildCRN)
        Me.pnMain.Controls.Add(Me.btnSave)
        Me.pnMain.Controls.Add(Me.txtChildCRN)
        Me.pnMain.Controls.Add(Me.lblLateSubmissionReason)
        Me.pnMain.Controls.Add(Me.grdWeek1)
        Me.pnMain.Controls.Add(Me.txtLateSubmissionReason)
        Me.pnMain.Controls.Add(Me.lblIsChildInStateCare)
        Me.pnMain.Controls.Add(Me.cboxSessionIndicator)
        Me.pnMain.Controls.Add(Me.ckbIsChildInStateCare)
        Me.pnMain.Controls.Add(Me.lblSessionIndicator)
        Me.pnMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnMain.Location = New System.Drawing.Point(0, 0)
        Me.pnMain.Name = "pnMain"
        Me.pnMain.Size = New System.Drawing.Size(1115, 653)
        Me.pnMain.TabIndex = 105
        '
        'lkUnlockEnrolmentId
        '
        Me.lkUnlockEnrolmentId.AutoSize = True
        Me.lkUnlockEnrolmentId.Location = New System.Drawing.Point(82, 26)
        Me.lkUnlockEnrolmentId.Name = "lkUnlockEnrolmentId"
        Me.lkUnlockEnrolmentId.Size = New System.Drawing.Size(41, 13)
        Me.lkUnlockEnrolmentId.TabIndex = 116
        Me.lkUnlockEnrolmentId.TabStop = True
        Me.lkUnlockEnrolmentId.Text = "Unlock"
        Me.lkUnlockEnrolmentId.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lblUpdateChildDetails
        '
        Me.lblUpdateChildDetails.AutoSize = True
        Me.lblUpdateChildDetails.Location = New System.Drawing.Point(127, 255)
        Me.lblUpdateChildDetails.Name = "lblUpdateChildDetails"
        Me.lblUpdateChildDetails.Size = New System.Drawing.Size(103, 13)
        Me.lblUpdateChildDetails.TabIndex = 115
        Me.lblUpdateChildDetails.TabStop = True
        Me.lblUpdateChildDetails.Text = "Update Child Details"
        '
        'lblUpdateGuardianDetails
        '
        Me.lblUpdateGuardianDetails.AutoSize = True
        Me.lblUpdateGuardianDetails.Location = New System.Drawing.Point(133, 364)
        Me.lblUpdateGuardianDetails.Name = "lblUpdateGuardianDetails"
        Me.lblUpdateGuardianDetails.Size = New System.Drawing.Size(123, 13)
        Me.lblUpdateGuardianDetails.TabIndex = 114
        Me.lblUpdateGuardianDetails.TabStop = True
        Me.lblUpdateGuardianDetails.Text = "Update Guardian Details"
        '
        'lkUnlockStartDate
        '
        Me.lkUnlockStartDate.AutoSize = True
        Me.lkUnlockStartDate.Location = New System.Drawing.Point(82, 113)
        Me.lkUnlockStartDate.Name = "lkUnlockStartDate"
        Me.lkUnlockStartDate.Size = New System.Drawing.Size(41, 13)
        Me.lkUnlockStartDate.TabIndex = 113
        Me.lkUnlockStartDate.TabStop = True
        Me.lkUnlockStartDate.Text = "Unlock"
        Me.lkUnlockStartDate.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lblOccurrenceNumber
        '
        Me.lblOccurrenceNumber.AutoSize = True
        Me.lblOccurrenceNumber.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOccurrenceNumber.Location = New System.Drawing.Point(978, 12)
        Me.lblOccurrenceNumber.Name = "lblOccurrenceNumber"
        Me.lblOccurrenceNumber.Size = New System.Drawing.Size(116, 13)
        Me.lblOccurrenceNumber.TabIndex = 113
        Me.lblOccurrenceNumber.Text = "Occurrence Number"
        '
        'btnReenrol
        '
        Me.btnReenrol.BackColor = System.Drawing.Color.Gold
        Me.btnReenrol.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnReenrol.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReenrol.Location = New System.Drawing.Point(241, 611)
        Me.btnReenrol.Name = "btnReenrol"
        Me.btnReenrol.Size = New System.Drawing.Size(90, 28)
        Me.btnReenrol.TabIndex = 112
        Me.btnReenrol.Text = "Re-Enrol"
        Me.btnReenrol.UseVisualStyleBackColor = False
        Me.btnReenrol.Visible = False
        '
        'btnDeleteEnrolment
        '
        Me.btnDeleteEnrolment.BackColor = System.Drawing.Color.Salmon
        Me.btnDeleteEnrolment.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteEnrolment.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteEnrolment.Location = New System.Drawing.Point(360, 611)
        Me.btnDeleteEnrolment.Name = "btnDeleteEnrolment"
        Me.btnDeleteEnrolment.Size = New System.Drawing.Size(156, 28)
        Me.btnDeleteEnrolment.TabIndex = 110
        Me.btnDeleteEnrolment.Text = "Delete Enrolment"
        Me.btnDeleteEnrolment.UseVisualStyleBackColor = False
        Me.btnDeleteEnrolment.Visible = False
        '
        'lkUnlockNoticeType
        '
        Me.lkUnlockNoticeType.AutoSize = True
        Me.lkUnlockNoticeType.Location = New System.Drawing.Point(82, 48)
        Me.lkUnlockNoticeType.Name = "lkUnlockNoticeType"
        Me.lkUnlockNoticeType.Size = New System.Drawing.Size(41, 13)
        Me.lkUnlockNoticeType.TabIndex = 109
        Me.lkUnlockNoticeType.TabStop = True
        Me.lkUnlockNoticeType.Text = "Unlock"
        Me.lkUnlockNoticeType.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btnGeneAutom)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblNoTemplateAvailableMessage)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(583, 607)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(529, 39)
        Me.FlowLayoutPanel1.TabIndex = 107
        '
        'btnGeneAutom
        '
        Me.btnGeneAutom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGeneAutom.Location = New System.Drawing.Point(3, 3)
        Me.btnGeneAutom.Name = "btnGeneAutom"
        Me.btnGeneAutom.Size = New System.Drawing.Size(199, 28)
        Me.btnGeneAutom.TabIndex = 102
        Me.btnGeneAutom.Text = "Auto Generate Details"
        Me.btnGeneAutom.UseVisualStyleBackColor = True
        '
        'lblNoTemplateAvailableMessage
        '
        Me.lblNoTemplateAvailableMessage.AutoSize = True
        Me.lblNoTemplateAvailableMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoTemplateAvailableMessage.Location = New System.Drawing.Point(3, 34)
        Me.lblNoTemplateAvailableMessage.Name = "lblNoTemplateAvailableMessage"
        Me.lblNoTemplateAvailableMessage.Size = New System.Drawing.Size(460, 16)
        Me.lblNoTemplateAvailableMessage.TabIndex = 106
        Me.lblNoTemplateAvailableMessage.Text = "This child does not have bookings template for the auto generate."
        Me.lblNoTemplateAvailableMessage.Visible = False
        '
        'pnWeeksInCycle
        '
        Me.pnWeeksInCycle.Controls.Add(Me.lblNumberOfWeeksCycle)
        Me.pnWeeksInCycle.Controls.Add(Me.rbtnWeek1)
        Me.pnWeeksInCycle.Controls.Add(Me.rbtnWeek2)
        Me.pnWeeksInCycle.Location = New System.Drawing.Point(3, 132)
        Me.pnWeeksInCycle.Name = "pnWeeksInCycle"
        Me.pnWeeksInCycle.Size = New System.Drawing.Size(238, 23)
        Me.pnWeeksInCycle.TabIndex = 105
        Me.pnWeeksInCycle.Visible = False
        '
        'rbtnWeek1
        '
        Me.rbtnWeek1.AutoSize = True
        Me.rbtnWeek1.Location = New System.Drawing.Point(93, 3)
        Me.rbtnWeek1.Name = "rbtnWeek1"
        Me.rbtnWeek1.Size = New System.Drawing.Size(63, 17)
        Me.rbtnWeek1.TabIndex = 0
        Me.rbtnWeek1.TabStop = True
        Me.rbtnWeek1.Tag = "1"
        Me.rbtnWeek1.Text = "1 Week"
        Me.rbtnWeek1.UseVisualStyleBackColor = True
        '
        'rbtnWeek2
        '
        Me.rbtnWeek2.AutoSize = True
        Me.rbtnWeek2.Location = New System.Drawing.Point(162, 3)
        Me.rbtnWeek2.Name = "rbtnWeek2"
        Me.rbtnWeek2.Size = New System.Drawing.Size(68, 17)
        Me.rbtnWeek2.TabIndex = 1
        Me.rbtnWeek2.TabStop = True
        Me.rbtnWeek2.Tag = "2"
        Me.rbtnWeek2.Text = "2 Weeks"
        Me.rbtnWeek2.UseVisualStyleBackColor = True
        '
        'lblIndividual
        '
        Me.lblIndividual.AutoSize = True
        Me.lblIndividual.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIndividual.Location = New System.Drawing.Point(3, 360)
        Me.lblIndividual.Name = "lblIndividual"
        Me.lblIndividual.Size = New System.Drawing.Size(124, 16)
        Me.lblIndividual.TabIndex = 28
        Me.lblIndividual.Text = "Guardian Details"
        '
        'pnGuardians
        '
        Me.pnGuardians.Controls.Add(Me.lblIndividualFirstName)
        Me.pnGuardians.Controls.Add(Me.txtIndividualFirstName)
        Me.pnGuardians.Controls.Add(Me.lblIndividualLastName)
        Me.pnGuardians.Controls.Add(Me.txtIndividualLastName)
        Me.pnGuardians.Controls.Add(Me.lblIndividualDateOfBirth)
        Me.pnGuardians.Controls.Add(Me.txtIndividualDateOfBirth)
        Me.pnGuardians.Controls.Add(Me.lblIndividualCRN)
        Me.pnGuardians.Controls.Add(Me.txtIndividualCRN)
        Me.pnGuardians.Location = New System.Drawing.Point(1, 382)
        Me.pnGuardians.Name = "pnGuardians"
        Me.pnGuardians.Size = New System.Drawing.Size(343, 103)
        Me.pnGuardians.TabIndex = 104
        '
        'lblIndividualFirstName
        '
        Me.lblIndividualFirstName.AutoSize = True
        Me.lblIndividualFirstName.Location = New System.Drawing.Point(5, 29)
        Me.lblIndividualFirstName.Name = "lblIndividualFirstName"
        Me.lblIndividualFirstName.Size = New System.Drawing.Size(60, 13)
        Me.lblIndividualFirstName.TabIndex = 22
        Me.lblIndividualFirstName.Text = "First Name:"
        '
        'txtIndividualFirstName
        '
        Me.txtIndividualFirstName.Location = New System.Drawing.Point(129, 25)
        Me.txtIndividualFirstName.Name = "txtIndividualFirstName"
        Me.txtIndividualFirstName.Size = New System.Drawing.Size(207, 20)
        Me.txtIndividualFirstName.TabIndex = 16
        '
        'lblIndividualLastName
        '
        Me.lblIndividualLastName.AutoSize = True
        Me.lblIndividualLastName.Location = New System.Drawing.Point(5, 7)
        Me.lblIndividualLastName.Name = "lblIndividualLastName"
        Me.lblIndividualLastName.Size = New System.Drawing.Size(52, 13)
        Me.lblIndividualLastName.TabIndex = 24
        Me.lblIndividualLastName.Text = "Surname:"
        '
        'txtIndividualLastName
        '
        Me.txtIndividualLastName.Location = New System.Drawing.Point(129, 3)
        Me.txtIndividualLastName.Name = "txtIndividualLastName"
        Me.txtIndividualLastName.Size = New System.Drawing.Size(207, 20)
        Me.txtIndividualLastName.TabIndex = 15
        '
        'lblIndividualDateOfBirth
        '
        Me.lblIndividualDateOfBirth.AutoSize = True
        Me.lblIndividualDateOfBirth.Location = New System.Drawing.Point(5, 51)
        Me.lblIndividualDateOfBirth.Name = "lblIndividualDateOfBirth"
        Me.lblIndividualDateOfBirth.Size = New System.Drawing.Size(69, 13)
        Me.lblIndividualDateOfBirth.TabIndex = 26
        Me.lblIndividualDateOfBirth.Text = "Date of Birth:"
        '
        'txtIndividualDateOfBirth
        '
        Me.txtIndividualDateOfBirth.Location = New System.Drawing.Point(129, 47)
        Me.txtIndividualDateOfBirth.Name = "txtIndividualDateOfBirth"
        Me.txtIndividualDateOfBirth.Size = New System.Drawing.Size(207, 20)
        Me.txtIndividualDateOfBirth.TabIndex = 17
        '
        'lblIndividualCRN
        '
        Me.lblIndividualCRN.AutoSize = True
        Me.lblIndividualCRN.Location = New System.Drawing.Point(5, 73)
        Me.lblIndividualCRN.Name = "lblIndividualCRN"
        Me.lblIndividualCRN.Size = New System.Drawing.Size(33, 13)
        Me.lblIndividualCRN.TabIndex = 29
        Me.lblIndividualCRN.Text = "CRN:"
        '
        'txtIndividualCRN
        '
        Me.txtIndividualCRN.Location = New System.Drawing.Point(129, 69)
        Me.txtIndividualCRN.Name = "txtIndividualCRN"
        Me.txtIndividualCRN.Size = New System.Drawing.Size(207, 20)
        Me.txtIndividualCRN.TabIndex = 18
        '
        'lblEndDate
        '
        Me.lblEndDate.AutoSize = True
        Me.lblEndDate.Location = New System.Drawing.Point(226, 113)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(29, 13)
        Me.lblEndDate.TabIndex = 6
        Me.lblEndDate.Text = "End:"
        '
        'txtEndDate
        '
        Me.txtEndDate.Location = New System.Drawing.Point(261, 110)
        Me.txtEndDate.Name = "txtEndDate"
        Me.txtEndDate.Size = New System.Drawing.Size(67, 20)
        Me.txtEndDate.TabIndex = 8
        '
        'lblStartDate
        '
        Me.lblStartDate.AutoSize = True
        Me.lblStartDate.Location = New System.Drawing.Point(6, 113)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(58, 13)
        Me.lblStartDate.TabIndex = 8
        Me.lblStartDate.Text = "Start Date:"
        '
        'txtStartDate
        '
        Me.txtStartDate.Location = New System.Drawing.Point(132, 110)
        Me.txtStartDate.Name = "txtStartDate"
        Me.txtStartDate.Size = New System.Drawing.Size(76, 20)
        Me.txtStartDate.TabIndex = 7
        '
        'lblReasonForPEA
        '
        Me.lblReasonForPEA.AutoSize = True
        Me.lblReasonForPEA.Location = New System.Drawing.Point(6, 164)
        Me.lblReasonForPEA.Name = "lblReasonForPEA"
        Me.lblReasonForPEA.Size = New System.Drawing.Size(86, 13)
        Me.lblReasonForPEA.TabIndex = 122
        Me.lblReasonForPEA.Text = "Reason For PEA"
        Me.lblReasonForPEA.Visible = False
        '
        'cBoxReasonForPEA
        '
        Me.cBoxReasonForPEA.FormattingEnabled = True
        Me.cBoxReasonForPEA.Location = New System.Drawing.Point(96, 161)
        Me.cBoxReasonForPEA.Name = "cBoxReasonForPEA"
        Me.cBoxReasonForPEA.Size = New System.Drawing.Size(239, 21)
        Me.cBoxReasonForPEA.TabIndex = 121
        Me.cBoxReasonForPEA.Visible = False
        '
        'frmCCSEnrolmentArrangement
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1115, 653)
        Me.Controls.Add(Me.pnMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCCSEnrolmentArrangement"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Enrolment Arrangement"
        CType(Me.grdWeek1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdWeek2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnSigningParty.ResumeLayout(False)
        Me.pnSigningParty.PerformLayout()
        Me.pnMain.ResumeLayout(False)
        Me.pnMain.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.pnWeeksInCycle.ResumeLayout(False)
        Me.pnWeeksInCycle.PerformLayout()
        Me.pnGuardians.ResumeLayout(False)
        Me.pnGuardians.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblEnrolmentID As System.Windows.Forms.Label
    Friend WithEvents txtSigningPartyFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblSigningPartyFirstName As System.Windows.Forms.Label
    Friend WithEvents txtSigningPartyLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblSigningPartyLastName As System.Windows.Forms.Label
    Friend WithEvents lblNoticeType As System.Windows.Forms.Label
    Friend WithEvents lblArrangementType As System.Windows.Forms.Label
    Friend WithEvents lblEnrolmentDetails As System.Windows.Forms.Label
    Friend WithEvents txtSigningPartyOrganisation As System.Windows.Forms.TextBox
    Friend WithEvents lblSigningPartyOrganisationName As System.Windows.Forms.Label
    Friend WithEvents lblSigningPartyDetails As System.Windows.Forms.Label
    Friend WithEvents lblChildDetails As System.Windows.Forms.Label
    Friend WithEvents lblChildLastName As System.Windows.Forms.Label
    Friend WithEvents lblChildFirstName As System.Windows.Forms.Label
    Friend WithEvents lblLateSubmissionReason As System.Windows.Forms.Label
    Friend WithEvents txtLateSubmissionReason As System.Windows.Forms.TextBox
    Friend WithEvents lblIsChildInStateCare As System.Windows.Forms.Label
    Friend WithEvents ckbIsChildInStateCare As System.Windows.Forms.CheckBox
    Friend WithEvents lblNumberOfWeeksCycle As System.Windows.Forms.Label
    Friend WithEvents lblSessionIndicator As System.Windows.Forms.Label
    Friend WithEvents grdWeek1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents butWeek1DeleteAll As System.Windows.Forms.Button
    Friend WithEvents butWeek1Insert As System.Windows.Forms.Button
    Friend WithEvents butWeek1Delete As System.Windows.Forms.Button
    Friend WithEvents grdWeek2 As Janus.Windows.GridEX.GridEX
    Friend WithEvents butWeek2DeleteAll As System.Windows.Forms.Button
    Friend WithEvents butWeek2Insert As System.Windows.Forms.Button
    Friend WithEvents butWeek2Delete As System.Windows.Forms.Button
    Friend WithEvents btnSubmit As System.Windows.Forms.Button
    Friend WithEvents btnBookingsWeek1 As System.Windows.Forms.Button
    Friend WithEvents btnBookingsWeek2 As System.Windows.Forms.Button
    Friend WithEvents pnSigningParty As System.Windows.Forms.Panel
    Friend WithEvents lkCopySigningPartyFromGuardian As System.Windows.Forms.LinkLabel
    Friend WithEvents pnMain As System.Windows.Forms.Panel
    Friend WithEvents lkUnlockEnrolmentId As System.Windows.Forms.LinkLabel
    Friend WithEvents lblUpdateChildDetails As System.Windows.Forms.LinkLabel
    Friend WithEvents lblUpdateGuardianDetails As System.Windows.Forms.LinkLabel
    Friend WithEvents lblOccurrenceNumber As System.Windows.Forms.Label
    Friend WithEvents btnReenrol As System.Windows.Forms.Button
    Friend WithEvents btnDeleteEnrolment As System.Windows.Forms.Button
    Friend WithEvents lkUnlockNoticeType As System.Windows.Forms.LinkLabel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnGeneAutom As System.Windows.Forms.Button
    Friend WithEvents lblNoTemplateAvailableMessage As System.Windows.Forms.Label
    Friend WithEvents pnWeeksInCycle As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblIndividual As System.Windows.Forms.Label
    Friend WithEvents pnGuardians As System.Windows.Forms.Panel
    Friend WithEvents lblIndividualFirstName As System.Windows.Forms.Label
    Friend WithEvents lblIndividualLastName As System.Windows.Forms.Label
    Friend WithEvents lblEndDate As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblReasonForPEA As System.Windows.Forms.Label
    Friend WithEvents cBoxReasonForPEA As System.Windows.Forms.ComboBox

End Class
