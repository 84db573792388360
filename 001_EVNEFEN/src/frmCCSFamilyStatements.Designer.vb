<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCCSFamilyStatements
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
        Me.components = New System.ComponentModel.Container()
        Me.butReportHeading = New System.Windows.Forms.Button()
        Me.butRetryEmails = New System.Windows.Forms.Button()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.chkBond = New System.Windows.Forms.CheckBox()
        Me.chkSummary = New System.Windows.Forms.CheckBox()
        Me.chkBpay = New System.Windows.Forms.CheckBox()
        Me.btnPrintSelected = New System.Windows.Forms.Button()
        Me.cmbList = New System.Windows.Forms.ComboBox()
        Me.chkClass = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.butEmail = New System.Windows.Forms.Button()
        Me.lblProgressText = New System.Windows.Forms.Label()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.butPDFs = New System.Windows.Forms.Button()
        Me.progbarUpdate = New System.Windows.Forms.ProgressBar()
        Me.butSetasDefault = New System.Windows.Forms.Button()
        Me.butSelect = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtToWeekNo = New System.Windows.Forms.TextBox()
        Me.txtFromWeekNo = New System.Windows.Forms.TextBox()
        Me.DgvFamilies = New System.Windows.Forms.DataGridView()
        Me.FamilyGuid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuardiansSurname = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GuardiansFirstName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.finalEmail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrintStatement = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Message = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Children = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.chkEnvelop = New System.Windows.Forms.CheckBox()
        Me.FamiliesListFamilyBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.FamiliesBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DsReports = New dsReports()
        Me.FamiliesTableAdapter = New EVNEFEN.dsReportsTableAdapters.FamiliesTableAdapter()
        Me.DtCentreDetailsTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtCentreDetailsTableAdapter()
        Me.DtFamilyDetailsTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtFamilyDetailsTableAdapter()
        Me.DtFamilyStatementLargeTableAdapter = New EVNEFEN.dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter()
        Me.ListFamilyTableAdapter = New EVNEFEN.dsReportsTableAdapters.ListFamilyTableAdapter()
        Me.chkTransactions = New System.Windows.Forms.CheckBox()
        Me.chkEntitlements = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkNewReportFormat = New System.Windows.Forms.CheckBox()
        Me.chkSyncSubsidies = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DgvFamilies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FamiliesListFamilyBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FamiliesBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsReports, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'butReportHeading
        '
        Me.butReportHeading.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butReportHeading.Location = New System.Drawing.Point(835, 7)
        Me.butReportHeading.Name = "butReportHeading"
        Me.butReportHeading.Size = New System.Drawing.Size(147, 31)
        Me.butReportHeading.TabIndex = 49
        Me.butReportHeading.Text = "Family Statement"
        Me.butReportHeading.UseVisualStyleBackColor = True
        '
        'butRetryEmails
        '
        Me.butRetryEmails.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butRetryEmails.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.butRetryEmails.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butRetryEmails.Location = New System.Drawing.Point(849, 68)
        Me.butRetryEmails.Name = "butRetryEmails"
        Me.butRetryEmails.Size = New System.Drawing.Size(117, 30)
        Me.butRetryEmails.TabIndex = 24
        Me.butRetryEmails.Text = "Select Failed "
        Me.butRetryEmails.UseVisualStyleBackColor = False
        Me.butRetryEmails.Visible = False
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(92, 36)
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtMessage.Size = New System.Drawing.Size(658, 74)
        Me.txtMessage.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Message"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Subject"
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(92, 11)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(386, 20)
        Me.txtSubject.TabIndex = 11
        '
        'chkBond
        '
        Me.chkBond.AutoSize = True
        Me.chkBond.Location = New System.Drawing.Point(16, 92)
        Me.chkBond.Name = "chkBond"
        Me.chkBond.Size = New System.Drawing.Size(83, 17)
        Me.chkBond.TabIndex = 45
        Me.chkBond.Text = "Show Bond"
        Me.chkBond.UseVisualStyleBackColor = True
        '
        'chkSummary
        '
        Me.chkSummary.AutoSize = True
        Me.chkSummary.Checked = True
        Me.chkSummary.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSummary.Location = New System.Drawing.Point(16, 21)
        Me.chkSummary.Name = "chkSummary"
        Me.chkSummary.Size = New System.Drawing.Size(74, 17)
        Me.chkSummary.TabIndex = 44
        Me.chkSummary.Text = "Summary"
        Me.chkSummary.UseVisualStyleBackColor = True
        '
        'chkBpay
        '
        Me.chkBpay.AutoSize = True
        Me.chkBpay.Location = New System.Drawing.Point(16, 115)
        Me.chkBpay.Name = "chkBpay"
        Me.chkBpay.Size = New System.Drawing.Size(89, 17)
        Me.chkBpay.TabIndex = 42
        Me.chkBpay.Text = "Include BPAY"
        Me.chkBpay.UseVisualStyleBackColor = True
        '
        'btnPrintSelected
        '
        Me.btnPrintSelected.Location = New System.Drawing.Point(598, 6)
        Me.btnPrintSelected.Name = "btnPrintSelected"
        Me.btnPrintSelected.Size = New System.Drawing.Size(100, 30)
        Me.btnPrintSelected.TabIndex = 41
        Me.btnPrintSelected.Text = "Print Selected"
        Me.btnPrintSelected.UseVisualStyleBackColor = True
        '
        'cmbList
        '
        Me.cmbList.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbList.FormattingEnabled = True
        Me.cmbList.Location = New System.Drawing.Point(724, 292)
        Me.cmbList.Name = "cmbList"
        Me.cmbList.Size = New System.Drawing.Size(104, 21)
        Me.cmbList.TabIndex = 40
        '
        'chkClass
        '
        Me.chkClass.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkClass.AutoSize = True
        Me.chkClass.Location = New System.Drawing.Point(57, 446)
        Me.chkClass.Name = "chkClass"
        Me.chkClass.Size = New System.Drawing.Size(81, 17)
        Me.chkClass.TabIndex = 46
        Me.chkClass.Text = "Show Class"
        Me.chkClass.UseVisualStyleBackColor = True
        Me.chkClass.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.butRetryEmails)
        Me.GroupBox1.Controls.Add(Me.txtMessage)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtSubject)
        Me.GroupBox1.Controls.Add(Me.butEmail)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 324)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(972, 116)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Email Options"
        '
        'butEmail
        '
        Me.butEmail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butEmail.BackColor = System.Drawing.Color.Cyan
        Me.butEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butEmail.Location = New System.Drawing.Point(763, 68)
        Me.butEmail.Name = "butEmail"
        Me.butEmail.Size = New System.Drawing.Size(80, 30)
        Me.butEmail.TabIndex = 10
        Me.butEmail.Text = "Email"
        Me.butEmail.UseVisualStyleBackColor = False
        '
        'lblProgressText
        '
        Me.lblProgressText.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblProgressText.Location = New System.Drawing.Point(211, 279)
        Me.lblProgressText.Name = "lblProgressText"
        Me.lblProgressText.Size = New System.Drawing.Size(392, 42)
        Me.lblProgressText.TabIndex = 38
        Me.lblProgressText.Text = "Progress Text"
        Me.lblProgressText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Location = New System.Drawing.Point(132, 38)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(20, 13)
        Me.lblToDate.TabIndex = 37
        Me.lblToDate.Text = "To"
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Location = New System.Drawing.Point(132, 10)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(30, 13)
        Me.lblFromDate.TabIndex = 36
        Me.lblFromDate.Text = "From"
        '
        'butPDFs
        '
        Me.butPDFs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butPDFs.Location = New System.Drawing.Point(923, 288)
        Me.butPDFs.Name = "butPDFs"
        Me.butPDFs.Size = New System.Drawing.Size(80, 30)
        Me.butPDFs.TabIndex = 35
        Me.butPDFs.Text = "PDF"
        Me.butPDFs.UseVisualStyleBackColor = True
        '
        'progbarUpdate
        '
        Me.progbarUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.progbarUpdate.Location = New System.Drawing.Point(26, 288)
        Me.progbarUpdate.Name = "progbarUpdate"
        Me.progbarUpdate.Size = New System.Drawing.Size(170, 17)
        Me.progbarUpdate.TabIndex = 34
        Me.progbarUpdate.Visible = False
        '
        'butSetasDefault
        '
        Me.butSetasDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butSetasDefault.Location = New System.Drawing.Point(609, 288)
        Me.butSetasDefault.Name = "butSetasDefault"
        Me.butSetasDefault.Size = New System.Drawing.Size(109, 30)
        Me.butSetasDefault.TabIndex = 33
        Me.butSetasDefault.Text = "Save List"
        Me.butSetasDefault.UseVisualStyleBackColor = True
        '
        'butSelect
        '
        Me.butSelect.Location = New System.Drawing.Point(511, 6)
        Me.butSelect.Name = "butSelect"
        Me.butSelect.Size = New System.Drawing.Size(72, 30)
        Me.butSelect.TabIndex = 32
        Me.butSelect.Text = "Select All"
        Me.butSelect.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "To Week No:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 13)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "From Week No:"
        '
        'txtToWeekNo
        '
        Me.txtToWeekNo.Location = New System.Drawing.Point(84, 35)
        Me.txtToWeekNo.Name = "txtToWeekNo"
        Me.txtToWeekNo.Size = New System.Drawing.Size(44, 20)
        Me.txtToWeekNo.TabIndex = 29
        '
        'txtFromWeekNo
        '
        Me.txtFromWeekNo.Location = New System.Drawing.Point(85, 7)
        Me.txtFromWeekNo.Name = "txtFromWeekNo"
        Me.txtFromWeekNo.Size = New System.Drawing.Size(42, 20)
        Me.txtFromWeekNo.TabIndex = 28
        '
        'DgvFamilies
        '
        Me.DgvFamilies.AllowUserToAddRows = False
        Me.DgvFamilies.AllowUserToDeleteRows = False
        Me.DgvFamilies.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DgvFamilies.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DgvFamilies.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgvFamilies.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FamilyGuid, Me.GuardiansSurname, Me.GuardiansFirstName, Me.finalEmail, Me.PrintStatement, Me.Message, Me.ID, Me.Children})
        Me.DgvFamilies.Location = New System.Drawing.Point(193, 44)
        Me.DgvFamilies.Name = "DgvFamilies"
        Me.DgvFamilies.RowHeadersWidth = 10
        Me.DgvFamilies.RowTemplate.Height = 18
        Me.DgvFamilies.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgvFamilies.Size = New System.Drawing.Size(1048, 232)
        Me.DgvFamilies.TabIndex = 26
        '
        'FamilyGuid
        '
        Me.FamilyGuid.DataPropertyName = "FamilyGuid"
        Me.FamilyGuid.HeaderText = "FamilyGuid"
        Me.FamilyGuid.Name = "FamilyGuid"
        Me.FamilyGuid.Visible = False
        '
        'GuardiansSurname
        '
        Me.GuardiansSurname.DataPropertyName = "GuardiansSurname"
        Me.GuardiansSurname.HeaderText = "Surname"
        Me.GuardiansSurname.Name = "GuardiansSurname"
        Me.GuardiansSurname.ReadOnly = True
        '
        'GuardiansFirstName
        '
        Me.GuardiansFirstName.DataPropertyName = "GuardiansFirstName"
        Me.GuardiansFirstName.HeaderText = "First Name"
        Me.GuardiansFirstName.Name = "GuardiansFirstName"
        Me.GuardiansFirstName.ReadOnly = True
        '
        'finalEmail
        '
        Me.finalEmail.DataPropertyName = "Email"
        Me.finalEmail.HeaderText = "Email"
        Me.finalEmail.Name = "finalEmail"
        Me.finalEmail.Width = 200
        '
        'PrintStatement
        '
        Me.PrintStatement.DataPropertyName = "PrintStatement"
        Me.PrintStatement.HeaderText = "Select"
        Me.PrintStatement.Name = "PrintStatement"
        Me.PrintStatement.Width = 50
        '
        'Message
        '
        Me.Message.DataPropertyName = "Message"
        Me.Message.HeaderText = "Message"
        Me.Message.Name = "Message"
        Me.Message.Width = 200
        '
        'ID
        '
        Me.ID.DataPropertyName = "ID"
        Me.ID.HeaderText = "ID"
        Me.ID.Name = "ID"
        Me.ID.Visible = False
        '
        'Children
        '
        Me.Children.DataPropertyName = "Children"
        Me.Children.HeaderText = "Child(ren)"
        Me.Children.Name = "Children"
        Me.Children.ReadOnly = True
        Me.Children.Width = 300
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.Location = New System.Drawing.Point(835, 288)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(80, 30)
        Me.btnPrint.TabIndex = 27
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'chkEnvelop
        '
        Me.chkEnvelop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkEnvelop.AutoSize = True
        Me.chkEnvelop.Location = New System.Drawing.Point(143, 446)
        Me.chkEnvelop.Name = "chkEnvelop"
        Me.chkEnvelop.Size = New System.Drawing.Size(106, 17)
        Me.chkEnvelop.TabIndex = 43
        Me.chkEnvelop.Text = "Envelope Layout"
        Me.chkEnvelop.UseVisualStyleBackColor = True
        '
        'FamiliesListFamilyBindingSource
        '
        Me.FamiliesListFamilyBindingSource.DataMember = "Families_ListFamily"
        Me.FamiliesListFamilyBindingSource.DataSource = Me.FamiliesBindingSource
        '
        'FamiliesBindingSource
        '
        Me.FamiliesBindingSource.DataMember = "Families"
        Me.FamiliesBindingSource.DataSource = Me.DsReports
        '
        'DsReports
        '
        Me.DsReports.DataSetName = "dsReports"
        Me.DsReports.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'FamiliesTableAdapter
        '
        Me.FamiliesTableAdapter.ClearBeforeFill = True
        '
        'DtCentreDetailsTableAdapter
        '
        Me.DtCentreDetailsTableAdapter.ClearBeforeFill = True
        '
        'DtFamilyDetailsTableAdapter
        '
        Me.DtFamilyDetailsTableAdapter.ClearBeforeFill = True
        '
        'DtFamilyStatementLargeTableAdapter
        '
        Me.DtFamilyStatementLargeTableAdapter.ClearBeforeFill = True
        '
        'ListFamilyTableAdapter
        '
        Me.ListFamilyTableAdapter.ClearBeforeFill = True
        '
        'chkTransactions
        '
        Me.chkTransactions.AutoSize = True
        Me.chkTransactions.Location = New System.Drawing.Point(16, 44)
        Me.chkTransactions.Name = "chkTransactions"
        Me.chkTransactions.Size = New System.Drawing.Size(131, 17)
        Me.chkTransactions.TabIndex = 50
        Me.chkTransactions.Text = "Account Transactions"
        Me.chkTransactions.UseVisualStyleBackColor = True
        '
        'chkEntitlements
        '
        Me.chkEntitlements.AutoSize = True
        Me.chkEntitlements.Location = New System.Drawing.Point(16, 67)
        Me.chkEntitlements.Name = "chkEntitlements"
        Me.chkEntitlements.Size = New System.Drawing.Size(112, 17)
        Me.chkEntitlements.TabIndex = 51
        Me.chkEntitlements.Text = "CCS Entitlements"
        Me.chkEntitlements.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkSummary)
        Me.GroupBox2.Controls.Add(Me.chkEntitlements)
        Me.GroupBox2.Controls.Add(Me.chkBpay)
        Me.GroupBox2.Controls.Add(Me.chkBond)
        Me.GroupBox2.Controls.Add(Me.chkTransactions)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(10, 125)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(160, 151)
        Me.GroupBox2.TabIndex = 52
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Report Options"
        '
        'chkNewReportFormat
        '
        Me.chkNewReportFormat.AutoSize = True
        Me.chkNewReportFormat.Checked = True
        Me.chkNewReportFormat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNewReportFormat.Location = New System.Drawing.Point(10, 66)
        Me.chkNewReportFormat.Name = "chkNewReportFormat"
        Me.chkNewReportFormat.Size = New System.Drawing.Size(140, 17)
        Me.chkNewReportFormat.TabIndex = 53
        Me.chkNewReportFormat.Text = "Use New Report Layout"
        Me.chkNewReportFormat.UseVisualStyleBackColor = True
        '
        'chkSyncSubsidies
        '
        Me.chkSyncSubsidies.AutoSize = True
        Me.chkSyncSubsidies.Checked = True
        Me.chkSyncSubsidies.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSyncSubsidies.Location = New System.Drawing.Point(10, 89)
        Me.chkSyncSubsidies.Name = "chkSyncSubsidies"
        Me.chkSyncSubsidies.Size = New System.Drawing.Size(122, 17)
        Me.chkSyncSubsidies.TabIndex = 54
        Me.chkSyncSubsidies.Text = "Sync CCS Subsidies"
        Me.chkSyncSubsidies.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnPreview)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.chkSyncSubsidies)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Controls.Add(Me.chkNewReportFormat)
        Me.Panel1.Controls.Add(Me.DgvFamilies)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.txtFromWeekNo)
        Me.Panel1.Controls.Add(Me.butReportHeading)
        Me.Panel1.Controls.Add(Me.txtToWeekNo)
        Me.Panel1.Controls.Add(Me.btnPrintSelected)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmbList)
        Me.Panel1.Controls.Add(Me.butSelect)
        Me.Panel1.Controls.Add(Me.chkClass)
        Me.Panel1.Controls.Add(Me.butSetasDefault)
        Me.Panel1.Controls.Add(Me.chkEnvelop)
        Me.Panel1.Controls.Add(Me.progbarUpdate)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.butPDFs)
        Me.Panel1.Controls.Add(Me.lblProgressText)
        Me.Panel1.Controls.Add(Me.lblFromDate)
        Me.Panel1.Controls.Add(Me.lblToDate)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1272, 471)
        Me.Panel1.TabIndex = 55
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.Location = New System.Drawing.Point(835, 288)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(82, 30)
        Me.btnPreview.TabIndex = 55
        Me.btnPreview.Text = "Preview"
        Me.btnPreview.UseVisualStyleBackColor = True
        '
        'frmCCSFamilyStatements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1272, 471)
        Me.Controls.Add(Me.Panel1)
        Me.MinimumSize = New System.Drawing.Size(1050, 510)
        Me.Name = "frmCCSFamilyStatements"
        Me.Text = "Family Statements"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DgvFamilies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FamiliesListFamilyBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FamiliesBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsReports, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents butReportHeading As Button
    Friend WithEvents butRetryEmails As Button
    Friend WithEvents txtMessage As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents txtSubject As TextBox
    Friend WithEvents chkBond As CheckBox
    Friend WithEvents chkSummary As CheckBox
    Friend WithEvents chkBpay As CheckBox
    Friend WithEvents btnPrintSelected As Button
    Friend WithEvents cmbList As ComboBox
    Friend WithEvents FamiliesTableAdapter As dsReportsTableAdapters.FamiliesTableAdapter
    Friend WithEvents DtCentreDetailsTableAdapter As dsReportsTableAdapters.dtCentreDetailsTableAdapter
    Friend WithEvents DtFamilyDetailsTableAdapter As dsReportsTableAdapters.dtFamilyDetailsTableAdapter
    Friend WithEvents DtFamilyStatementLargeTableAdapter As dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter
    Friend WithEvents chkClass As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents butEmail As Button
    Friend WithEvents lblProgressText As Label
    Friend WithEvents lblToDate As Label
    Friend WithEvents lblFromDate As Label
    Friend WithEvents FamiliesBindingSource As BindingSource
    Friend WithEvents DsReports As dsReports
    Friend WithEvents butPDFs As Button
    Friend WithEvents progbarUpdate As ProgressBar
    Friend WithEvents butSetasDefault As Button
    Friend WithEvents butSelect As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents txtToWeekNo As TextBox
    Friend WithEvents txtFromWeekNo As TextBox
    Friend WithEvents DgvFamilies As DataGridView
    Friend WithEvents btnPrint As Button
    Friend WithEvents chkEnvelop As CheckBox
    Friend WithEvents FamiliesListFamilyBindingSource As BindingSource
    Friend WithEvents ListFamilyTableAdapter As dsReportsTableAdapters.ListFamilyTableAdapter
    Friend WithEvents chkTransactions As CheckBox
    Friend WithEvents chkEntitlements As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents chkNewReportFormat As CheckBox
    Friend WithEvents chkSyncSubsidies As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents FamilyGuid As DataGridViewTextBoxColumn
    Friend WithEvents GuardiansSurname As DataGridViewTextBoxColumn
    Friend WithEvents GuardiansFirstName As DataGridViewTextBoxColumn
    Friend WithEvents finalEmail As DataGridViewTextBoxColumn
    Friend WithEvents PrintStatement As DataGridViewCheckBoxColumn
    Friend WithEvents Message As DataGridViewTextBoxColumn
    Friend WithEvents ID As DataGridViewTextBoxColumn
    Friend WithEvents Children As DataGridViewTextBoxColumn
    Friend WithEvents btnPreview As Button
End Class
