Partial Class frmFileCleanup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim GridEX1_DesignTimeLayout As Janus.Windows.GridEX.GridEXLayout = New Janus.Windows.GridEX.GridEXLayout()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFileCleanup))
        Me.butStart = New System.Windows.Forms.Button()
        Me.dgvDuplicated = New System.Windows.Forms.DataGridView()
        Me.lblDelTransactions = New System.Windows.Forms.Label()
        Me.lblReSummAccount = New System.Windows.Forms.Label()
        Me.chkChildren = New System.Windows.Forms.CheckBox()
        Me.pgbChildren = New System.Windows.Forms.ProgressBar()
        Me.lblChildsName = New System.Windows.Forms.Label()
        Me.chkCompact = New System.Windows.Forms.CheckBox()
        Me.pgdTransaction = New System.Windows.Forms.ProgressBar()
        Me.chkTransactions = New System.Windows.Forms.CheckBox()
        Me.pgbReceipts = New System.Windows.Forms.ProgressBar()
        Me.chkReceipts = New System.Windows.Forms.CheckBox()
        Me.pgbCCBSummary = New System.Windows.Forms.ProgressBar()
        Me.chkCCBSummary = New System.Windows.Forms.CheckBox()
        Me.lblTransactions = New System.Windows.Forms.Label()
        Me.lblCCBSummary = New System.Windows.Forms.Label()
        Me.pgbEziDebit = New System.Windows.Forms.ProgressBar()
        Me.chkEziDebit = New System.Windows.Forms.CheckBox()
        Me.lblFamilyName = New System.Windows.Forms.Label()
        Me.pgbFamilies = New System.Windows.Forms.ProgressBar()
        Me.chkFamilies = New System.Windows.Forms.CheckBox()
        Me.chkClassifications = New System.Windows.Forms.CheckBox()
        Me.pgbClassifications = New System.Windows.Forms.ProgressBar()
        Me.lblClassifications = New System.Windows.Forms.Label()
        Me.lblSessions = New System.Windows.Forms.Label()
        Me.pgbSessions = New System.Windows.Forms.ProgressBar()
        Me.chkSessions = New System.Windows.Forms.CheckBox()
        Me.lblRefunds = New System.Windows.Forms.Label()
        Me.pgbRefunds = New System.Windows.Forms.ProgressBar()
        Me.chkRefunds = New System.Windows.Forms.CheckBox()
        Me.lblReceipts = New System.Windows.Forms.Label()
        Me.butCreateDemoData = New System.Windows.Forms.Button()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.lblStartYearWeek = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpDatabaseCleanup = New System.Windows.Forms.TabPage()
        Me.tpDatabaseCleanupOld = New System.Windows.Forms.TabPage()
        Me.lblCheckNewGuids = New System.Windows.Forms.Label()
        Me.chkNewGuidFields = New System.Windows.Forms.CheckBox()
        Me.pgbNewGuidFields = New System.Windows.Forms.ProgressBar()
        Me.lblCCSPayments = New System.Windows.Forms.Label()
        Me.chkCCSPayments = New System.Windows.Forms.CheckBox()
        Me.pgbCCSPayments = New System.Windows.Forms.ProgressBar()
        Me.lblInclusionSupportStatus = New System.Windows.Forms.Label()
        Me.pbarInclusionSupport = New System.Windows.Forms.ProgressBar()
        Me.chkInclusionSupport = New System.Windows.Forms.CheckBox()
        Me.lblListStatus = New System.Windows.Forms.Label()
        Me.pgbList = New System.Windows.Forms.ProgressBar()
        Me.chkLists = New System.Windows.Forms.CheckBox()
        Me.lblEnrolmentsStatus = New System.Windows.Forms.Label()
        Me.pgbEnrolments = New System.Windows.Forms.ProgressBar()
        Me.chkEnrolments = New System.Windows.Forms.CheckBox()
        Me.lblBookings = New System.Windows.Forms.Label()
        Me.pgbBookings = New System.Windows.Forms.ProgressBar()
        Me.chkBookings = New System.Windows.Forms.CheckBox()
        Me.lblBookingsTemplate = New System.Windows.Forms.Label()
        Me.pgbBookingsTemplate = New System.Windows.Forms.ProgressBar()
        Me.chkBookingsTemple = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblTransactionCheckStartWeek = New System.Windows.Forms.Label()
        Me.lblTransactionsCheck = New System.Windows.Forms.Label()
        Me.lblClassificationsCheck = New System.Windows.Forms.Label()
        Me.lblSessionsCheck = New System.Windows.Forms.Label()
        Me.lblChildrenCheck = New System.Windows.Forms.Label()
        Me.lblFamiliesCheck = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnStartIdCheck = New System.Windows.Forms.Button()
        Me.TabPageCompareWithBackup = New System.Windows.Forms.TabPage()
        Me.butNewDatabase = New System.Windows.Forms.Button()
        Me.txtDestinationDatabase = New System.Windows.Forms.TextBox()
        Me.txtOriginalDatabase = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.butStartTransfer = New System.Windows.Forms.Button()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.butOriginalDatabase = New System.Windows.Forms.Button()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.tpSuperCoolTab = New System.Windows.Forms.TabPage()
        Me.btnDeleteCCSPaymentsRecord = New System.Windows.Forms.Button()
        Me.btnResummariseAccountSummary = New System.Windows.Forms.Button()
        Me.btnDeleteAllCCSEnrolments = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.txtRemovePaymentForYW = New System.Windows.Forms.TextBox()
        Me.btnDeletePaymentsForSingleWeek = New System.Windows.Forms.Button()
        Me.lblDeleteCCSPaymentsStatusReport = New System.Windows.Forms.Label()
        Me.btnDeleteAllThePayments = New System.Windows.Forms.Button()
        Me.tabKindyHub = New System.Windows.Forms.TabPage()
        Me.butRefreshChildren = New System.Windows.Forms.Button()
        Me.butUpdateKindyHub = New System.Windows.Forms.Button()
        Me.GridEX1 = New Janus.Windows.GridEX.GridEX()
        Me.lblGlobalLabel = New System.Windows.Forms.Label()
        Me.pgbGlobal = New System.Windows.Forms.ProgressBar()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.UcDatabaseCleanupRoutines1 = New ucDatabaseCleanupRoutines()
        Me.TabControl1.SuspendLayout()
        Me.tpDatabaseCleanup.SuspendLayout()
        Me.tpDatabaseCleanupOld.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPageCompareWithBackup.SuspendLayout()
        Me.tpSuperCoolTab.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tabKindyHub.SuspendLayout()
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'butStart
        '
        Me.butStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butStart.Location = New System.Drawing.Point(6, 399)
        Me.butStart.Name = "butStart"
        Me.butStart.Size = New System.Drawing.Size(120, 32)
        Me.butStart.TabIndex = 1
        Me.butStart.Text = "Start"
        Me.butStart.UseVisualStyleBackColor = True
        '
        'chkChildren
        '
        Me.chkChildren.AutoSize = True
        Me.chkChildren.Location = New System.Drawing.Point(9, 33)
        Me.chkChildren.Name = "chkChildren"
        Me.chkChildren.Size = New System.Drawing.Size(70, 17)
        Me.chkChildren.TabIndex = 7
        Me.chkChildren.Text = "Children"
        Me.chkChildren.UseVisualStyleBackColor = True
        '
        'pgbChildren
        '
        Me.pgbChildren.Location = New System.Drawing.Point(245, 35)
        Me.pgbChildren.Name = "pgbChildren"
        Me.pgbChildren.Size = New System.Drawing.Size(202, 13)
        Me.pgbChildren.TabIndex = 8
        '
        'lblChildsName
        '
        Me.lblChildsName.AutoSize = True
        Me.lblChildsName.Location = New System.Drawing.Point(453, 35)
        Me.lblChildsName.Name = "lblChildsName"
        Me.lblChildsName.Size = New System.Drawing.Size(71, 13)
        Me.lblChildsName.TabIndex = 9
        Me.lblChildsName.Text = "Childs Name"
        '
        'chkCompact
        '
        Me.chkCompact.AutoSize = True
        Me.chkCompact.Location = New System.Drawing.Point(152, 408)
        Me.chkCompact.Name = "chkCompact"
        Me.chkCompact.Size = New System.Drawing.Size(122, 17)
        Me.chkCompact.TabIndex = 11
        Me.chkCompact.Text = "Compact Database"
        Me.chkCompact.UseVisualStyleBackColor = True
        Me.chkCompact.Visible = False
        '
        'pgdTransaction
        '
        Me.pgdTransaction.Location = New System.Drawing.Point(245, 92)
        Me.pgdTransaction.Name = "pgdTransaction"
        Me.pgdTransaction.Size = New System.Drawing.Size(202, 13)
        Me.pgdTransaction.TabIndex = 19
        '
        'chkTransactions
        '
        Me.chkTransactions.AutoSize = True
        Me.chkTransactions.Location = New System.Drawing.Point(9, 90)
        Me.chkTransactions.Name = "chkTransactions"
        Me.chkTransactions.Size = New System.Drawing.Size(90, 17)
        Me.chkTransactions.TabIndex = 18
        Me.chkTransactions.Text = "Transactions"
        Me.chkTransactions.UseVisualStyleBackColor = True
        '
        'pgbReceipts
        '
        Me.pgbReceipts.Location = New System.Drawing.Point(245, 130)
        Me.pgbReceipts.Name = "pgbReceipts"
        Me.pgbReceipts.Size = New System.Drawing.Size(202, 13)
        Me.pgbReceipts.TabIndex = 21
        '
        'chkReceipts
        '
        Me.chkReceipts.AutoSize = True
        Me.chkReceipts.Location = New System.Drawing.Point(9, 128)
        Me.chkReceipts.Name = "chkReceipts"
        Me.chkReceipts.Size = New System.Drawing.Size(69, 17)
        Me.chkReceipts.TabIndex = 20
        Me.chkReceipts.Text = "Receipts"
        Me.chkReceipts.UseVisualStyleBackColor = True
        '
        'pgbCCBSummary
        '
        Me.pgbCCBSummary.Location = New System.Drawing.Point(245, 111)
        Me.pgbCCBSummary.Name = "pgbCCBSummary"
        Me.pgbCCBSummary.Size = New System.Drawing.Size(202, 13)
        Me.pgbCCBSummary.TabIndex = 23
        '
        'chkCCBSummary
        '
        Me.chkCCBSummary.AutoSize = True
        Me.chkCCBSummary.Location = New System.Drawing.Point(9, 109)
        Me.chkCCBSummary.Name = "chkCCBSummary"
        Me.chkCCBSummary.Size = New System.Drawing.Size(72, 17)
        Me.chkCCBSummary.TabIndex = 22
        Me.chkCCBSummary.Text = "Summary"
        Me.chkCCBSummary.UseVisualStyleBackColor = True
        '
        'lblTransactions
        '
        Me.lblTransactions.AutoSize = True
        Me.lblTransactions.Location = New System.Drawing.Point(453, 92)
        Me.lblTransactions.Name = "lblTransactions"
        Me.lblTransactions.Size = New System.Drawing.Size(55, 13)
        Me.lblTransactions.TabIndex = 24
        Me.lblTransactions.Text = "#Records"
        '
        'lblCCBSummary
        '
        Me.lblCCBSummary.AutoSize = True
        Me.lblCCBSummary.Location = New System.Drawing.Point(453, 111)
        Me.lblCCBSummary.Name = "lblCCBSummary"
        Me.lblCCBSummary.Size = New System.Drawing.Size(55, 13)
        Me.lblCCBSummary.TabIndex = 25
        Me.lblCCBSummary.Text = "#Records"
        '
        'pgbEziDebit
        '
        Me.pgbEziDebit.Location = New System.Drawing.Point(245, 294)
        Me.pgbEziDebit.Name = "pgbEziDebit"
        Me.pgbEziDebit.Size = New System.Drawing.Size(202, 13)
        Me.pgbEziDebit.TabIndex = 27
        '
        'chkEziDebit
        '
        Me.chkEziDebit.AutoSize = True
        Me.chkEziDebit.Location = New System.Drawing.Point(9, 292)
        Me.chkEziDebit.Name = "chkEziDebit"
        Me.chkEziDebit.Size = New System.Drawing.Size(170, 17)
        Me.chkEziDebit.TabIndex = 26
        Me.chkEziDebit.Text = "Ezi Debit Table (Family Guid)"
        Me.chkEziDebit.UseVisualStyleBackColor = True
        '
        'lblFamilyName
        '
        Me.lblFamilyName.AutoSize = True
        Me.lblFamilyName.Location = New System.Drawing.Point(453, 16)
        Me.lblFamilyName.Name = "lblFamilyName"
        Me.lblFamilyName.Size = New System.Drawing.Size(71, 13)
        Me.lblFamilyName.TabIndex = 30
        Me.lblFamilyName.Text = "Family Name"
        '
        'pgbFamilies
        '
        Me.pgbFamilies.Location = New System.Drawing.Point(245, 16)
        Me.pgbFamilies.Name = "pgbFamilies"
        Me.pgbFamilies.Size = New System.Drawing.Size(202, 13)
        Me.pgbFamilies.TabIndex = 29
        '
        'chkFamilies
        '
        Me.chkFamilies.AutoSize = True
        Me.chkFamilies.Location = New System.Drawing.Point(9, 14)
        Me.chkFamilies.Name = "chkFamilies"
        Me.chkFamilies.Size = New System.Drawing.Size(67, 17)
        Me.chkFamilies.TabIndex = 28
        Me.chkFamilies.Text = "Families"
        Me.chkFamilies.UseVisualStyleBackColor = True
        '
        'chkClassifications
        '
        Me.chkClassifications.AutoSize = True
        Me.chkClassifications.Location = New System.Drawing.Point(9, 52)
        Me.chkClassifications.Name = "chkClassifications"
        Me.chkClassifications.Size = New System.Drawing.Size(99, 17)
        Me.chkClassifications.TabIndex = 31
        Me.chkClassifications.Text = "Classifications"
        Me.chkClassifications.UseVisualStyleBackColor = True
        '
        'pgbClassifications
        '
        Me.pgbClassifications.Location = New System.Drawing.Point(245, 54)
        Me.pgbClassifications.Name = "pgbClassifications"
        Me.pgbClassifications.Size = New System.Drawing.Size(202, 13)
        Me.pgbClassifications.TabIndex = 32
        '
        'lblClassifications
        '
        Me.lblClassifications.AutoSize = True
        Me.lblClassifications.Location = New System.Drawing.Point(453, 54)
        Me.lblClassifications.Name = "lblClassifications"
        Me.lblClassifications.Size = New System.Drawing.Size(80, 13)
        Me.lblClassifications.TabIndex = 33
        Me.lblClassifications.Text = "Classifications"
        '
        'lblSessions
        '
        Me.lblSessions.AutoSize = True
        Me.lblSessions.Location = New System.Drawing.Point(453, 73)
        Me.lblSessions.Name = "lblSessions"
        Me.lblSessions.Size = New System.Drawing.Size(51, 13)
        Me.lblSessions.TabIndex = 36
        Me.lblSessions.Text = "Sessions"
        '
        'pgbSessions
        '
        Me.pgbSessions.Location = New System.Drawing.Point(245, 73)
        Me.pgbSessions.Name = "pgbSessions"
        Me.pgbSessions.Size = New System.Drawing.Size(202, 13)
        Me.pgbSessions.TabIndex = 35
        '
        'chkSessions
        '
        Me.chkSessions.AutoSize = True
        Me.chkSessions.Location = New System.Drawing.Point(9, 71)
        Me.chkSessions.Name = "chkSessions"
        Me.chkSessions.Size = New System.Drawing.Size(70, 17)
        Me.chkSessions.TabIndex = 34
        Me.chkSessions.Text = "Sessions"
        Me.chkSessions.UseVisualStyleBackColor = True
        '
        'lblRefunds
        '
        Me.lblRefunds.AutoSize = True
        Me.lblRefunds.Location = New System.Drawing.Point(453, 149)
        Me.lblRefunds.Name = "lblRefunds"
        Me.lblRefunds.Size = New System.Drawing.Size(50, 13)
        Me.lblRefunds.TabIndex = 39
        Me.lblRefunds.Text = "Refunds"
        '
        'pgbRefunds
        '
        Me.pgbRefunds.Location = New System.Drawing.Point(245, 149)
        Me.pgbRefunds.Name = "pgbRefunds"
        Me.pgbRefunds.Size = New System.Drawing.Size(202, 13)
        Me.pgbRefunds.TabIndex = 38
        '
        'chkRefunds
        '
        Me.chkRefunds.AutoSize = True
        Me.chkRefunds.Location = New System.Drawing.Point(9, 147)
        Me.chkRefunds.Name = "chkRefunds"
        Me.chkRefunds.Size = New System.Drawing.Size(69, 17)
        Me.chkRefunds.TabIndex = 37
        Me.chkRefunds.Text = "Refunds"
        Me.chkRefunds.UseVisualStyleBackColor = True
        '
        'lblReceipts
        '
        Me.lblReceipts.AutoSize = True
        Me.lblReceipts.Location = New System.Drawing.Point(453, 130)
        Me.lblReceipts.Name = "lblReceipts"
        Me.lblReceipts.Size = New System.Drawing.Size(55, 13)
        Me.lblReceipts.TabIndex = 41
        Me.lblReceipts.Text = "#Records"
        '
        'butCreateDemoData
        '
        Me.butCreateDemoData.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butCreateDemoData.Location = New System.Drawing.Point(16, 481)
        Me.butCreateDemoData.Name = "butCreateDemoData"
        Me.butCreateDemoData.Size = New System.Drawing.Size(174, 23)
        Me.butCreateDemoData.TabIndex = 42
        Me.butCreateDemoData.Text = "Create Demo Data"
        Me.butCreateDemoData.UseVisualStyleBackColor = True
        Me.butCreateDemoData.Visible = False
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(630, 87)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(57, 22)
        Me.txtYearWeek.TabIndex = 43
        Me.txtYearWeek.Visible = False
        '
        'lblStartYearWeek
        '
        Me.lblStartYearWeek.AutoSize = True
        Me.lblStartYearWeek.Location = New System.Drawing.Point(527, 92)
        Me.lblStartYearWeek.Name = "lblStartYearWeek"
        Me.lblStartYearWeek.Size = New System.Drawing.Size(86, 13)
        Me.lblStartYearWeek.TabIndex = 44
        Me.lblStartYearWeek.Text = "Start Year Week"
        Me.lblStartYearWeek.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpDatabaseCleanup)
        Me.TabControl1.Controls.Add(Me.tpDatabaseCleanupOld)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPageCompareWithBackup)
        Me.TabControl1.Controls.Add(Me.tpSuperCoolTab)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.tabKindyHub)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(809, 463)
        Me.TabControl1.TabIndex = 45
        '
        'tpDatabaseCleanup
        '
        Me.tpDatabaseCleanup.Controls.Add(Me.UcDatabaseCleanupRoutines1)
        Me.tpDatabaseCleanup.Location = New System.Drawing.Point(4, 22)
        Me.tpDatabaseCleanup.Name = "tpDatabaseCleanup"
        Me.tpDatabaseCleanup.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDatabaseCleanup.Size = New System.Drawing.Size(801, 437)
        Me.tpDatabaseCleanup.TabIndex = 5
        Me.tpDatabaseCleanup.Text = "Database Cleanup"
        Me.tpDatabaseCleanup.UseVisualStyleBackColor = True
        '
        'tpDatabaseCleanupOld
        '
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblCheckNewGuids)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkNewGuidFields)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbNewGuidFields)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblCCSPayments)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkCCSPayments)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbCCSPayments)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkEziDebit)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbEziDebit)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblInclusionSupportStatus)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pbarInclusionSupport)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkInclusionSupport)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblListStatus)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbList)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkLists)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblEnrolmentsStatus)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.dgvDuplicated)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbEnrolments)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkEnrolments)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblBookings)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbBookings)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkBookings)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblBookingsTemplate)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbBookingsTemplate)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkBookingsTemple)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblStartYearWeek)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.butStart)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.txtYearWeek)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkChildren)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbChildren)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblReceipts)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblChildsName)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkCompact)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblRefunds)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbRefunds)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkRefunds)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkTransactions)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblSessions)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgdTransaction)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbSessions)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkReceipts)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkSessions)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbReceipts)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblClassifications)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkCCBSummary)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbClassifications)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbCCBSummary)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkClassifications)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblTransactions)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblFamilyName)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.lblCCBSummary)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.pgbFamilies)
        Me.tpDatabaseCleanupOld.Controls.Add(Me.chkFamilies)
        Me.tpDatabaseCleanupOld.Location = New System.Drawing.Point(4, 22)
        Me.tpDatabaseCleanupOld.Name = "tpDatabaseCleanupOld"
        Me.tpDatabaseCleanupOld.Padding = New System.Windows.Forms.Padding(3)
        Me.tpDatabaseCleanupOld.Size = New System.Drawing.Size(801, 437)
        Me.tpDatabaseCleanupOld.TabIndex = 0
        Me.tpDatabaseCleanupOld.Text = "Database Cleanup (Old)"
        Me.tpDatabaseCleanupOld.UseVisualStyleBackColor = True
        '
        'lblCheckNewGuids
        '
        Me.lblCheckNewGuids.Location = New System.Drawing.Point(449, 340)
        Me.lblCheckNewGuids.Name = "lblCheckNewGuids"
        Me.lblCheckNewGuids.Size = New System.Drawing.Size(346, 22)
        Me.lblCheckNewGuids.TabIndex = 65
        '
        'chkNewGuidFields
        '
        Me.chkNewGuidFields.AutoSize = True
        Me.chkNewGuidFields.Location = New System.Drawing.Point(9, 339)
        Me.chkNewGuidFields.Name = "chkNewGuidFields"
        Me.chkNewGuidFields.Size = New System.Drawing.Size(91, 17)
        Me.chkNewGuidFields.TabIndex = 63
        Me.chkNewGuidFields.Text = "Prep for Km7"
        Me.chkNewGuidFields.UseVisualStyleBackColor = True
        '
        'pgbNewGuidFields
        '
        Me.pgbNewGuidFields.Location = New System.Drawing.Point(245, 341)
        Me.pgbNewGuidFields.Name = "pgbNewGuidFields"
        Me.pgbNewGuidFields.Size = New System.Drawing.Size(202, 13)
        Me.pgbNewGuidFields.TabIndex = 64
        '
        'lblCCSPayments
        '
        Me.lblCCSPayments.Location = New System.Drawing.Point(449, 316)
        Me.lblCCSPayments.Name = "lblCCSPayments"
        Me.lblCCSPayments.Size = New System.Drawing.Size(346, 22)
        Me.lblCCSPayments.TabIndex = 62
        '
        'chkCCSPayments
        '
        Me.chkCCSPayments.AutoSize = True
        Me.chkCCSPayments.Location = New System.Drawing.Point(9, 315)
        Me.chkCCSPayments.Name = "chkCCSPayments"
        Me.chkCCSPayments.Size = New System.Drawing.Size(161, 17)
        Me.chkCCSPayments.TabIndex = 60
        Me.chkCCSPayments.Text = "CCS Payments (duplicated)"
        Me.chkCCSPayments.UseVisualStyleBackColor = True
        '
        'pgbCCSPayments
        '
        Me.pgbCCSPayments.Location = New System.Drawing.Point(245, 317)
        Me.pgbCCSPayments.Name = "pgbCCSPayments"
        Me.pgbCCSPayments.Size = New System.Drawing.Size(202, 13)
        Me.pgbCCSPayments.TabIndex = 61
        '
        'lblInclusionSupportStatus
        '
        Me.lblInclusionSupportStatus.AutoSize = True
        Me.lblInclusionSupportStatus.Location = New System.Drawing.Point(453, 271)
        Me.lblInclusionSupportStatus.Name = "lblInclusionSupportStatus"
        Me.lblInclusionSupportStatus.Size = New System.Drawing.Size(70, 13)
        Me.lblInclusionSupportStatus.TabIndex = 59
        Me.lblInclusionSupportStatus.Text = "IS Transition"
        '
        'pbarInclusionSupport
        '
        Me.pbarInclusionSupport.Location = New System.Drawing.Point(245, 271)
        Me.pbarInclusionSupport.Name = "pbarInclusionSupport"
        Me.pbarInclusionSupport.Size = New System.Drawing.Size(202, 13)
        Me.pbarInclusionSupport.TabIndex = 58
        '
        'chkInclusionSupport
        '
        Me.chkInclusionSupport.AutoSize = True
        Me.chkInclusionSupport.Location = New System.Drawing.Point(9, 269)
        Me.chkInclusionSupport.Name = "chkInclusionSupport"
        Me.chkInclusionSupport.Size = New System.Drawing.Size(141, 17)
        Me.chkInclusionSupport.TabIndex = 57
        Me.chkInclusionSupport.Text = "CCS Inclusion Support"
        Me.chkInclusionSupport.UseVisualStyleBackColor = True
        '
        'lblListStatus
        '
        Me.lblListStatus.AutoSize = True
        Me.lblListStatus.Location = New System.Drawing.Point(453, 248)
        Me.lblListStatus.Name = "lblListStatus"
        Me.lblListStatus.Size = New System.Drawing.Size(24, 13)
        Me.lblListStatus.TabIndex = 56
        Me.lblListStatus.Text = "List"
        '
        'pgbList
        '
        Me.pgbList.Location = New System.Drawing.Point(245, 248)
        Me.pgbList.Name = "pgbList"
        Me.pgbList.Size = New System.Drawing.Size(202, 13)
        Me.pgbList.TabIndex = 55
        '
        'chkLists
        '
        Me.chkLists.AutoSize = True
        Me.chkLists.Location = New System.Drawing.Point(9, 246)
        Me.chkLists.Name = "chkLists"
        Me.chkLists.Size = New System.Drawing.Size(43, 17)
        Me.chkLists.TabIndex = 54
        Me.chkLists.Text = "List"
        Me.chkLists.UseVisualStyleBackColor = True
        '
        'lblEnrolmentsStatus
        '
        Me.lblEnrolmentsStatus.AutoSize = True
        Me.lblEnrolmentsStatus.Location = New System.Drawing.Point(453, 220)
        Me.lblEnrolmentsStatus.Name = "lblEnrolmentsStatus"
        Me.lblEnrolmentsStatus.Size = New System.Drawing.Size(65, 13)
        Me.lblEnrolmentsStatus.TabIndex = 53
        Me.lblEnrolmentsStatus.Text = "Enrolments"
        '
        'dgvDuplicated
        '
        Me.dgvDuplicated.AllowUserToAddRows = False
        Me.dgvDuplicated.ColumnHeadersVisible = False
        Me.dgvDuplicated.Columns.Add("Duplicated", "Duplicated")
        Me.dgvDuplicated.Columns(0).AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvDuplicated.Location = New System.Drawing.Point(600, 120)
        Me.dgvDuplicated.Name = "dgvDuplicated"
        Me.dgvDuplicated.ReadOnly = True
        Me.dgvDuplicated.RowHeadersVisible = False
        Me.dgvDuplicated.Size = New System.Drawing.Size(195, 180)
        Me.dgvDuplicated.TabIndex = 60
        '
        'pgbEnrolments
        '
        Me.pgbEnrolments.Location = New System.Drawing.Point(245, 220)
        Me.pgbEnrolments.Name = "pgbEnrolments"
        Me.pgbEnrolments.Size = New System.Drawing.Size(202, 13)
        Me.pgbEnrolments.TabIndex = 52
        '
        'chkEnrolments
        '
        Me.chkEnrolments.AutoSize = True
        Me.chkEnrolments.Location = New System.Drawing.Point(9, 218)
        Me.chkEnrolments.Name = "chkEnrolments"
        Me.chkEnrolments.Size = New System.Drawing.Size(107, 17)
        Me.chkEnrolments.TabIndex = 51
        Me.chkEnrolments.Text = "CCS Enrolments"
        Me.chkEnrolments.UseVisualStyleBackColor = True
        '
        'lblBookings
        '
        Me.lblBookings.AutoSize = True
        Me.lblBookings.Location = New System.Drawing.Point(453, 199)
        Me.lblBookings.Name = "lblBookings"
        Me.lblBookings.Size = New System.Drawing.Size(55, 13)
        Me.lblBookings.TabIndex = 50
        Me.lblBookings.Text = "Bookings"
        '
        'pgbBookings
        '
        Me.pgbBookings.Location = New System.Drawing.Point(245, 199)
        Me.pgbBookings.Name = "pgbBookings"
        Me.pgbBookings.Size = New System.Drawing.Size(202, 13)
        Me.pgbBookings.TabIndex = 49
        '
        'chkBookings
        '
        Me.chkBookings.AutoSize = True
        Me.chkBookings.Location = New System.Drawing.Point(9, 197)
        Me.chkBookings.Name = "chkBookings"
        Me.chkBookings.Size = New System.Drawing.Size(113, 17)
        Me.chkBookings.TabIndex = 48
        Me.chkBookings.Text = "CCS Transactions"
        Me.chkBookings.UseVisualStyleBackColor = True
        '
        'lblBookingsTemplate
        '
        Me.lblBookingsTemplate.AutoSize = True
        Me.lblBookingsTemplate.Location = New System.Drawing.Point(453, 168)
        Me.lblBookingsTemplate.Name = "lblBookingsTemplate"
        Me.lblBookingsTemplate.Size = New System.Drawing.Size(104, 13)
        Me.lblBookingsTemplate.TabIndex = 47
        Me.lblBookingsTemplate.Text = "Bookings Template"
        '
        'pgbBookingsTemplate
        '
        Me.pgbBookingsTemplate.Location = New System.Drawing.Point(245, 168)
        Me.pgbBookingsTemplate.Name = "pgbBookingsTemplate"
        Me.pgbBookingsTemplate.Size = New System.Drawing.Size(202, 13)
        Me.pgbBookingsTemplate.TabIndex = 46
        '
        'chkBookingsTemple
        '
        Me.chkBookingsTemple.AutoSize = True
        Me.chkBookingsTemple.Location = New System.Drawing.Point(9, 166)
        Me.chkBookingsTemple.Name = "chkBookingsTemple"
        Me.chkBookingsTemple.Size = New System.Drawing.Size(123, 17)
        Me.chkBookingsTemple.TabIndex = 45
        Me.chkBookingsTemple.Text = "Bookings Template"
        Me.chkBookingsTemple.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblTransactionCheckStartWeek)
        Me.TabPage2.Controls.Add(Me.lblTransactionsCheck)
        Me.TabPage2.Controls.Add(Me.lblClassificationsCheck)
        Me.TabPage2.Controls.Add(Me.lblSessionsCheck)
        Me.TabPage2.Controls.Add(Me.lblChildrenCheck)
        Me.TabPage2.Controls.Add(Me.lblFamiliesCheck)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.btnStartIdCheck)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(801, 437)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "IDs Check for Kiosk"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblTransactionCheckStartWeek
        '
        Me.lblTransactionCheckStartWeek.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransactionCheckStartWeek.Location = New System.Drawing.Point(606, 140)
        Me.lblTransactionCheckStartWeek.Name = "lblTransactionCheckStartWeek"
        Me.lblTransactionCheckStartWeek.Size = New System.Drawing.Size(150, 21)
        Me.lblTransactionCheckStartWeek.TabIndex = 11
        Me.lblTransactionCheckStartWeek.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTransactionsCheck
        '
        Me.lblTransactionsCheck.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTransactionsCheck.Location = New System.Drawing.Point(605, 105)
        Me.lblTransactionsCheck.Name = "lblTransactionsCheck"
        Me.lblTransactionsCheck.Size = New System.Drawing.Size(150, 35)
        Me.lblTransactionsCheck.TabIndex = 10
        Me.lblTransactionsCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClassificationsCheck
        '
        Me.lblClassificationsCheck.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblClassificationsCheck.Location = New System.Drawing.Point(449, 105)
        Me.lblClassificationsCheck.Name = "lblClassificationsCheck"
        Me.lblClassificationsCheck.Size = New System.Drawing.Size(150, 35)
        Me.lblClassificationsCheck.TabIndex = 9
        Me.lblClassificationsCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSessionsCheck
        '
        Me.lblSessionsCheck.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSessionsCheck.Location = New System.Drawing.Point(293, 105)
        Me.lblSessionsCheck.Name = "lblSessionsCheck"
        Me.lblSessionsCheck.Size = New System.Drawing.Size(150, 35)
        Me.lblSessionsCheck.TabIndex = 8
        Me.lblSessionsCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChildrenCheck
        '
        Me.lblChildrenCheck.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChildrenCheck.Location = New System.Drawing.Point(152, 105)
        Me.lblChildrenCheck.Name = "lblChildrenCheck"
        Me.lblChildrenCheck.Size = New System.Drawing.Size(150, 35)
        Me.lblChildrenCheck.TabIndex = 7
        Me.lblChildrenCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFamiliesCheck
        '
        Me.lblFamiliesCheck.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFamiliesCheck.Location = New System.Drawing.Point(4, 105)
        Me.lblFamiliesCheck.Name = "lblFamiliesCheck"
        Me.lblFamiliesCheck.Size = New System.Drawing.Size(150, 35)
        Me.lblFamiliesCheck.TabIndex = 6
        Me.lblFamiliesCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(605, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 21)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Transactions"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(449, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 21)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Classifications"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(293, 76)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 21)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Sessions"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(152, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 21)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Children"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Families"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnStartIdCheck
        '
        Me.btnStartIdCheck.Font = New System.Drawing.Font("Segoe UI Semibold", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStartIdCheck.Location = New System.Drawing.Point(300, 19)
        Me.btnStartIdCheck.Name = "btnStartIdCheck"
        Me.btnStartIdCheck.Size = New System.Drawing.Size(160, 36)
        Me.btnStartIdCheck.TabIndex = 0
        Me.btnStartIdCheck.Text = "Start Checking"
        Me.btnStartIdCheck.UseVisualStyleBackColor = True
        '
        'TabPageCompareWithBackup
        '
        Me.TabPageCompareWithBackup.Controls.Add(Me.butNewDatabase)
        Me.TabPageCompareWithBackup.Controls.Add(Me.txtDestinationDatabase)
        Me.TabPageCompareWithBackup.Controls.Add(Me.txtOriginalDatabase)
        Me.TabPageCompareWithBackup.Controls.Add(Me.ListBox1)
        Me.TabPageCompareWithBackup.Controls.Add(Me.butStartTransfer)
        Me.TabPageCompareWithBackup.Controls.Add(Me.ProgressBar2)
        Me.TabPageCompareWithBackup.Controls.Add(Me.ProgressBar1)
        Me.TabPageCompareWithBackup.Controls.Add(Me.butOriginalDatabase)
        Me.TabPageCompareWithBackup.Controls.Add(Me.ListBox2)
        Me.TabPageCompareWithBackup.Location = New System.Drawing.Point(4, 22)
        Me.TabPageCompareWithBackup.Name = "TabPageCompareWithBackup"
        Me.TabPageCompareWithBackup.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageCompareWithBackup.Size = New System.Drawing.Size(801, 437)
        Me.TabPageCompareWithBackup.TabIndex = 2
        Me.TabPageCompareWithBackup.Text = "Data Transfer to New DB"
        Me.TabPageCompareWithBackup.UseVisualStyleBackColor = True
        '
        'butNewDatabase
        '
        Me.butNewDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butNewDatabase.Location = New System.Drawing.Point(11, 40)
        Me.butNewDatabase.Name = "butNewDatabase"
        Me.butNewDatabase.Size = New System.Drawing.Size(188, 24)
        Me.butNewDatabase.TabIndex = 22
        Me.butNewDatabase.Text = "Create New Tables"
        Me.butNewDatabase.UseVisualStyleBackColor = True
        '
        'txtDestinationDatabase
        '
        Me.txtDestinationDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtDestinationDatabase.Location = New System.Drawing.Point(205, 42)
        Me.txtDestinationDatabase.Name = "txtDestinationDatabase"
        Me.txtDestinationDatabase.Size = New System.Drawing.Size(344, 22)
        Me.txtDestinationDatabase.TabIndex = 20
        '
        'txtOriginalDatabase
        '
        Me.txtOriginalDatabase.Enabled = False
        Me.txtOriginalDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.txtOriginalDatabase.Location = New System.Drawing.Point(205, 9)
        Me.txtOriginalDatabase.Name = "txtOriginalDatabase"
        Me.txtOriginalDatabase.Size = New System.Drawing.Size(344, 22)
        Me.txtOriginalDatabase.TabIndex = 19
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(11, 130)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(230, 290)
        Me.ListBox1.TabIndex = 17
        '
        'butStartTransfer
        '
        Me.butStartTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.butStartTransfer.Location = New System.Drawing.Point(11, 70)
        Me.butStartTransfer.Name = "butStartTransfer"
        Me.butStartTransfer.Size = New System.Drawing.Size(188, 24)
        Me.butStartTransfer.TabIndex = 16
        Me.butStartTransfer.Text = "Start Data Transfer"
        Me.butStartTransfer.UseVisualStyleBackColor = True
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(308, 101)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(241, 23)
        Me.ProgressBar2.TabIndex = 24
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(11, 101)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(230, 23)
        Me.ProgressBar1.TabIndex = 23
        '
        'butOriginalDatabase
        '
        Me.butOriginalDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOriginalDatabase.Location = New System.Drawing.Point(11, 6)
        Me.butOriginalDatabase.Name = "butOriginalDatabase"
        Me.butOriginalDatabase.Size = New System.Drawing.Size(188, 28)
        Me.butOriginalDatabase.TabIndex = 21
        Me.butOriginalDatabase.Text = "Create New Database"
        Me.butOriginalDatabase.UseVisualStyleBackColor = True
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(303, 130)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(246, 290)
        Me.ListBox2.TabIndex = 18
        '
        'tpSuperCoolTab
        '
        Me.tpSuperCoolTab.Controls.Add(Me.btnDeleteCCSPaymentsRecord)
        Me.tpSuperCoolTab.Controls.Add(Me.btnResummariseAccountSummary)
        Me.tpSuperCoolTab.Controls.Add(Me.btnDeleteAllCCSEnrolments)
        Me.tpSuperCoolTab.Location = New System.Drawing.Point(4, 22)
        Me.tpSuperCoolTab.Name = "tpSuperCoolTab"
        Me.tpSuperCoolTab.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSuperCoolTab.Size = New System.Drawing.Size(801, 437)
        Me.tpSuperCoolTab.TabIndex = 3
        Me.tpSuperCoolTab.Text = "Super Cool Tab"
        Me.tpSuperCoolTab.UseVisualStyleBackColor = True
        '
        'btnDeleteCCSPaymentsRecord
        '
        Me.btnDeleteCCSPaymentsRecord.BackColor = System.Drawing.Color.PeachPuff
        Me.btnDeleteCCSPaymentsRecord.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteCCSPaymentsRecord.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteCCSPaymentsRecord.Location = New System.Drawing.Point(19, 143)
        Me.btnDeleteCCSPaymentsRecord.Name = "btnDeleteCCSPaymentsRecord"
        Me.btnDeleteCCSPaymentsRecord.Size = New System.Drawing.Size(186, 50)
        Me.btnDeleteCCSPaymentsRecord.TabIndex = 26
        Me.btnDeleteCCSPaymentsRecord.Text = "Delete CCS Payment Records"
        Me.btnDeleteCCSPaymentsRecord.UseVisualStyleBackColor = False
        '
        'btnResummariseAccountSummary
        '
        Me.btnResummariseAccountSummary.BackColor = System.Drawing.Color.LightCoral
        Me.btnResummariseAccountSummary.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnResummariseAccountSummary.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResummariseAccountSummary.Location = New System.Drawing.Point(19, 80)
        Me.btnResummariseAccountSummary.Name = "btnResummariseAccountSummary"
        Me.btnResummariseAccountSummary.Size = New System.Drawing.Size(186, 46)
        Me.btnResummariseAccountSummary.TabIndex = 25
        Me.btnResummariseAccountSummary.Text = "Resummarise Account Summary"
        Me.btnResummariseAccountSummary.UseVisualStyleBackColor = False
        '
        'btnDeleteAllCCSEnrolments
        '
        Me.btnDeleteAllCCSEnrolments.BackColor = System.Drawing.Color.Firebrick
        Me.btnDeleteAllCCSEnrolments.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeleteAllCCSEnrolments.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteAllCCSEnrolments.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.btnDeleteAllCCSEnrolments.Location = New System.Drawing.Point(19, 19)
        Me.btnDeleteAllCCSEnrolments.Name = "btnDeleteAllCCSEnrolments"
        Me.btnDeleteAllCCSEnrolments.Size = New System.Drawing.Size(186, 37)
        Me.btnDeleteAllCCSEnrolments.TabIndex = 0
        Me.btnDeleteAllCCSEnrolments.Text = "Delete ALL CCS Enrolments"
        Me.btnDeleteAllCCSEnrolments.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtRemovePaymentForYW)
        Me.TabPage3.Controls.Add(Me.btnDeletePaymentsForSingleWeek)
        Me.TabPage3.Controls.Add(Me.lblDeleteCCSPaymentsStatusReport)
        Me.TabPage3.Controls.Add(Me.lblDelTransactions)
        Me.TabPage3.Controls.Add(Me.lblReSummAccount)
        Me.TabPage3.Controls.Add(Me.btnDeleteAllThePayments)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(801, 437)
        Me.TabPage3.TabIndex = 4
        Me.TabPage3.Text = "Fix Government Mistakes"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'txtRemovePaymentForYW
        '
        Me.txtRemovePaymentForYW.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemovePaymentForYW.Location = New System.Drawing.Point(289, 120)
        Me.txtRemovePaymentForYW.Name = "txtRemovePaymentForYW"
        Me.txtRemovePaymentForYW.Size = New System.Drawing.Size(69, 29)
        Me.txtRemovePaymentForYW.TabIndex = 30
        '
        'btnDeletePaymentsForSingleWeek
        '
        Me.btnDeletePaymentsForSingleWeek.BackColor = System.Drawing.Color.LightCoral
        Me.btnDeletePaymentsForSingleWeek.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeletePaymentsForSingleWeek.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeletePaymentsForSingleWeek.Location = New System.Drawing.Point(16, 118)
        Me.btnDeletePaymentsForSingleWeek.Name = "btnDeletePaymentsForSingleWeek"
        Me.btnDeletePaymentsForSingleWeek.Size = New System.Drawing.Size(267, 31)
        Me.btnDeletePaymentsForSingleWeek.TabIndex = 29
        Me.btnDeletePaymentsForSingleWeek.Text = "Delete CCS Payments For Week No:"
        Me.btnDeletePaymentsForSingleWeek.UseVisualStyleBackColor = False
        '
        'lblDelTransactions
        '
        Me.lblDelTransactions.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDelTransactions.Location = New System.Drawing.Point(208, 160)
        Me.lblDelTransactions.Name = "lblDelTransactions"
        Me.lblDelTransactions.Size = New System.Drawing.Size(400, 25)
        Me.lblDelTransactions.TabIndex = 31
        '
        'lblReSummAccount
        '
        Me.lblReSummAccount.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReSummAccount.Location = New System.Drawing.Point(208, 190)
        Me.lblReSummAccount.Name = "lblReSummAccount"
        Me.lblReSummAccount.Size = New System.Drawing.Size(400, 25)
        Me.lblReSummAccount.TabIndex = 32
        '
        'lblDeleteCCSPaymentsStatusReport
        '
        Me.lblDeleteCCSPaymentsStatusReport.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeleteCCSPaymentsStatusReport.Location = New System.Drawing.Point(208, 18)
        Me.lblDeleteCCSPaymentsStatusReport.Name = "lblDeleteCCSPaymentsStatusReport"
        Me.lblDeleteCCSPaymentsStatusReport.Size = New System.Drawing.Size(587, 85)
        Me.lblDeleteCCSPaymentsStatusReport.TabIndex = 28
        '
        'btnDeleteAllThePayments
        '
        Me.btnDeleteAllThePayments.BackColor = System.Drawing.Color.LightCoral
        Me.btnDeleteAllThePayments.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDeleteAllThePayments.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeleteAllThePayments.Location = New System.Drawing.Point(16, 18)
        Me.btnDeleteAllThePayments.Name = "btnDeleteAllThePayments"
        Me.btnDeleteAllThePayments.Size = New System.Drawing.Size(186, 46)
        Me.btnDeleteAllThePayments.TabIndex = 27
        Me.btnDeleteAllThePayments.Text = "Delete All CCS Payments"
        Me.btnDeleteAllThePayments.UseVisualStyleBackColor = False
        '
        'tabKindyHub
        '
        Me.tabKindyHub.Controls.Add(Me.butRefreshChildren)
        Me.tabKindyHub.Controls.Add(Me.butUpdateKindyHub)
        Me.tabKindyHub.Controls.Add(Me.GridEX1)
        Me.tabKindyHub.Location = New System.Drawing.Point(4, 22)
        Me.tabKindyHub.Name = "tabKindyHub"
        Me.tabKindyHub.Padding = New System.Windows.Forms.Padding(3)
        Me.tabKindyHub.Size = New System.Drawing.Size(801, 437)
        Me.tabKindyHub.TabIndex = 6
        Me.tabKindyHub.Text = "Kindy Hub"
        Me.tabKindyHub.UseVisualStyleBackColor = True
        '
        'butRefreshChildren
        '
        Me.butRefreshChildren.Location = New System.Drawing.Point(22, 3)
        Me.butRefreshChildren.Name = "butRefreshChildren"
        Me.butRefreshChildren.Size = New System.Drawing.Size(105, 39)
        Me.butRefreshChildren.TabIndex = 6
        Me.butRefreshChildren.Text = "Refresh Grid"
        Me.butRefreshChildren.UseVisualStyleBackColor = True
        '
        'butUpdateKindyHub
        '
        Me.butUpdateKindyHub.Location = New System.Drawing.Point(496, 384)
        Me.butUpdateKindyHub.Name = "butUpdateKindyHub"
        Me.butUpdateKindyHub.Size = New System.Drawing.Size(117, 36)
        Me.butUpdateKindyHub.TabIndex = 5
        Me.butUpdateKindyHub.Text = "Update"
        Me.butUpdateKindyHub.UseVisualStyleBackColor = True
        '
        'GridEX1
        '
        Me.GridEX1.AllowColumnDrag = False
        Me.GridEX1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridEX1.BoundMode = Janus.Windows.GridEX.BoundMode.Bound
        GridEX1_DesignTimeLayout.LayoutString = resources.GetString("GridEX1_DesignTimeLayout.LayoutString")
        Me.GridEX1.DesignTimeLayout = GridEX1_DesignTimeLayout
        Me.GridEX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GridEX1.GroupByBoxVisible = False
        Me.GridEX1.Location = New System.Drawing.Point(22, 43)
        Me.GridEX1.Name = "GridEX1"
        Me.GridEX1.SelectionMode = Janus.Windows.GridEX.SelectionMode.MultipleSelection
        Me.GridEX1.Size = New System.Drawing.Size(468, 377)
        Me.GridEX1.TabIndex = 4
        '
        'lblGlobalLabel
        '
        Me.lblGlobalLabel.Location = New System.Drawing.Point(219, 507)
        Me.lblGlobalLabel.Name = "lblGlobalLabel"
        Me.lblGlobalLabel.Size = New System.Drawing.Size(602, 42)
        Me.lblGlobalLabel.TabIndex = 46
        Me.lblGlobalLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pgbGlobal
        '
        Me.pgbGlobal.Location = New System.Drawing.Point(222, 481)
        Me.pgbGlobal.Name = "pgbGlobal"
        Me.pgbGlobal.Size = New System.Drawing.Size(595, 23)
        Me.pgbGlobal.TabIndex = 47
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'UcDatabaseCleanupRoutines1
        '
        Me.UcDatabaseCleanupRoutines1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcDatabaseCleanupRoutines1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcDatabaseCleanupRoutines1.Location = New System.Drawing.Point(3, 3)
        Me.UcDatabaseCleanupRoutines1.Name = "UcDatabaseCleanupRoutines1"
        Me.UcDatabaseCleanupRoutines1.Size = New System.Drawing.Size(795, 431)
        Me.UcDatabaseCleanupRoutines1.TabIndex = 0
        '
        'frmFileCleanup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(858, 565)
        Me.Controls.Add(Me.pgbGlobal)
        Me.Controls.Add(Me.lblGlobalLabel)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.butCreateDemoData)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmFileCleanup"
        Me.Text = "File Cleanup"
        Me.TabControl1.ResumeLayout(False)
        Me.tpDatabaseCleanup.ResumeLayout(False)
        Me.tpDatabaseCleanupOld.ResumeLayout(False)
        Me.tpDatabaseCleanupOld.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPageCompareWithBackup.ResumeLayout(False)
        Me.TabPageCompareWithBackup.PerformLayout()
        Me.tpSuperCoolTab.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.tabKindyHub.ResumeLayout(False)
        CType(Me.GridEX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents dgvDuplicated As System.Windows.Forms.DataGridView
    Friend WithEvents lblDelTransactions As System.Windows.Forms.Label
    Friend WithEvents lblReSummAccount As System.Windows.Forms.Label

End Class
