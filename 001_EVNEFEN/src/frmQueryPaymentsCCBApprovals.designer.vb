<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueryPaymentsCCBApprovals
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQueryPaymentsCCBApprovals))
        Me.butDownloadPayments = New System.Windows.Forms.Button()
        Me.lvPayments = New System.Windows.Forms.ListView()
        Me.chWeekEndingDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chChild = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chClearingNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chProcessingDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chDatePaid = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chGSTExclusiveAmount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chCCBApprovalID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chPaymentType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chPaymentOrRefund = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chRemittanceDescription = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chEnrolmentID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chAttendanceID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chPayeeID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chFinancialYear = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chInvoiceNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chOrganisationInvoiceNumber = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chOffsetIndicator = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chChildID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.chFamilyID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.txtEndingDate = New System.Windows.Forms.TextBox()
        Me.lblWeekEndingDate = New System.Windows.Forms.Label()
        Me.butUpdate = New System.Windows.Forms.Button()
        Me.butCurrentPayments = New System.Windows.Forms.Button()
        Me.txtYearWeek = New System.Windows.Forms.TextBox()
        Me.lblYearWeek = New System.Windows.Forms.Label()
        Me.lblSelectedAmount = New System.Windows.Forms.Label()
        Me.lblRecordsProcessed = New System.Windows.Forms.Label()
        Me.butUpdateAllPayment = New System.Windows.Forms.Button()
        Me.txtYearWeek2 = New System.Windows.Forms.TextBox()
        Me.txtEndingDate2 = New System.Windows.Forms.TextBox()
        Me.lblWeekEndingDate2 = New System.Windows.Forms.Label()
        Me.lblYearWeek2 = New System.Windows.Forms.Label()
        Me.lblUpTo = New System.Windows.Forms.Label()
        Me.butRemitanceQuery = New System.Windows.Forms.Button()
        Me.chkIncEndWeek = New System.Windows.Forms.CheckBox()
        Me.btnSynchronizeAccounts = New System.Windows.Forms.Button()
        Me.progSyns = New System.Windows.Forms.ProgressBar()
        Me.lblISSPaymentMessage = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'butDownloadPayments
        '
        Me.butDownloadPayments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butDownloadPayments.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.butDownloadPayments.Location = New System.Drawing.Point(11, 312)
        Me.butDownloadPayments.Name = "butDownloadPayments"
        Me.butDownloadPayments.Size = New System.Drawing.Size(140, 40)
        Me.butDownloadPayments.TabIndex = 35
        Me.butDownloadPayments.Text = "Download Payments   From CCMS"
        Me.butDownloadPayments.UseVisualStyleBackColor = False
        '
        'lvPayments
        '
        Me.lvPayments.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvPayments.AllowColumnReorder = True
        Me.lvPayments.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvPayments.AutoArrange = False
        Me.lvPayments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chWeekEndingDate, Me.chChild, Me.chClearingNumber, Me.chProcessingDate, Me.chDatePaid, Me.chGSTExclusiveAmount, Me.chCCBApprovalID, Me.chPaymentType, Me.chPaymentOrRefund, Me.chRemittanceDescription, Me.chEnrolmentID, Me.chAttendanceID, Me.chPayeeID, Me.chFinancialYear, Me.chInvoiceNumber, Me.chOrganisationInvoiceNumber, Me.chOffsetIndicator, Me.chChildID, Me.chFamilyID})
        Me.lvPayments.FullRowSelect = True
        Me.lvPayments.GridLines = True
        Me.lvPayments.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lvPayments.Location = New System.Drawing.Point(12, 48)
        Me.lvPayments.Name = "lvPayments"
        Me.lvPayments.Size = New System.Drawing.Size(820, 238)
        Me.lvPayments.TabIndex = 36
        Me.lvPayments.UseCompatibleStateImageBehavior = False
        Me.lvPayments.View = System.Windows.Forms.View.Details
        '
        'chWeekEndingDate
        '
        Me.chWeekEndingDate.Text = "Week Ending"
        Me.chWeekEndingDate.Width = 90
        '
        'chChild
        '
        Me.chChild.Text = "Child"
        Me.chChild.Width = 180
        '
        'chClearingNumber
        '
        Me.chClearingNumber.Text = "Clearing Number"
        Me.chClearingNumber.Width = 120
        '
        'chProcessingDate
        '
        Me.chProcessingDate.Text = "Processed"
        Me.chProcessingDate.Width = 80
        '
        'chDatePaid
        '
        Me.chDatePaid.Text = "Paid"
        Me.chDatePaid.Width = 80
        '
        'chGSTExclusiveAmount
        '
        Me.chGSTExclusiveAmount.Text = "Amount"
        Me.chGSTExclusiveAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.chGSTExclusiveAmount.Width = 70
        '
        'chCCBApprovalID
        '
        Me.chCCBApprovalID.Text = "Approval ID"
        Me.chCCBApprovalID.Width = 100
        '
        'chPaymentType
        '
        Me.chPaymentType.Text = "Description"
        Me.chPaymentType.Width = 200
        '
        'chPaymentOrRefund
        '
        Me.chPaymentOrRefund.Text = "Type"
        Me.chPaymentOrRefund.Width = 120
        '
        'chRemittanceDescription
        '
        Me.chRemittanceDescription.Text = "RemittanceDescription"
        Me.chRemittanceDescription.Width = 200
        '
        'chEnrolmentID
        '
        Me.chEnrolmentID.Text = "Enrolment ID"
        Me.chEnrolmentID.Width = 150
        '
        'chAttendanceID
        '
        Me.chAttendanceID.Text = "AttendanceID"
        Me.chAttendanceID.Width = 130
        '
        'chPayeeID
        '
        Me.chPayeeID.Text = "PayeeID"
        Me.chPayeeID.Width = 0
        '
        'chFinancialYear
        '
        Me.chFinancialYear.Text = "Financial Yr"
        Me.chFinancialYear.Width = 85
        '
        'chInvoiceNumber
        '
        Me.chInvoiceNumber.Text = "InvoiceNumber"
        Me.chInvoiceNumber.Width = 0
        '
        'chOrganisationInvoiceNumber
        '
        Me.chOrganisationInvoiceNumber.Text = "OrganisationInvoiceNumber"
        Me.chOrganisationInvoiceNumber.Width = 0
        '
        'chOffsetIndicator
        '
        Me.chOffsetIndicator.Text = "OffsetIndicator"
        Me.chOffsetIndicator.Width = 0
        '
        'chChildID
        '
        Me.chChildID.Text = "Child ID"
        Me.chChildID.Width = 0
        '
        'chFamilyID
        '
        Me.chFamilyID.Text = "Fam ID"
        Me.chFamilyID.Width = 0
        '
        'txtEndingDate
        '
        Me.txtEndingDate.Location = New System.Drawing.Point(79, 20)
        Me.txtEndingDate.Name = "txtEndingDate"
        Me.txtEndingDate.Size = New System.Drawing.Size(77, 20)
        Me.txtEndingDate.TabIndex = 44
        '
        'lblWeekEndingDate
        '
        Me.lblWeekEndingDate.AutoSize = True
        Me.lblWeekEndingDate.Location = New System.Drawing.Point(79, 6)
        Me.lblWeekEndingDate.Name = "lblWeekEndingDate"
        Me.lblWeekEndingDate.Size = New System.Drawing.Size(72, 13)
        Me.lblWeekEndingDate.TabIndex = 45
        Me.lblWeekEndingDate.Text = "Week Ending"
        '
        'butUpdate
        '
        Me.butUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butUpdate.Location = New System.Drawing.Point(641, 312)
        Me.butUpdate.Name = "butUpdate"
        Me.butUpdate.Size = New System.Drawing.Size(140, 40)
        Me.butUpdate.TabIndex = 53
        Me.butUpdate.Text = "Update Accounts"
        Me.butUpdate.UseVisualStyleBackColor = True
        Me.butUpdate.Visible = False
        '
        'butCurrentPayments
        '
        Me.butCurrentPayments.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCurrentPayments.Location = New System.Drawing.Point(205, 312)
        Me.butCurrentPayments.Name = "butCurrentPayments"
        Me.butCurrentPayments.Size = New System.Drawing.Size(140, 40)
        Me.butCurrentPayments.TabIndex = 55
        Me.butCurrentPayments.Text = "Display Payments Already Downloaded"
        Me.butCurrentPayments.UseVisualStyleBackColor = True
        '
        'txtYearWeek
        '
        Me.txtYearWeek.Location = New System.Drawing.Point(18, 20)
        Me.txtYearWeek.Name = "txtYearWeek"
        Me.txtYearWeek.Size = New System.Drawing.Size(55, 20)
        Me.txtYearWeek.TabIndex = 43
        '
        'lblYearWeek
        '
        Me.lblYearWeek.AutoSize = True
        Me.lblYearWeek.Location = New System.Drawing.Point(12, 7)
        Me.lblYearWeek.Name = "lblYearWeek"
        Me.lblYearWeek.Size = New System.Drawing.Size(61, 13)
        Me.lblYearWeek.TabIndex = 42
        Me.lblYearWeek.Text = "Year Week"
        '
        'lblSelectedAmount
        '
        Me.lblSelectedAmount.Location = New System.Drawing.Point(487, 20)
        Me.lblSelectedAmount.Name = "lblSelectedAmount"
        Me.lblSelectedAmount.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblSelectedAmount.Size = New System.Drawing.Size(68, 20)
        Me.lblSelectedAmount.TabIndex = 56
        Me.lblSelectedAmount.Text = "Total"
        Me.lblSelectedAmount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRecordsProcessed
        '
        Me.lblRecordsProcessed.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRecordsProcessed.AutoSize = True
        Me.lblRecordsProcessed.Location = New System.Drawing.Point(388, 326)
        Me.lblRecordsProcessed.Name = "lblRecordsProcessed"
        Me.lblRecordsProcessed.Size = New System.Drawing.Size(100, 13)
        Me.lblRecordsProcessed.TabIndex = 58
        Me.lblRecordsProcessed.Text = "Records Processed"
        '
        'butUpdateAllPayment
        '
        Me.butUpdateAllPayment.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butUpdateAllPayment.Location = New System.Drawing.Point(789, 312)
        Me.butUpdateAllPayment.Name = "butUpdateAllPayment"
        Me.butUpdateAllPayment.Size = New System.Drawing.Size(43, 40)
        Me.butUpdateAllPayment.TabIndex = 59
        Me.butUpdateAllPayment.Text = "All"
        Me.butUpdateAllPayment.UseVisualStyleBackColor = True
        Me.butUpdateAllPayment.Visible = False
        '
        'txtYearWeek2
        '
        Me.txtYearWeek2.Location = New System.Drawing.Point(330, 20)
        Me.txtYearWeek2.Name = "txtYearWeek2"
        Me.txtYearWeek2.Size = New System.Drawing.Size(55, 20)
        Me.txtYearWeek2.TabIndex = 60
        Me.txtYearWeek2.Visible = False
        '
        'txtEndingDate2
        '
        Me.txtEndingDate2.Location = New System.Drawing.Point(391, 20)
        Me.txtEndingDate2.Name = "txtEndingDate2"
        Me.txtEndingDate2.Size = New System.Drawing.Size(77, 20)
        Me.txtEndingDate2.TabIndex = 61
        Me.txtEndingDate2.Visible = False
        '
        'lblWeekEndingDate2
        '
        Me.lblWeekEndingDate2.AutoSize = True
        Me.lblWeekEndingDate2.Location = New System.Drawing.Point(396, 4)
        Me.lblWeekEndingDate2.Name = "lblWeekEndingDate2"
        Me.lblWeekEndingDate2.Size = New System.Drawing.Size(72, 13)
        Me.lblWeekEndingDate2.TabIndex = 63
        Me.lblWeekEndingDate2.Text = "Week Ending"
        Me.lblWeekEndingDate2.Visible = False
        '
        'lblYearWeek2
        '
        Me.lblYearWeek2.AutoSize = True
        Me.lblYearWeek2.Location = New System.Drawing.Point(329, 5)
        Me.lblYearWeek2.Name = "lblYearWeek2"
        Me.lblYearWeek2.Size = New System.Drawing.Size(61, 13)
        Me.lblYearWeek2.TabIndex = 62
        Me.lblYearWeek2.Text = "Year Week"
        Me.lblYearWeek2.Visible = False
        '
        'lblUpTo
        '
        Me.lblUpTo.AutoSize = True
        Me.lblUpTo.Location = New System.Drawing.Point(287, 24)
        Me.lblUpTo.Name = "lblUpTo"
        Me.lblUpTo.Size = New System.Drawing.Size(37, 13)
        Me.lblUpTo.TabIndex = 64
        Me.lblUpTo.Text = "Up To"
        Me.lblUpTo.Visible = False
        '
        'butRemitanceQuery
        '
        Me.butRemitanceQuery.Location = New System.Drawing.Point(585, 3)
        Me.butRemitanceQuery.Name = "butRemitanceQuery"
        Me.butRemitanceQuery.Size = New System.Drawing.Size(77, 39)
        Me.butRemitanceQuery.TabIndex = 66
        Me.butRemitanceQuery.Text = "Remitance Query"
        Me.butRemitanceQuery.UseVisualStyleBackColor = True
        Me.butRemitanceQuery.Visible = False
        '
        'chkIncEndWeek
        '
        Me.chkIncEndWeek.AutoSize = True
        Me.chkIncEndWeek.Location = New System.Drawing.Point(162, 22)
        Me.chkIncEndWeek.Name = "chkIncEndWeek"
        Me.chkIncEndWeek.Size = New System.Drawing.Size(115, 17)
        Me.chkIncEndWeek.TabIndex = 67
        Me.chkIncEndWeek.Text = "Include End Week"
        Me.chkIncEndWeek.UseVisualStyleBackColor = True
        '
        'btnSynchronizeAccounts
        '
        Me.btnSynchronizeAccounts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSynchronizeAccounts.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.btnSynchronizeAccounts.Location = New System.Drawing.Point(494, 312)
        Me.btnSynchronizeAccounts.Name = "btnSynchronizeAccounts"
        Me.btnSynchronizeAccounts.Size = New System.Drawing.Size(140, 40)
        Me.btnSynchronizeAccounts.TabIndex = 68
        Me.btnSynchronizeAccounts.Text = "Syncronize Accounts"
        Me.btnSynchronizeAccounts.UseVisualStyleBackColor = False
        Me.btnSynchronizeAccounts.Visible = False
        '
        'progSyns
        '
        Me.progSyns.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.progSyns.Location = New System.Drawing.Point(29, 296)
        Me.progSyns.Name = "progSyns"
        Me.progSyns.Size = New System.Drawing.Size(316, 10)
        Me.progSyns.TabIndex = 69
        Me.progSyns.Visible = False
        '
        'lblISSPaymentMessage
        '
        Me.lblISSPaymentMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblISSPaymentMessage.AutoSize = True
        Me.lblISSPaymentMessage.Location = New System.Drawing.Point(388, 296)
        Me.lblISSPaymentMessage.Name = "lblISSPaymentMessage"
        Me.lblISSPaymentMessage.Size = New System.Drawing.Size(0, 13)
        Me.lblISSPaymentMessage.TabIndex = 70
        '
        'frmQueryPaymentsCCBApprovals
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(847, 357)
        Me.Controls.Add(Me.lblISSPaymentMessage)
        Me.Controls.Add(Me.progSyns)
        Me.Controls.Add(Me.btnSynchronizeAccounts)
        Me.Controls.Add(Me.chkIncEndWeek)
        Me.Controls.Add(Me.butRemitanceQuery)
        Me.Controls.Add(Me.lblUpTo)
        Me.Controls.Add(Me.lblWeekEndingDate2)
        Me.Controls.Add(Me.lblYearWeek2)
        Me.Controls.Add(Me.txtEndingDate2)
        Me.Controls.Add(Me.txtYearWeek2)
        Me.Controls.Add(Me.butUpdateAllPayment)
        Me.Controls.Add(Me.lblRecordsProcessed)
        Me.Controls.Add(Me.lblSelectedAmount)
        Me.Controls.Add(Me.butCurrentPayments)
        Me.Controls.Add(Me.butUpdate)
        Me.Controls.Add(Me.lblWeekEndingDate)
        Me.Controls.Add(Me.txtEndingDate)
        Me.Controls.Add(Me.lblYearWeek)
        Me.Controls.Add(Me.txtYearWeek)
        Me.Controls.Add(Me.lvPayments)
        Me.Controls.Add(Me.butDownloadPayments)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmQueryPaymentsCCBApprovals"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "Payments Received"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents butDownloadPayments As System.Windows.Forms.Button
    Friend WithEvents chWeekEndingDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvPayments As System.Windows.Forms.ListView
    Friend WithEvents chChild As System.Windows.Forms.ColumnHeader
    Friend WithEvents chPayeeID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chCCBApprovalID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chDatePaid As System.Windows.Forms.ColumnHeader
    Friend WithEvents chFinancialYear As System.Windows.Forms.ColumnHeader
    Friend WithEvents chInvoiceNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents chOrganisationInvoiceNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents chPaymentType As System.Windows.Forms.ColumnHeader
    Friend WithEvents chRemittanceDescription As System.Windows.Forms.ColumnHeader
    Friend WithEvents chProcessingDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents chGSTExclusiveAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents chPaymentOrRefund As System.Windows.Forms.ColumnHeader
    Friend WithEvents chOffsetIndicator As System.Windows.Forms.ColumnHeader
    Friend WithEvents chEnrolmentID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chAttendanceID As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtEndingDate As System.Windows.Forms.TextBox
    Friend WithEvents lblWeekEndingDate As System.Windows.Forms.Label
    Friend WithEvents butUpdate As System.Windows.Forms.Button
    Friend WithEvents butCurrentPayments As System.Windows.Forms.Button
    Friend WithEvents txtYearWeek As System.Windows.Forms.TextBox
    Friend WithEvents lblYearWeek As System.Windows.Forms.Label
    Friend WithEvents lblSelectedAmount As System.Windows.Forms.Label
    Friend WithEvents chChildID As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblRecordsProcessed As System.Windows.Forms.Label
    Friend WithEvents chClearingNumber As System.Windows.Forms.ColumnHeader
    Friend WithEvents chFamilyID As System.Windows.Forms.ColumnHeader
    Friend WithEvents butUpdateAllPayment As System.Windows.Forms.Button
    Friend WithEvents txtYearWeek2 As System.Windows.Forms.TextBox
    Friend WithEvents txtEndingDate2 As System.Windows.Forms.TextBox
    Friend WithEvents lblWeekEndingDate2 As System.Windows.Forms.Label
    Friend WithEvents lblYearWeek2 As System.Windows.Forms.Label
    Friend WithEvents lblUpTo As System.Windows.Forms.Label
    Friend WithEvents butRemitanceQuery As System.Windows.Forms.Button
    Friend WithEvents chkIncEndWeek As System.Windows.Forms.CheckBox
    Friend WithEvents btnSynchronizeAccounts As System.Windows.Forms.Button
    Friend WithEvents progSyns As System.Windows.Forms.ProgressBar
    Friend WithEvents lblISSPaymentMessage As System.Windows.Forms.Label

End Class
