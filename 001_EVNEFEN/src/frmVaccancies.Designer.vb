<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVaccancies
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVaccancies))
        Me.lblTypeOfCare = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtWeekNo = New System.Windows.Forms.TextBox()
        Me.txtWeekEnding = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkOperational = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.VacancyDate = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.CarerID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PostCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZeroTo24 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TwentyFiveTo35 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ThirtySixPlus = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SchoolChild = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Permanent = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Casual = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FullDay = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.HalfDay = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Other = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Vacancies = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtTotalVacancies = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.txtServiceEmail = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblAuth = New System.Windows.Forms.Label()
        Me.lblAuthID = New System.Windows.Forms.Label()
        Me.cbTypeOfCare = New MTGCComboBox()
        Me.lblApprovalNo = New System.Windows.Forms.Label()
        Me.btnLastWeek = New System.Windows.Forms.Button()
        Me.btnAutoCalc = New System.Windows.Forms.Button()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkCasual = New System.Windows.Forms.CheckBox()
        Me.chkPermanent = New System.Windows.Forms.CheckBox()
        Me.chkFullDay = New System.Windows.Forms.CheckBox()
        Me.chkHalfDay = New System.Windows.Forms.CheckBox()
        Me.chkOther = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnReport = New System.Windows.Forms.Button()
        Me.chk024 = New System.Windows.Forms.CheckBox()
        Me.chk2535 = New System.Windows.Forms.CheckBox()
        Me.chk36 = New System.Windows.Forms.CheckBox()
        Me.chkSchool = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CtrlVLine4 = New EVNEFEN.CtrlVLine()
        Me.CtrlVLine3 = New EVNEFEN.CtrlVLine()
        Me.CtrlVLine2 = New EVNEFEN.CtrlVLine()
        Me.CtrlVLine1 = New EVNEFEN.CtrlVLine()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTypeOfCare
        '
        Me.lblTypeOfCare.AutoSize = True
        Me.lblTypeOfCare.Location = New System.Drawing.Point(15, 18)
        Me.lblTypeOfCare.Name = "lblTypeOfCare"
        Me.lblTypeOfCare.Size = New System.Drawing.Size(68, 13)
        Me.lblTypeOfCare.TabIndex = 0
        Me.lblTypeOfCare.Text = "Type of Care"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Week No"
        '
        'txtWeekNo
        '
        Me.txtWeekNo.Location = New System.Drawing.Point(99, 42)
        Me.txtWeekNo.Name = "txtWeekNo"
        Me.txtWeekNo.Size = New System.Drawing.Size(72, 20)
        Me.txtWeekNo.TabIndex = 3
        '
        'txtWeekEnding
        '
        Me.txtWeekEnding.Location = New System.Drawing.Point(188, 43)
        Me.txtWeekEnding.Name = "txtWeekEnding"
        Me.txtWeekEnding.ReadOnly = True
        Me.txtWeekEnding.Size = New System.Drawing.Size(106, 20)
        Me.txtWeekEnding.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Authorized Person"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(107, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Authorized Person ID"
        '
        'chkOperational
        '
        Me.chkOperational.AutoSize = True
        Me.chkOperational.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOperational.Checked = True
        Me.chkOperational.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOperational.Location = New System.Drawing.Point(301, 17)
        Me.chkOperational.Name = "chkOperational"
        Me.chkOperational.Size = New System.Drawing.Size(119, 17)
        Me.chkOperational.TabIndex = 8
        Me.chkOperational.Text = "Service Operational"
        Me.chkOperational.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 94)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 13)
        Me.Label6.TabIndex = 9
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.VacancyDate, Me.CarerID, Me.PostCode, Me.ZeroTo24, Me.TwentyFiveTo35, Me.ThirtySixPlus, Me.SchoolChild, Me.Permanent, Me.Casual, Me.FullDay, Me.HalfDay, Me.Other, Me.Vacancies})
        Me.DataGridView1.Location = New System.Drawing.Point(11, 250)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(694, 215)
        Me.DataGridView1.TabIndex = 13
        '
        'VacancyDate
        '
        Me.VacancyDate.DataPropertyName = "DayDate"
        Me.VacancyDate.HeaderText = "Date"
        Me.VacancyDate.Name = "VacancyDate"
        Me.VacancyDate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.VacancyDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.VacancyDate.Width = 120
        '
        'CarerID
        '
        Me.CarerID.HeaderText = "CarerID"
        Me.CarerID.Name = "CarerID"
        Me.CarerID.Visible = False
        '
        'PostCode
        '
        Me.PostCode.HeaderText = "Post Code"
        Me.PostCode.Name = "PostCode"
        Me.PostCode.Visible = False
        Me.PostCode.Width = 50
        '
        'ZeroTo24
        '
        Me.ZeroTo24.DataPropertyName = "0To24"
        Me.ZeroTo24.HeaderText = "0-24"
        Me.ZeroTo24.Name = "ZeroTo24"
        Me.ZeroTo24.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ZeroTo24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ZeroTo24.Width = 50
        '
        'TwentyFiveTo35
        '
        Me.TwentyFiveTo35.DataPropertyName = "25To35"
        Me.TwentyFiveTo35.HeaderText = "25-35"
        Me.TwentyFiveTo35.Name = "TwentyFiveTo35"
        Me.TwentyFiveTo35.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TwentyFiveTo35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.TwentyFiveTo35.Width = 50
        '
        'ThirtySixPlus
        '
        Me.ThirtySixPlus.DataPropertyName = "36Plus"
        Me.ThirtySixPlus.HeaderText = "36 +"
        Me.ThirtySixPlus.Name = "ThirtySixPlus"
        Me.ThirtySixPlus.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ThirtySixPlus.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ThirtySixPlus.Width = 60
        '
        'SchoolChild
        '
        Me.SchoolChild.DataPropertyName = "SchoolChild"
        Me.SchoolChild.HeaderText = "School Child"
        Me.SchoolChild.Name = "SchoolChild"
        Me.SchoolChild.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.SchoolChild.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.SchoolChild.Width = 50
        '
        'Permanent
        '
        Me.Permanent.DataPropertyName = "Permanent"
        Me.Permanent.HeaderText = "Perm."
        Me.Permanent.Name = "Permanent"
        Me.Permanent.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Permanent.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Permanent.Width = 50
        '
        'Casual
        '
        Me.Casual.DataPropertyName = "Casual"
        Me.Casual.HeaderText = "Casual"
        Me.Casual.Name = "Casual"
        Me.Casual.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Casual.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Casual.Width = 50
        '
        'FullDay
        '
        Me.FullDay.DataPropertyName = "FullDay"
        Me.FullDay.HeaderText = "Full Day"
        Me.FullDay.Name = "FullDay"
        Me.FullDay.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FullDay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.FullDay.Width = 50
        '
        'HalfDay
        '
        Me.HalfDay.DataPropertyName = "HalfDay"
        Me.HalfDay.HeaderText = "Half Day"
        Me.HalfDay.Name = "HalfDay"
        Me.HalfDay.Width = 50
        '
        'Other
        '
        Me.Other.DataPropertyName = "Other"
        Me.Other.HeaderText = "Other"
        Me.Other.Name = "Other"
        Me.Other.Width = 50
        '
        'Vacancies
        '
        Me.Vacancies.DataPropertyName = "Vacancy"
        Me.Vacancies.HeaderText = "Vacancies"
        Me.Vacancies.Name = "Vacancies"
        Me.Vacancies.Width = 70
        '
        'txtTotalVacancies
        '
        Me.txtTotalVacancies.Location = New System.Drawing.Point(393, 67)
        Me.txtTotalVacancies.Name = "txtTotalVacancies"
        Me.txtTotalVacancies.Size = New System.Drawing.Size(72, 20)
        Me.txtTotalVacancies.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(298, 70)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(84, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Total Vacancies"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(301, 45)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(144, 17)
        Me.CheckBox1.TabIndex = 16
        Me.CheckBox1.Text = "In Home Care Vacancies"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'txtServiceEmail
        '
        Me.txtServiceEmail.Location = New System.Drawing.Point(393, 93)
        Me.txtServiceEmail.Name = "txtServiceEmail"
        Me.txtServiceEmail.Size = New System.Drawing.Size(243, 20)
        Me.txtServiceEmail.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(298, 96)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Service Email"
        '
        'lblAuth
        '
        Me.lblAuth.AutoSize = True
        Me.lblAuth.Location = New System.Drawing.Point(173, 70)
        Me.lblAuth.Name = "lblAuth"
        Me.lblAuth.Size = New System.Drawing.Size(93, 13)
        Me.lblAuth.TabIndex = 19
        Me.lblAuth.Text = "Authorized Person"
        '
        'lblAuthID
        '
        Me.lblAuthID.AutoSize = True
        Me.lblAuthID.Location = New System.Drawing.Point(173, 96)
        Me.lblAuthID.Name = "lblAuthID"
        Me.lblAuthID.Size = New System.Drawing.Size(107, 13)
        Me.lblAuthID.TabIndex = 20
        Me.lblAuthID.Text = "Authorized Person ID"
        '
        'cbTypeOfCare
        '
        Me.cbTypeOfCare.ArrowBoxColor = System.Drawing.SystemColors.Control
        Me.cbTypeOfCare.ArrowColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.BindedControl = CType(resources.GetObject("cbTypeOfCare.BindedControl"), MTGCComboBox.ControlloAssociato)
        Me.cbTypeOfCare.BorderStyle = MTGCComboBox.TipiBordi.ThreeD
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
        Me.cbTypeOfCare.DropDownArrowBackColor = System.Drawing.Color.FromArgb(CType(CType(136, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.cbTypeOfCare.DropDownBackColor = System.Drawing.Color.FromArgb(CType(CType(193, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.cbTypeOfCare.DropDownForeColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.DropDownStyle = MTGCComboBox.CustomDropDownStyle.DropDownList
        Me.cbTypeOfCare.DropDownWidth = 141
        Me.cbTypeOfCare.GridLineColor = System.Drawing.Color.LightGray
        Me.cbTypeOfCare.GridLineHorizontal = False
        Me.cbTypeOfCare.GridLineVertical = False
        Me.cbTypeOfCare.HighlightBorderColor = System.Drawing.Color.Blue
        Me.cbTypeOfCare.HighlightBorderOnMouseEvents = True
        Me.cbTypeOfCare.LoadingType = MTGCComboBox.CaricamentoCombo.Manual
        Me.cbTypeOfCare.Location = New System.Drawing.Point(99, 15)
        Me.cbTypeOfCare.ManagingFastMouseMoving = True
        Me.cbTypeOfCare.ManagingFastMouseMovingInterval = 30
        Me.cbTypeOfCare.Name = "cbTypeOfCare"
        Me.cbTypeOfCare.NormalBorderColor = System.Drawing.Color.Black
        Me.cbTypeOfCare.SelectedItem = Nothing
        Me.cbTypeOfCare.SelectedValue = Nothing
        Me.cbTypeOfCare.Size = New System.Drawing.Size(88, 21)
        Me.cbTypeOfCare.TabIndex = 101
        '
        'lblApprovalNo
        '
        Me.lblApprovalNo.Location = New System.Drawing.Point(196, 15)
        Me.lblApprovalNo.Name = "lblApprovalNo"
        Me.lblApprovalNo.Size = New System.Drawing.Size(100, 23)
        Me.lblApprovalNo.TabIndex = 102
        Me.lblApprovalNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLastWeek
        '
        Me.btnLastWeek.Location = New System.Drawing.Point(467, 471)
        Me.btnLastWeek.Name = "btnLastWeek"
        Me.btnLastWeek.Size = New System.Drawing.Size(107, 39)
        Me.btnLastWeek.TabIndex = 103
        Me.btnLastWeek.Text = "Load Last Weeks Vacancies"
        Me.btnLastWeek.UseVisualStyleBackColor = True
        '
        'btnAutoCalc
        '
        Me.btnAutoCalc.Location = New System.Drawing.Point(529, 15)
        Me.btnAutoCalc.Name = "btnAutoCalc"
        Me.btnAutoCalc.Size = New System.Drawing.Size(107, 39)
        Me.btnAutoCalc.TabIndex = 104
        Me.btnAutoCalc.Text = "Auto Populate"
        Me.btnAutoCalc.UseVisualStyleBackColor = True
        Me.btnAutoCalc.Visible = False
        '
        'btnUpload
        '
        Me.btnUpload.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.btnUpload.Location = New System.Drawing.Point(598, 471)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(107, 39)
        Me.btnUpload.TabIndex = 105
        Me.btnUpload.Text = "Upload"
        Me.btnUpload.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkCasual)
        Me.GroupBox2.Controls.Add(Me.chkPermanent)
        Me.GroupBox2.Location = New System.Drawing.Point(388, 119)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(80, 125)
        Me.GroupBox2.TabIndex = 107
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Basis"
        '
        'chkCasual
        '
        Me.chkCasual.AutoSize = True
        Me.chkCasual.Location = New System.Drawing.Point(6, 54)
        Me.chkCasual.Name = "chkCasual"
        Me.chkCasual.Size = New System.Drawing.Size(58, 17)
        Me.chkCasual.TabIndex = 10
        Me.chkCasual.Text = "Casual"
        Me.chkCasual.UseVisualStyleBackColor = True
        '
        'chkPermanent
        '
        Me.chkPermanent.AutoSize = True
        Me.chkPermanent.Location = New System.Drawing.Point(6, 31)
        Me.chkPermanent.Name = "chkPermanent"
        Me.chkPermanent.Size = New System.Drawing.Size(77, 17)
        Me.chkPermanent.TabIndex = 9
        Me.chkPermanent.Text = "Permanent"
        Me.chkPermanent.UseVisualStyleBackColor = True
        '
        'chkFullDay
        '
        Me.chkFullDay.AutoSize = True
        Me.chkFullDay.Location = New System.Drawing.Point(15, 31)
        Me.chkFullDay.Name = "chkFullDay"
        Me.chkFullDay.Size = New System.Drawing.Size(64, 17)
        Me.chkFullDay.TabIndex = 9
        Me.chkFullDay.Text = "Full Day"
        Me.chkFullDay.UseVisualStyleBackColor = True
        '
        'chkHalfDay
        '
        Me.chkHalfDay.AutoSize = True
        Me.chkHalfDay.Location = New System.Drawing.Point(15, 54)
        Me.chkHalfDay.Name = "chkHalfDay"
        Me.chkHalfDay.Size = New System.Drawing.Size(67, 17)
        Me.chkHalfDay.TabIndex = 10
        Me.chkHalfDay.Text = "Half Day"
        Me.chkHalfDay.UseVisualStyleBackColor = True
        '
        'chkOther
        '
        Me.chkOther.AutoSize = True
        Me.chkOther.Location = New System.Drawing.Point(15, 77)
        Me.chkOther.Name = "chkOther"
        Me.chkOther.Size = New System.Drawing.Size(52, 17)
        Me.chkOther.TabIndex = 11
        Me.chkOther.Text = "Other"
        Me.chkOther.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkOther)
        Me.GroupBox3.Controls.Add(Me.chkHalfDay)
        Me.GroupBox3.Controls.Add(Me.chkFullDay)
        Me.GroupBox3.Location = New System.Drawing.Point(519, 120)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(100, 125)
        Me.GroupBox3.TabIndex = 108
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Session Period"
        '
        'btnReport
        '
        Me.btnReport.Location = New System.Drawing.Point(14, 471)
        Me.btnReport.Name = "btnReport"
        Me.btnReport.Size = New System.Drawing.Size(107, 39)
        Me.btnReport.TabIndex = 109
        Me.btnReport.Text = "Report"
        Me.btnReport.UseVisualStyleBackColor = True
        '
        'chk024
        '
        Me.chk024.AutoSize = True
        Me.chk024.Location = New System.Drawing.Point(15, 31)
        Me.chk024.Name = "chk024"
        Me.chk024.Size = New System.Drawing.Size(101, 17)
        Me.chk024.TabIndex = 9
        Me.chk024.Text = "0 To 24 Months"
        Me.chk024.UseVisualStyleBackColor = True
        '
        'chk2535
        '
        Me.chk2535.AutoSize = True
        Me.chk2535.Location = New System.Drawing.Point(15, 54)
        Me.chk2535.Name = "chk2535"
        Me.chk2535.Size = New System.Drawing.Size(107, 17)
        Me.chk2535.TabIndex = 10
        Me.chk2535.Text = "25 To 35 Months"
        Me.chk2535.UseVisualStyleBackColor = True
        '
        'chk36
        '
        Me.chk36.AutoSize = True
        Me.chk36.Location = New System.Drawing.Point(15, 77)
        Me.chk36.Name = "chk36"
        Me.chk36.Size = New System.Drawing.Size(99, 17)
        Me.chk36.TabIndex = 11
        Me.chk36.Text = "36 Plus Months"
        Me.chk36.UseVisualStyleBackColor = True
        '
        'chkSchool
        '
        Me.chkSchool.AutoSize = True
        Me.chkSchool.Location = New System.Drawing.Point(15, 100)
        Me.chkSchool.Name = "chkSchool"
        Me.chkSchool.Size = New System.Drawing.Size(85, 17)
        Me.chkSchool.TabIndex = 12
        Me.chkSchool.Text = "School Child"
        Me.chkSchool.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSchool)
        Me.GroupBox1.Controls.Add(Me.chk36)
        Me.GroupBox1.Controls.Add(Me.chk2535)
        Me.GroupBox1.Controls.Add(Me.chk024)
        Me.GroupBox1.Location = New System.Drawing.Point(177, 118)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 126)
        Me.GroupBox1.TabIndex = 106
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Age Group"
        '
        'CtrlVLine4
        '
        Me.CtrlVLine4.Location = New System.Drawing.Point(625, 119)
        Me.CtrlVLine4.Name = "CtrlVLine4"
        Me.CtrlVLine4.Size = New System.Drawing.Size(11, 125)
        Me.CtrlVLine4.TabIndex = 113
        Me.CtrlVLine4.Text = "CtrlVLine4"
        '
        'CtrlVLine3
        '
        Me.CtrlVLine3.Location = New System.Drawing.Point(485, 120)
        Me.CtrlVLine3.Name = "CtrlVLine3"
        Me.CtrlVLine3.Size = New System.Drawing.Size(11, 125)
        Me.CtrlVLine3.TabIndex = 112
        Me.CtrlVLine3.Text = "CtrlVLine3"
        '
        'CtrlVLine2
        '
        Me.CtrlVLine2.Location = New System.Drawing.Point(172, 119)
        Me.CtrlVLine2.Name = "CtrlVLine2"
        Me.CtrlVLine2.Size = New System.Drawing.Size(10, 125)
        Me.CtrlVLine2.TabIndex = 111
        Me.CtrlVLine2.Text = "CtrlVLine2"
        '
        'CtrlVLine1
        '
        Me.CtrlVLine1.Location = New System.Drawing.Point(381, 119)
        Me.CtrlVLine1.Name = "CtrlVLine1"
        Me.CtrlVLine1.Size = New System.Drawing.Size(10, 125)
        Me.CtrlVLine1.TabIndex = 110
        Me.CtrlVLine1.Text = "CtrlVLine1"
        '
        'frmVaccancies
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(717, 516)
        Me.Controls.Add(Me.CtrlVLine4)
        Me.Controls.Add(Me.CtrlVLine3)
        Me.Controls.Add(Me.CtrlVLine2)
        Me.Controls.Add(Me.CtrlVLine1)
        Me.Controls.Add(Me.btnReport)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.btnAutoCalc)
        Me.Controls.Add(Me.btnLastWeek)
        Me.Controls.Add(Me.lblApprovalNo)
        Me.Controls.Add(Me.cbTypeOfCare)
        Me.Controls.Add(Me.lblAuthID)
        Me.Controls.Add(Me.lblAuth)
        Me.Controls.Add(Me.txtServiceEmail)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.txtTotalVacancies)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.chkOperational)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtWeekEnding)
        Me.Controls.Add(Me.txtWeekNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTypeOfCare)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmVaccancies"
        Me.Text = "Vacancies"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblTypeOfCare As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents txtWeekNo As TextBox
    Friend WithEvents txtWeekEnding As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents chkOperational As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents txtTotalVacancies As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents txtServiceEmail As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents lblAuth As Label
    Friend WithEvents lblAuthID As Label
    Friend WithEvents cbTypeOfCare As MTGCComboBox
    Friend WithEvents lblApprovalNo As Label
    Friend WithEvents btnLastWeek As Button
    Friend WithEvents btnAutoCalc As Button
    Friend WithEvents btnUpload As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents chkCasual As CheckBox
    Friend WithEvents chkPermanent As CheckBox
    Friend WithEvents chkFullDay As CheckBox
    Friend WithEvents chkHalfDay As CheckBox
    Friend WithEvents chkOther As CheckBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents btnReport As Button
    Friend WithEvents chk024 As CheckBox
    Friend WithEvents chk2535 As CheckBox
    Friend WithEvents chk36 As CheckBox
    Friend WithEvents chkSchool As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents VacancyDate As DataGridViewComboBoxColumn
    Friend WithEvents CarerID As DataGridViewTextBoxColumn
    Friend WithEvents PostCode As DataGridViewTextBoxColumn
    Friend WithEvents ZeroTo24 As DataGridViewCheckBoxColumn
    Friend WithEvents TwentyFiveTo35 As DataGridViewCheckBoxColumn
    Friend WithEvents ThirtySixPlus As DataGridViewCheckBoxColumn
    Friend WithEvents SchoolChild As DataGridViewCheckBoxColumn
    Friend WithEvents Permanent As DataGridViewCheckBoxColumn
    Friend WithEvents Casual As DataGridViewCheckBoxColumn
    Friend WithEvents FullDay As DataGridViewCheckBoxColumn
    Friend WithEvents HalfDay As DataGridViewCheckBoxColumn
    Friend WithEvents Other As DataGridViewCheckBoxColumn
    Friend WithEvents Vacancies As DataGridViewTextBoxColumn
    Friend WithEvents CtrlVLine1 As CtrlVLine
    Friend WithEvents CtrlVLine2 As CtrlVLine
    Friend WithEvents CtrlVLine3 As CtrlVLine
    Friend WithEvents CtrlVLine4 As CtrlVLine
End Class
