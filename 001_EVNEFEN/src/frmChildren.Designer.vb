Partial Class frmChildren
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim grdEnrolments_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChildren))
        Dim gdxImmLog_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim gdxImmunisations_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim grdBookings_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPersonal = New System.Windows.Forms.TabPage()
        Me.grdEnrolments = New Janus.Windows.GridEX.GridEX()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkIsSchoolAge = New System.Windows.Forms.CheckBox()
        Me.chkNotEstimateFeeRelief = New System.Windows.Forms.CheckBox()
        Me.chkIsEligibleForPreSchoolHours = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtEstimatedHours = New System.Windows.Forms.TextBox()
        Me.txtEstimatedPercentage = New System.Windows.Forms.TextBox()
        Me.gbChildDetails = New System.Windows.Forms.GroupBox()
        Me.chkKindyHubFlag = New System.Windows.Forms.CheckBox()
        Me.cmbSchool = New System.Windows.Forms.ComboBox()
        Me.lblSchool = New System.Windows.Forms.Label()
        Me.lblNonEnglish = New System.Windows.Forms.Label()
        Me.lblDisabilities = New System.Windows.Forms.Label()
        Me.cmbNonEnglish = New System.Windows.Forms.ComboBox()
        Me.cmbDisabilities = New System.Windows.Forms.ComboBox()
        Me.butToday = New System.Windows.Forms.Button()
        Me.txtEnrolmentLastUpdated = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbReligion = New System.Windows.Forms.ComboBox()
        Me.grpAttendance = New System.Windows.Forms.GroupBox()
        Me.lblLastDay = New System.Windows.Forms.Label()
        Me.lblFirstDay = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.grpMaleFemale = New System.Windows.Forms.GroupBox()
        Me.rdoFemale = New System.Windows.Forms.RadioButton()
        Me.rdoMale = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblChildsAge = New System.Windows.Forms.Label()
        Me.lblCRNTick = New System.Windows.Forms.Label()
        Me.chkActive = New System.Windows.Forms.CheckBox()
        Me.cmbIndigenous = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmbFamily = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDOB = New System.Windows.Forms.TextBox()
        Me.txtCRN = New System.Windows.Forms.TextBox()
        Me.txtChildFirstname = New System.Windows.Forms.TextBox()
        Me.txtChildSurname = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabWaitingList = New System.Windows.Forms.TabPage()
        Me.dtpWaitingListRequired = New System.Windows.Forms.DateTimePicker()
        Me.dtpWaitingListApplied = New System.Windows.Forms.DateTimePicker()
        Me.txtDateRequired = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtDateApplied = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtWaitListComments = New System.Windows.Forms.TextBox()
        Me.btnWaitListAdd = New System.Windows.Forms.Button()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.DayName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClassSessionName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TOC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblWaitingListUnsaved = New System.Windows.Forms.Label()
        Me.cmbPriority = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabHealth = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtAllergies = New System.Windows.Forms.TextBox()
        Me.txtMedication = New System.Windows.Forms.TextBox()
        Me.TabImm = New System.Windows.Forms.TabPage()
        Me.butPrintImmLog = New System.Windows.Forms.Button()
        Me.gdxImmLog = New Janus.Windows.GridEX.GridEX()
        Me.butPrintImmRecord = New System.Windows.Forms.Button()
        Me.txtImmWarning = New System.Windows.Forms.TextBox()
        Me.lblImmNotes = New System.Windows.Forms.Label()
        Me.txtImmNotes = New System.Windows.Forms.TextBox()
        Me.butClearImm = New System.Windows.Forms.Button()
        Me.gdxImmunisations = New Janus.Windows.GridEX.GridEX()
        Me.lblImmunisationCurrentAge = New System.Windows.Forms.Label()
        Me.TabNotes = New System.Windows.Forms.TabPage()
        Me.lblChildGuid = New System.Windows.Forms.Label()
        Me.lblFamilyGuid = New System.Windows.Forms.Label()
        Me.txtChildGuid = New System.Windows.Forms.TextBox()
        Me.txtFamilyGuid = New System.Windows.Forms.TextBox()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.TabTransport = New System.Windows.Forms.TabPage()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnAddNew = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.ChildName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChildrenGuid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ChildID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butBond = New System.Windows.Forms.Button()
        Me.FaCSIAEntlAdjustCPOFR1 = New EVNEFEN.CCMSCPOFRInterface.FaCSIAEntlAdjustCPOFR()
        Me.lblDisplayTime = New System.Windows.Forms.Label()
        Me.butDisplayChildGuid = New System.Windows.Forms.Button()
        Me.KmGroupBox1 = New EVNEFEN.KMGroupBox()
        Me.btnBookingInsert = New System.Windows.Forms.Button()
        Me.btnBookingDelete = New System.Windows.Forms.Button()
        Me.grdBookings = New Janus.Windows.GridEX.GridEX()
        Me.TabControl1.SuspendLayout()
        Me.TabPersonal.SuspendLayout()
        CType(Me.grdEnrolments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gbChildDetails.SuspendLayout()
        Me.grpAttendance.SuspendLayout()
        Me.grpMaleFemale.SuspendLayout()
        Me.TabWaitingList.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabHealth.SuspendLayout()
        Me.TabImm.SuspendLayout()
        CType(Me.gdxImmLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.gdxImmunisations, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabNotes.SuspendLayout()
        Me.TabTransport.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.KmGroupBox1.SuspendLayout()
        CType(Me.grdBookings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPersonal)
        Me.TabControl1.Controls.Add(Me.TabWaitingList)
        Me.TabControl1.Controls.Add(Me.TabHealth)
        Me.TabControl1.Controls.Add(Me.TabImm)
        Me.TabControl1.Controls.Add(Me.TabNotes)
        Me.TabControl1.Controls.Add(Me.TabTransport)
        Me.TabControl1.Location = New System.Drawing.Point(245, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(848, 476)
        Me.TabControl1.TabIndex = 0
        '
        'TabPersonal
        '
        Me.TabPersonal.Controls.Add(Me.butDisplayChildGuid)
        Me.TabPersonal.Controls.Add(Me.grdEnrolments)
        Me.TabPersonal.Controls.Add(Me.GroupBox1)
        Me.TabPersonal.Controls.Add(Me.gbChildDetails)
        Me.TabPersonal.Location = New System.Drawing.Point(4, 22)
        Me.TabPersonal.Name = "TabPersonal"
        Me.TabPersonal.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPersonal.Size = New System.Drawing.Size(840, 450)
        Me.TabPersonal.TabIndex = 0
        Me.TabPersonal.Text = "Personal"
        Me.TabPersonal.UseVisualStyleBackColor = True
        '
        'grdEnrolments
        '
        grdEnrolments_DesignTimeLayout.LayoutString = resources.GetString("grdEnrolments_DesignTimeLayout.LayoutString")
        Me.grdEnrolments.DesignTimeLayout = grdEnrolments_DesignTimeLayout
        Me.grdEnrolments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdEnrolments.GroupByBoxVisible = False
        Me.grdEnrolments.HeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Me.grdEnrolments.Location = New System.Drawing.Point(16, 283)
        Me.grdEnrolments.Name = "grdEnrolments"
        Me.grdEnrolments.Size = New System.Drawing.Size(772, 161)
        Me.grdEnrolments.TabIndex = 40
        Me.grdEnrolments.TableHeaderFormatStyle.FontBold = Janus.Windows.GridEX.TriState.[True]
        Me.grdEnrolments.TableHeaderFormatStyle.TextAlignment = Janus.Windows.GridEX.TextAlignment.Center
        Me.grdEnrolments.TableHeaders = Janus.Windows.GridEX.InheritableBoolean.[True]
        Me.grdEnrolments.VisualStyle = Janus.Windows.GridEX.VisualStyle.Office2007
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkIsSchoolAge)
        Me.GroupBox1.Controls.Add(Me.chkNotEstimateFeeRelief)
        Me.GroupBox1.Controls.Add(Me.chkIsEligibleForPreSchoolHours)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtEstimatedHours)
        Me.GroupBox1.Controls.Add(Me.txtEstimatedPercentage)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 211)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(772, 69)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Fortnightly Fee Relief Estimates"
        '
        'chkIsSchoolAge
        '
        Me.chkIsSchoolAge.AutoSize = True
        Me.chkIsSchoolAge.Location = New System.Drawing.Point(496, 23)
        Me.chkIsSchoolAge.Name = "chkIsSchoolAge"
        Me.chkIsSchoolAge.Size = New System.Drawing.Size(81, 17)
        Me.chkIsSchoolAge.TabIndex = 39
        Me.chkIsSchoolAge.Text = "School Age"
        Me.chkIsSchoolAge.UseVisualStyleBackColor = True
        Me.chkIsSchoolAge.Visible = False
        '
        'chkNotEstimateFeeRelief
        '
        Me.chkNotEstimateFeeRelief.AutoSize = True
        Me.chkNotEstimateFeeRelief.Location = New System.Drawing.Point(605, 24)
        Me.chkNotEstimateFeeRelief.Name = "chkNotEstimateFeeRelief"
        Me.chkNotEstimateFeeRelief.Size = New System.Drawing.Size(160, 17)
        Me.chkNotEstimateFeeRelief.TabIndex = 35
        Me.chkNotEstimateFeeRelief.Text = "Do NOT Estimate Fee Relief"
        Me.chkNotEstimateFeeRelief.UseVisualStyleBackColor = True
        '
        'chkIsEligibleForPreSchoolHours
        '
        Me.chkIsEligibleForPreSchoolHours.AutoSize = True
        Me.chkIsEligibleForPreSchoolHours.Enabled = False
        Me.chkIsEligibleForPreSchoolHours.Location = New System.Drawing.Point(336, 24)
        Me.chkIsEligibleForPreSchoolHours.Name = "chkIsEligibleForPreSchoolHours"
        Me.chkIsEligibleForPreSchoolHours.Size = New System.Drawing.Size(145, 17)
        Me.chkIsEligibleForPreSchoolHours.TabIndex = 34
        Me.chkIsEligibleForPreSchoolHours.Text = "Pre School Hours Eligible"
        Me.chkIsEligibleForPreSchoolHours.UseVisualStyleBackColor = True
        Me.chkIsEligibleForPreSchoolHours.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(161, 26)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(94, 13)
        Me.Label23.TabIndex = 33
        Me.Label23.Text = "Max Eligible Hours"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(15, 25)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(62, 13)
        Me.Label22.TabIndex = 32
        Me.Label22.Text = "Percentage"
        '
        'txtEstimatedHours
        '
        Me.txtEstimatedHours.Location = New System.Drawing.Point(261, 22)
        Me.txtEstimatedHours.Name = "txtEstimatedHours"
        Me.txtEstimatedHours.Size = New System.Drawing.Size(62, 20)
        Me.txtEstimatedHours.TabIndex = 6
        '
        'txtEstimatedPercentage
        '
        Me.txtEstimatedPercentage.Location = New System.Drawing.Point(93, 23)
        Me.txtEstimatedPercentage.Name = "txtEstimatedPercentage"
        Me.txtEstimatedPercentage.Size = New System.Drawing.Size(62, 20)
        Me.txtEstimatedPercentage.TabIndex = 5
        '
        'gbChildDetails
        '
        Me.gbChildDetails.Controls.Add(Me.chkKindyHubFlag)
        Me.gbChildDetails.Controls.Add(Me.cmbSchool)
        Me.gbChildDetails.Controls.Add(Me.lblSchool)
        Me.gbChildDetails.Controls.Add(Me.lblNonEnglish)
        Me.gbChildDetails.Controls.Add(Me.lblDisabilities)
        Me.gbChildDetails.Controls.Add(Me.cmbNonEnglish)
        Me.gbChildDetails.Controls.Add(Me.cmbDisabilities)
        Me.gbChildDetails.Controls.Add(Me.butToday)
        Me.gbChildDetails.Controls.Add(Me.txtEnrolmentLastUpdated)
        Me.gbChildDetails.Controls.Add(Me.Label14)
        Me.gbChildDetails.Controls.Add(Me.cmbReligion)
        Me.gbChildDetails.Controls.Add(Me.grpAttendance)
        Me.gbChildDetails.Controls.Add(Me.grpMaleFemale)
        Me.gbChildDetails.Controls.Add(Me.Label10)
        Me.gbChildDetails.Controls.Add(Me.lblChildsAge)
        Me.gbChildDetails.Controls.Add(Me.lblCRNTick)
        Me.gbChildDetails.Controls.Add(Me.chkActive)
        Me.gbChildDetails.Controls.Add(Me.cmbIndigenous)
        Me.gbChildDetails.Controls.Add(Me.Label6)
        Me.gbChildDetails.Controls.Add(Me.cmbFamily)
        Me.gbChildDetails.Controls.Add(Me.Label1)
        Me.gbChildDetails.Controls.Add(Me.txtDOB)
        Me.gbChildDetails.Controls.Add(Me.txtCRN)
        Me.gbChildDetails.Controls.Add(Me.txtChildFirstname)
        Me.gbChildDetails.Controls.Add(Me.txtChildSurname)
        Me.gbChildDetails.Controls.Add(Me.Label5)
        Me.gbChildDetails.Controls.Add(Me.Label4)
        Me.gbChildDetails.Controls.Add(Me.Label3)
        Me.gbChildDetails.Controls.Add(Me.Label2)
        Me.gbChildDetails.Location = New System.Drawing.Point(16, 17)
        Me.gbChildDetails.Name = "gbChildDetails"
        Me.gbChildDetails.Size = New System.Drawing.Size(772, 183)
        Me.gbChildDetails.TabIndex = 0
        Me.gbChildDetails.TabStop = False
        Me.gbChildDetails.Text = "Child"
        '
        'chkKindyHubFlag
        '
        Me.chkKindyHubFlag.AutoSize = True
        Me.chkKindyHubFlag.Location = New System.Drawing.Point(400, 82)
        Me.chkKindyHubFlag.Name = "chkKindyHubFlag"
        Me.chkKindyHubFlag.Size = New System.Drawing.Size(75, 17)
        Me.chkKindyHubFlag.TabIndex = 39
        Me.chkKindyHubFlag.Text = "Kindy Hub"
        Me.chkKindyHubFlag.UseVisualStyleBackColor = True
        '
        'cmbSchool
        '
        Me.cmbSchool.FormattingEnabled = True
        Me.cmbSchool.Location = New System.Drawing.Point(93, 108)
        Me.cmbSchool.Name = "cmbSchool"
        Me.cmbSchool.Size = New System.Drawing.Size(270, 21)
        Me.cmbSchool.TabIndex = 38
        '
        'lblSchool
        '
        Me.lblSchool.AutoSize = True
        Me.lblSchool.Location = New System.Drawing.Point(8, 115)
        Me.lblSchool.Name = "lblSchool"
        Me.lblSchool.Size = New System.Drawing.Size(40, 13)
        Me.lblSchool.TabIndex = 37
        Me.lblSchool.Text = "School"
        '
        'lblNonEnglish
        '
        Me.lblNonEnglish.AutoSize = True
        Me.lblNonEnglish.Location = New System.Drawing.Point(444, 156)
        Me.lblNonEnglish.Name = "lblNonEnglish"
        Me.lblNonEnglish.Size = New System.Drawing.Size(173, 13)
        Me.lblNonEnglish.TabIndex = 36
        Me.lblNonEnglish.Text = "Non English Speaking Background"
        '
        'lblDisabilities
        '
        Me.lblDisabilities.AutoSize = True
        Me.lblDisabilities.Location = New System.Drawing.Point(477, 134)
        Me.lblDisabilities.Name = "lblDisabilities"
        Me.lblDisabilities.Size = New System.Drawing.Size(138, 13)
        Me.lblDisabilities.TabIndex = 35
        Me.lblDisabilities.Text = "Has a DiagnosedDisabilities"
        '
        'cmbNonEnglish
        '
        Me.cmbNonEnglish.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbNonEnglish.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbNonEnglish.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbNonEnglish.FormattingEnabled = True
        Me.cmbNonEnglish.Items.AddRange(New Object() {"", "No", "Yes"})
        Me.cmbNonEnglish.Location = New System.Drawing.Point(623, 153)
        Me.cmbNonEnglish.MaxLength = 50
        Me.cmbNonEnglish.Name = "cmbNonEnglish"
        Me.cmbNonEnglish.Size = New System.Drawing.Size(80, 21)
        Me.cmbNonEnglish.Sorted = True
        Me.cmbNonEnglish.TabIndex = 34
        '
        'cmbDisabilities
        '
        Me.cmbDisabilities.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbDisabilities.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbDisabilities.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDisabilities.FormattingEnabled = True
        Me.cmbDisabilities.Items.AddRange(New Object() {"", "No", "Yes"})
        Me.cmbDisabilities.Location = New System.Drawing.Point(623, 130)
        Me.cmbDisabilities.MaxLength = 50
        Me.cmbDisabilities.Name = "cmbDisabilities"
        Me.cmbDisabilities.Size = New System.Drawing.Size(80, 21)
        Me.cmbDisabilities.Sorted = True
        Me.cmbDisabilities.TabIndex = 33
        '
        'butToday
        '
        Me.butToday.Location = New System.Drawing.Point(709, 106)
        Me.butToday.Name = "butToday"
        Me.butToday.Size = New System.Drawing.Size(56, 22)
        Me.butToday.TabIndex = 9
        Me.butToday.Text = "Today"
        Me.butToday.UseVisualStyleBackColor = True
        '
        'txtEnrolmentLastUpdated
        '
        Me.txtEnrolmentLastUpdated.Location = New System.Drawing.Point(619, 106)
        Me.txtEnrolmentLastUpdated.Name = "txtEnrolmentLastUpdated"
        Me.txtEnrolmentLastUpdated.Size = New System.Drawing.Size(85, 20)
        Me.txtEnrolmentLastUpdated.TabIndex = 10
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(462, 111)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(147, 13)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "Enrolment Form Last Updated"
        '
        'cmbReligion
        '
        Me.cmbReligion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbReligion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbReligion.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReligion.FormattingEnabled = True
        Me.cmbReligion.Location = New System.Drawing.Point(93, 156)
        Me.cmbReligion.MaxLength = 50
        Me.cmbReligion.Name = "cmbReligion"
        Me.cmbReligion.Size = New System.Drawing.Size(270, 21)
        Me.cmbReligion.Sorted = True
        Me.cmbReligion.TabIndex = 6
        '
        'grpAttendance
        '
        Me.grpAttendance.Controls.Add(Me.lblLastDay)
        Me.grpAttendance.Controls.Add(Me.lblFirstDay)
        Me.grpAttendance.Controls.Add(Me.Label9)
        Me.grpAttendance.Controls.Add(Me.Label8)
        Me.grpAttendance.Location = New System.Drawing.Point(530, 16)
        Me.grpAttendance.Name = "grpAttendance"
        Me.grpAttendance.Size = New System.Drawing.Size(191, 68)
        Me.grpAttendance.TabIndex = 12
        Me.grpAttendance.TabStop = False
        Me.grpAttendance.Text = "Attendance"
        '
        'lblLastDay
        '
        Me.lblLastDay.BackColor = System.Drawing.SystemColors.Info
        Me.lblLastDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLastDay.Location = New System.Drawing.Point(89, 38)
        Me.lblLastDay.Name = "lblLastDay"
        Me.lblLastDay.Size = New System.Drawing.Size(85, 20)
        Me.lblLastDay.TabIndex = 1
        '
        'lblFirstDay
        '
        Me.lblFirstDay.BackColor = System.Drawing.SystemColors.Info
        Me.lblFirstDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFirstDay.Location = New System.Drawing.Point(89, 14)
        Me.lblFirstDay.Name = "lblFirstDay"
        Me.lblFirstDay.Size = New System.Drawing.Size(85, 20)
        Me.lblFirstDay.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Latest Day"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(20, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(48, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "First Day"
        '
        'grpMaleFemale
        '
        Me.grpMaleFemale.Controls.Add(Me.rdoFemale)
        Me.grpMaleFemale.Controls.Add(Me.rdoMale)
        Me.grpMaleFemale.Location = New System.Drawing.Point(385, 16)
        Me.grpMaleFemale.Name = "grpMaleFemale"
        Me.grpMaleFemale.Size = New System.Drawing.Size(82, 50)
        Me.grpMaleFemale.TabIndex = 8
        Me.grpMaleFemale.TabStop = False
        '
        'rdoFemale
        '
        Me.rdoFemale.AutoSize = True
        Me.rdoFemale.Location = New System.Drawing.Point(15, 28)
        Me.rdoFemale.Name = "rdoFemale"
        Me.rdoFemale.Size = New System.Drawing.Size(59, 17)
        Me.rdoFemale.TabIndex = 1
        Me.rdoFemale.TabStop = True
        Me.rdoFemale.Text = "Female"
        Me.rdoFemale.UseVisualStyleBackColor = True
        '
        'rdoMale
        '
        Me.rdoMale.AutoSize = True
        Me.rdoMale.Location = New System.Drawing.Point(15, 11)
        Me.rdoMale.Name = "rdoMale"
        Me.rdoMale.Size = New System.Drawing.Size(48, 17)
        Me.rdoMale.TabIndex = 0
        Me.rdoMale.TabStop = True
        Me.rdoMale.Text = "Male"
        Me.rdoMale.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 159)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(45, 13)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Religion"
        '
        'lblChildsAge
        '
        Me.lblChildsAge.AutoSize = True
        Me.lblChildsAge.Location = New System.Drawing.Point(299, 85)
        Me.lblChildsAge.Name = "lblChildsAge"
        Me.lblChildsAge.Size = New System.Drawing.Size(57, 13)
        Me.lblChildsAge.TabIndex = 7
        Me.lblChildsAge.Text = "Childs Age"
        Me.lblChildsAge.Visible = False
        '
        'lblCRNTick
        '
        Me.lblCRNTick.AutoSize = True
        Me.lblCRNTick.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.lblCRNTick.Location = New System.Drawing.Point(189, 93)
        Me.lblCRNTick.Name = "lblCRNTick"
        Me.lblCRNTick.Size = New System.Drawing.Size(0, 12)
        Me.lblCRNTick.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.lblCRNTick, "Valid check digit")
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.Location = New System.Drawing.Point(392, 114)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.Size = New System.Drawing.Size(56, 17)
        Me.chkActive.TabIndex = 7
        Me.chkActive.Text = "Active"
        Me.chkActive.UseVisualStyleBackColor = True
        Me.chkActive.Visible = False
        '
        'cmbIndigenous
        '
        Me.cmbIndigenous.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cmbIndigenous.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cmbIndigenous.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndigenous.FormattingEnabled = True
        Me.cmbIndigenous.Items.AddRange(New Object() {"Leave Blank", "Aboriginal not TS Islander", "TS Islander not Aboriginal", "Aboriginal and TS Islander", "Not Aboriginal nor TS Islander"})
        Me.cmbIndigenous.Location = New System.Drawing.Point(93, 133)
        Me.cmbIndigenous.Name = "cmbIndigenous"
        Me.cmbIndigenous.Size = New System.Drawing.Size(270, 21)
        Me.cmbIndigenous.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 137)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Indigenous"
        '
        'cmbFamily
        '
        Me.cmbFamily.FormattingEnabled = True
        Me.cmbFamily.Location = New System.Drawing.Point(93, 13)
        Me.cmbFamily.Name = "cmbFamily"
        Me.cmbFamily.Size = New System.Drawing.Size(270, 21)
        Me.cmbFamily.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 13)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Family"
        '
        'txtDOB
        '
        Me.txtDOB.Location = New System.Drawing.Point(231, 82)
        Me.txtDOB.Name = "txtDOB"
        Me.txtDOB.Size = New System.Drawing.Size(62, 20)
        Me.txtDOB.TabIndex = 4
        '
        'txtCRN
        '
        Me.txtCRN.Location = New System.Drawing.Point(93, 82)
        Me.txtCRN.MaxLength = 10
        Me.txtCRN.Name = "txtCRN"
        Me.txtCRN.Size = New System.Drawing.Size(95, 20)
        Me.txtCRN.TabIndex = 3
        '
        'txtChildFirstname
        '
        Me.txtChildFirstname.Location = New System.Drawing.Point(93, 59)
        Me.txtChildFirstname.Name = "txtChildFirstname"
        Me.txtChildFirstname.Size = New System.Drawing.Size(155, 20)
        Me.txtChildFirstname.TabIndex = 2
        '
        'txtChildSurname
        '
        Me.txtChildSurname.AcceptsReturn = True
        Me.txtChildSurname.Location = New System.Drawing.Point(93, 36)
        Me.txtChildSurname.Name = "txtChildSurname"
        Me.txtChildSurname.Size = New System.Drawing.Size(155, 20)
        Me.txtChildSurname.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(198, 85)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 13)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "DOB"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(30, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "CRN"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "First Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(49, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Surname"
        '
        'TabWaitingList
        '
        Me.TabWaitingList.Controls.Add(Me.dtpWaitingListRequired)
        Me.TabWaitingList.Controls.Add(Me.dtpWaitingListApplied)
        Me.TabWaitingList.Controls.Add(Me.txtDateRequired)
        Me.TabWaitingList.Controls.Add(Me.Label7)
        Me.TabWaitingList.Controls.Add(Me.txtDateApplied)
        Me.TabWaitingList.Controls.Add(Me.Label18)
        Me.TabWaitingList.Controls.Add(Me.txtWaitListComments)
        Me.TabWaitingList.Controls.Add(Me.btnWaitListAdd)
        Me.TabWaitingList.Controls.Add(Me.DataGridView3)
        Me.TabWaitingList.Controls.Add(Me.lblWaitingListUnsaved)
        Me.TabWaitingList.Controls.Add(Me.cmbPriority)
        Me.TabWaitingList.Controls.Add(Me.Label17)
        Me.TabWaitingList.Controls.Add(Me.Label11)
        Me.TabWaitingList.Location = New System.Drawing.Point(4, 22)
        Me.TabWaitingList.Name = "TabWaitingList"
        Me.TabWaitingList.Padding = New System.Windows.Forms.Padding(3)
        Me.TabWaitingList.Size = New System.Drawing.Size(840, 450)
        Me.TabWaitingList.TabIndex = 4
        Me.TabWaitingList.Text = "Waiting List"
        Me.TabWaitingList.UseVisualStyleBackColor = True
        '
        'dtpWaitingListRequired
        '
        Me.dtpWaitingListRequired.Location = New System.Drawing.Point(205, 45)
        Me.dtpWaitingListRequired.Name = "dtpWaitingListRequired"
        Me.dtpWaitingListRequired.Size = New System.Drawing.Size(18, 20)
        Me.dtpWaitingListRequired.TabIndex = 12
        '
        'dtpWaitingListApplied
        '
        Me.dtpWaitingListApplied.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpWaitingListApplied.Location = New System.Drawing.Point(205, 19)
        Me.dtpWaitingListApplied.Name = "dtpWaitingListApplied"
        Me.dtpWaitingListApplied.Size = New System.Drawing.Size(18, 20)
        Me.dtpWaitingListApplied.TabIndex = 11
        '
        'txtDateRequired
        '
        Me.txtDateRequired.Location = New System.Drawing.Point(113, 45)
        Me.txtDateRequired.Name = "txtDateRequired"
        Me.txtDateRequired.Size = New System.Drawing.Size(86, 20)
        Me.txtDateRequired.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(28, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Required From"
        '
        'txtDateApplied
        '
        Me.txtDateApplied.Location = New System.Drawing.Point(113, 19)
        Me.txtDateApplied.Name = "txtDateApplied"
        Me.txtDateApplied.Size = New System.Drawing.Size(86, 20)
        Me.txtDateApplied.TabIndex = 2
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(28, 325)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Comments"
        '
        'txtWaitListComments
        '
        Me.txtWaitListComments.Location = New System.Drawing.Point(31, 344)
        Me.txtWaitListComments.MaxLength = 200
        Me.txtWaitListComments.Multiline = True
        Me.txtWaitListComments.Name = "txtWaitListComments"
        Me.txtWaitListComments.Size = New System.Drawing.Size(641, 94)
        Me.txtWaitListComments.TabIndex = 9
        '
        'btnWaitListAdd
        '
        Me.btnWaitListAdd.Location = New System.Drawing.Point(678, 97)
        Me.btnWaitListAdd.Name = "btnWaitListAdd"
        Me.btnWaitListAdd.Size = New System.Drawing.Size(96, 47)
        Me.btnWaitListAdd.TabIndex = 10
        Me.btnWaitListAdd.Text = "Add/Modify Days Required"
        Me.btnWaitListAdd.UseVisualStyleBackColor = True
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = False
        Me.DataGridView3.AllowUserToDeleteRows = False
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DayName, Me.ClassSessionName, Me.TOC})
        Me.DataGridView3.Location = New System.Drawing.Point(31, 97)
        Me.DataGridView3.MultiSelect = False
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.ReadOnly = True
        Me.DataGridView3.RowHeadersVisible = False
        Me.DataGridView3.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView3.Size = New System.Drawing.Size(641, 225)
        Me.DataGridView3.TabIndex = 7
        '
        'DayName
        '
        Me.DayName.DataPropertyName = "DayName"
        Me.DayName.HeaderText = "Day"
        Me.DayName.Name = "DayName"
        Me.DayName.ReadOnly = True
        Me.DayName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DayName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ClassSessionName
        '
        Me.ClassSessionName.DataPropertyName = "ClassSessionName"
        Me.ClassSessionName.HeaderText = "Class/Session"
        Me.ClassSessionName.Name = "ClassSessionName"
        Me.ClassSessionName.ReadOnly = True
        Me.ClassSessionName.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ClassSessionName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ClassSessionName.Width = 320
        '
        'TOC
        '
        Me.TOC.DataPropertyName = "TOC"
        Me.TOC.HeaderText = "TOC"
        Me.TOC.Name = "TOC"
        Me.TOC.ReadOnly = True
        Me.TOC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TOC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TOC.Visible = False
        Me.TOC.Width = 60
        '
        'lblWaitingListUnsaved
        '
        Me.lblWaitingListUnsaved.AutoSize = True
        Me.lblWaitingListUnsaved.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWaitingListUnsaved.Location = New System.Drawing.Point(28, 5)
        Me.lblWaitingListUnsaved.Name = "lblWaitingListUnsaved"
        Me.lblWaitingListUnsaved.Size = New System.Drawing.Size(357, 13)
        Me.lblWaitingListUnsaved.TabIndex = 0
        Me.lblWaitingListUnsaved.Text = "Please save new child record before modifying the waiting list"
        '
        'cmbPriority
        '
        Me.cmbPriority.FormattingEnabled = True
        Me.cmbPriority.Location = New System.Drawing.Point(113, 71)
        Me.cmbPriority.Name = "cmbPriority"
        Me.cmbPriority.Size = New System.Drawing.Size(337, 21)
        Me.cmbPriority.TabIndex = 6
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(28, 74)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(38, 13)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Priority"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(28, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Date Applied"
        '
        'TabHealth
        '
        Me.TabHealth.Controls.Add(Me.Label20)
        Me.TabHealth.Controls.Add(Me.Label19)
        Me.TabHealth.Controls.Add(Me.txtAllergies)
        Me.TabHealth.Controls.Add(Me.txtMedication)
        Me.TabHealth.Location = New System.Drawing.Point(4, 22)
        Me.TabHealth.Name = "TabHealth"
        Me.TabHealth.Padding = New System.Windows.Forms.Padding(3)
        Me.TabHealth.Size = New System.Drawing.Size(840, 450)
        Me.TabHealth.TabIndex = 5
        Me.TabHealth.Text = "Health"
        Me.TabHealth.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(52, 242)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(70, 19)
        Me.Label20.TabIndex = 13
        Me.Label20.Text = "Allergies"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(52, 40)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(70, 19)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "Medication"
        '
        'txtAllergies
        '
        Me.txtAllergies.Location = New System.Drawing.Point(55, 264)
        Me.txtAllergies.Multiline = True
        Me.txtAllergies.Name = "txtAllergies"
        Me.txtAllergies.Size = New System.Drawing.Size(582, 156)
        Me.txtAllergies.TabIndex = 1
        '
        'txtMedication
        '
        Me.txtMedication.Location = New System.Drawing.Point(55, 62)
        Me.txtMedication.Multiline = True
        Me.txtMedication.Name = "txtMedication"
        Me.txtMedication.Size = New System.Drawing.Size(582, 150)
        Me.txtMedication.TabIndex = 0
        '
        'TabImm
        '
        Me.TabImm.Controls.Add(Me.butPrintImmLog)
        Me.TabImm.Controls.Add(Me.gdxImmLog)
        Me.TabImm.Controls.Add(Me.butPrintImmRecord)
        Me.TabImm.Controls.Add(Me.txtImmWarning)
        Me.TabImm.Controls.Add(Me.lblImmNotes)
        Me.TabImm.Controls.Add(Me.txtImmNotes)
        Me.TabImm.Controls.Add(Me.butClearImm)
        Me.TabImm.Controls.Add(Me.gdxImmunisations)
        Me.TabImm.Controls.Add(Me.lblImmunisationCurrentAge)
        Me.TabImm.Location = New System.Drawing.Point(4, 22)
        Me.TabImm.Name = "TabImm"
        Me.TabImm.Padding = New System.Windows.Forms.Padding(3)
        Me.TabImm.Size = New System.Drawing.Size(840, 450)
        Me.TabImm.TabIndex = 3
        Me.TabImm.Text = "Immunisation"
        Me.TabImm.UseVisualStyleBackColor = True
        '
        'butPrintImmLog
        '
        Me.butPrintImmLog.Location = New System.Drawing.Point(726, 3)
        Me.butPrintImmLog.Name = "butPrintImmLog"
        Me.butPrintImmLog.Size = New System.Drawing.Size(94, 23)
        Me.butPrintImmLog.TabIndex = 20
        Me.butPrintImmLog.Text = "Print Imm Log"
        Me.butPrintImmLog.UseVisualStyleBackColor = True
        '
        'gdxImmLog
        '
        gdxImmLog_DesignTimeLayout.LayoutString = resources.GetString("gdxImmLog_DesignTimeLayout.LayoutString")
        Me.gdxImmLog.DesignTimeLayout = gdxImmLog_DesignTimeLayout
        Me.gdxImmLog.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.gdxImmLog.GroupByBoxVisible = False
        Me.gdxImmLog.Location = New System.Drawing.Point(485, 31)
        Me.gdxImmLog.Name = "gdxImmLog"
        Me.gdxImmLog.Size = New System.Drawing.Size(332, 162)
        Me.gdxImmLog.TabIndex = 19
        '
        'butPrintImmRecord
        '
        Me.butPrintImmRecord.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.butPrintImmRecord.Location = New System.Drawing.Point(659, 418)
        Me.butPrintImmRecord.Name = "butPrintImmRecord"
        Me.butPrintImmRecord.Size = New System.Drawing.Size(161, 30)
        Me.butPrintImmRecord.TabIndex = 18
        Me.butPrintImmRecord.Text = "Print or Email Imm Record"
        Me.butPrintImmRecord.UseVisualStyleBackColor = True
        '
        'txtImmWarning
        '
        Me.txtImmWarning.BackColor = System.Drawing.Color.Red
        Me.txtImmWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtImmWarning.Location = New System.Drawing.Point(485, 129)
        Me.txtImmWarning.Multiline = True
        Me.txtImmWarning.Name = "txtImmWarning"
        Me.txtImmWarning.Size = New System.Drawing.Size(174, 26)
        Me.txtImmWarning.TabIndex = 17
        Me.txtImmWarning.Text = "Imm Age Exceeds Child Age"
        Me.txtImmWarning.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtImmWarning.Visible = False
        '
        'lblImmNotes
        '
        Me.lblImmNotes.AutoSize = True
        Me.lblImmNotes.Location = New System.Drawing.Point(479, 202)
        Me.lblImmNotes.Name = "lblImmNotes"
        Me.lblImmNotes.Size = New System.Drawing.Size(99, 13)
        Me.lblImmNotes.TabIndex = 16
        Me.lblImmNotes.Text = "Immunisation Notes"
        '
        'txtImmNotes
        '
        Me.txtImmNotes.Location = New System.Drawing.Point(482, 218)
        Me.txtImmNotes.Multiline = True
        Me.txtImmNotes.Name = "txtImmNotes"
        Me.txtImmNotes.Size = New System.Drawing.Size(335, 197)
        Me.txtImmNotes.TabIndex = 15
        '
        'butClearImm
        '
        Me.butClearImm.Location = New System.Drawing.Point(316, 418)
        Me.butClearImm.Name = "butClearImm"
        Me.butClearImm.Size = New System.Drawing.Size(160, 30)
        Me.butClearImm.TabIndex = 14
        Me.butClearImm.Text = "Clear All Immunisation Details"
        Me.butClearImm.UseVisualStyleBackColor = True
        '
        'gdxImmunisations
        '
        gdxImmunisations_DesignTimeLayout.LayoutString = resources.GetString("gdxImmunisations_DesignTimeLayout.LayoutString")
        Me.gdxImmunisations.DesignTimeLayout = gdxImmunisations_DesignTimeLayout
        Me.gdxImmunisations.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.gdxImmunisations.GroupByBoxVisible = False
        Me.gdxImmunisations.Location = New System.Drawing.Point(6, 6)
        Me.gdxImmunisations.Name = "gdxImmunisations"
        Me.gdxImmunisations.Size = New System.Drawing.Size(470, 409)
        Me.gdxImmunisations.TabIndex = 13
        '
        'lblImmunisationCurrentAge
        '
        Me.lblImmunisationCurrentAge.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblImmunisationCurrentAge.ForeColor = System.Drawing.Color.Blue
        Me.lblImmunisationCurrentAge.Location = New System.Drawing.Point(482, 6)
        Me.lblImmunisationCurrentAge.Name = "lblImmunisationCurrentAge"
        Me.lblImmunisationCurrentAge.Size = New System.Drawing.Size(245, 22)
        Me.lblImmunisationCurrentAge.TabIndex = 11
        Me.lblImmunisationCurrentAge.Text = "Child Age"
        '
        'TabNotes
        '
        Me.TabNotes.Controls.Add(Me.lblChildGuid)
        Me.TabNotes.Controls.Add(Me.lblFamilyGuid)
        Me.TabNotes.Controls.Add(Me.txtChildGuid)
        Me.TabNotes.Controls.Add(Me.txtFamilyGuid)
        Me.TabNotes.Controls.Add(Me.txtNotes)
        Me.TabNotes.Location = New System.Drawing.Point(4, 22)
        Me.TabNotes.Name = "TabNotes"
        Me.TabNotes.Padding = New System.Windows.Forms.Padding(3)
        Me.TabNotes.Size = New System.Drawing.Size(840, 450)
        Me.TabNotes.TabIndex = 2
        Me.TabNotes.Text = "Notes"
        Me.TabNotes.UseVisualStyleBackColor = True
        '
        'lblChildGuid
        '
        Me.lblChildGuid.AutoSize = True
        Me.lblChildGuid.Location = New System.Drawing.Point(594, 87)
        Me.lblChildGuid.Name = "lblChildGuid"
        Me.lblChildGuid.Size = New System.Drawing.Size(55, 13)
        Me.lblChildGuid.TabIndex = 4
        Me.lblChildGuid.Text = "Child Guid"
        Me.lblChildGuid.Visible = False
        '
        'lblFamilyGuid
        '
        Me.lblFamilyGuid.AutoSize = True
        Me.lblFamilyGuid.Location = New System.Drawing.Point(594, 37)
        Me.lblFamilyGuid.Name = "lblFamilyGuid"
        Me.lblFamilyGuid.Size = New System.Drawing.Size(61, 13)
        Me.lblFamilyGuid.TabIndex = 3
        Me.lblFamilyGuid.Text = "Family Guid"
        Me.lblFamilyGuid.Visible = False
        '
        'txtChildGuid
        '
        Me.txtChildGuid.Location = New System.Drawing.Point(594, 103)
        Me.txtChildGuid.Name = "txtChildGuid"
        Me.txtChildGuid.Size = New System.Drawing.Size(240, 20)
        Me.txtChildGuid.TabIndex = 2
        '
        'txtFamilyGuid
        '
        Me.txtFamilyGuid.Location = New System.Drawing.Point(594, 53)
        Me.txtFamilyGuid.Name = "txtFamilyGuid"
        Me.txtFamilyGuid.Size = New System.Drawing.Size(240, 20)
        Me.txtFamilyGuid.TabIndex = 1
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(6, 19)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(582, 423)
        Me.txtNotes.TabIndex = 0
        '
        'TabTransport
        '
        Me.TabTransport.Controls.Add(Me.KmGroupBox1)
        Me.TabTransport.Location = New System.Drawing.Point(4, 22)
        Me.TabTransport.Name = "TabTransport"
        Me.TabTransport.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTransport.Size = New System.Drawing.Size(840, 450)
        Me.TabTransport.TabIndex = 6
        Me.TabTransport.Text = "Transport"
        Me.TabTransport.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Image = My.Resources.Resources.diskette_write_24
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnSave.Location = New System.Drawing.Point(823, 494)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 35)
        Me.btnSave.TabIndex = 2
        Me.btnSave.Text = "Save"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.deletered
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(1004, 494)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(85, 35)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(914, 494)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(85, 35)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnAddNew
        '
        Me.btnAddNew.Image = My.Resources.Resources.add_24
        Me.btnAddNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddNew.Location = New System.Drawing.Point(732, 494)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(85, 35)
        Me.btnAddNew.TabIndex = 1
        Me.btnAddNew.Text = "New"
        Me.btnAddNew.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ChildName, Me.ChildrenGuid, Me.ChildID})
        Me.DataGridView1.Location = New System.Drawing.Point(-3, 6)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(244, 530)
        Me.DataGridView1.TabIndex = 28
        '
        'ChildName
        '
        Me.ChildName.DataPropertyName = "ChildName"
        Me.ChildName.HeaderText = "Child Name"
        Me.ChildName.Name = "ChildName"
        Me.ChildName.ReadOnly = True
        Me.ChildName.Width = 240
        '
        'ChildrenGuid
        '
        Me.ChildrenGuid.HeaderText = "Guid"
        Me.ChildrenGuid.Name = "ChildrenGuid"
        '
        'ChildID
        '
        Me.ChildID.HeaderText = "ID"
        Me.ChildID.Name = "ChildID"
        '
        'butBond
        '
        Me.butBond.Location = New System.Drawing.Point(299, 506)
        Me.butBond.Name = "butBond"
        Me.butBond.Size = New System.Drawing.Size(75, 23)
        Me.butBond.TabIndex = 0
        Me.butBond.Text = "Bond"
        Me.butBond.UseVisualStyleBackColor = True
        '
        'FaCSIAEntlAdjustCPOFR1
        '
        Me.FaCSIAEntlAdjustCPOFR1.Credentials = Nothing
        Me.FaCSIAEntlAdjustCPOFR1.RequireMtom = False
        Me.FaCSIAEntlAdjustCPOFR1.Url = "http://tobedetermined/"
        Me.FaCSIAEntlAdjustCPOFR1.UseDefaultCredentials = False
        '
        'lblDisplayTime
        '
        Me.lblDisplayTime.AutoSize = True
        Me.lblDisplayTime.Location = New System.Drawing.Point(456, 506)
        Me.lblDisplayTime.Name = "lblDisplayTime"
        Me.lblDisplayTime.Size = New System.Drawing.Size(64, 13)
        Me.lblDisplayTime.TabIndex = 29
        Me.lblDisplayTime.Text = "DisplayTime"
        '
        'butDisplayChildGuid
        '
        Me.butDisplayChildGuid.Location = New System.Drawing.Point(467, 0)
        Me.butDisplayChildGuid.Name = "butDisplayChildGuid"
        Me.butDisplayChildGuid.Size = New System.Drawing.Size(321, 20)
        Me.butDisplayChildGuid.TabIndex = 41
        Me.butDisplayChildGuid.Text = "Guid"
        Me.butDisplayChildGuid.UseVisualStyleBackColor = True
        '
        'KmGroupBox1
        '
        Me.KmGroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KmGroupBox1.Controls.Add(Me.btnBookingInsert)
        Me.KmGroupBox1.Controls.Add(Me.btnBookingDelete)
        Me.KmGroupBox1.Controls.Add(Me.grdBookings)
        Me.KmGroupBox1.HeaderColor = System.Drawing.Color.LightSkyBlue
        Me.KmGroupBox1.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KmGroupBox1.IsTransparent = False
        Me.KmGroupBox1.Location = New System.Drawing.Point(5, 5)
        Me.KmGroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.KmGroupBox1.Name = "KmGroupBox1"
        Me.KmGroupBox1.Size = New System.Drawing.Size(830, 312)
        Me.KmGroupBox1.TabIndex = 4
        Me.KmGroupBox1.Text = "School Transport Bookings"
        '
        'btnBookingInsert
        '
        Me.btnBookingInsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBookingInsert.Location = New System.Drawing.Point(10, 284)
        Me.btnBookingInsert.Name = "btnBookingInsert"
        Me.btnBookingInsert.Size = New System.Drawing.Size(75, 23)
        Me.btnBookingInsert.TabIndex = 22
        Me.btnBookingInsert.Text = "Insert"
        Me.btnBookingInsert.UseVisualStyleBackColor = True
        '
        'btnBookingDelete
        '
        Me.btnBookingDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBookingDelete.Location = New System.Drawing.Point(91, 284)
        Me.btnBookingDelete.Name = "btnBookingDelete"
        Me.btnBookingDelete.Size = New System.Drawing.Size(75, 23)
        Me.btnBookingDelete.TabIndex = 23
        Me.btnBookingDelete.Text = "Delete"
        Me.btnBookingDelete.UseVisualStyleBackColor = True
        '
        'grdBookings
        '
        Me.grdBookings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        grdBookings_DesignTimeLayout.LayoutString = resources.GetString("grdBookings_DesignTimeLayout.LayoutString")
        Me.grdBookings.DesignTimeLayout = grdBookings_DesignTimeLayout
        Me.grdBookings.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdBookings.GroupByBoxVisible = False
        Me.grdBookings.Location = New System.Drawing.Point(3, 26)
        Me.grdBookings.Name = "grdBookings"
        Me.grdBookings.Size = New System.Drawing.Size(824, 251)
        Me.grdBookings.TabIndex = 2
        '
        'frmChildren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1105, 543)
        Me.Controls.Add(Me.lblDisplayTime)
        Me.Controls.Add(Me.butBond)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnAddNew)
        Me.Controls.Add(Me.btnClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmChildren"
        Me.Text = "Children"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPersonal.ResumeLayout(False)
        CType(Me.grdEnrolments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbChildDetails.ResumeLayout(False)
        Me.gbChildDetails.PerformLayout()
        Me.grpAttendance.ResumeLayout(False)
        Me.grpAttendance.PerformLayout()
        Me.grpMaleFemale.ResumeLayout(False)
        Me.grpMaleFemale.PerformLayout()
        Me.TabWaitingList.ResumeLayout(False)
        Me.TabWaitingList.PerformLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabHealth.ResumeLayout(False)
        Me.TabHealth.PerformLayout()
        Me.TabImm.ResumeLayout(False)
        Me.TabImm.PerformLayout()
        CType(Me.gdxImmLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.gdxImmunisations, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabNotes.ResumeLayout(False)
        Me.TabNotes.PerformLayout()
        Me.TabTransport.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.KmGroupBox1.ResumeLayout(False)
        CType(Me.grdBookings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
