Partial Class frmMDIParent
    Inherits System.Windows.Forms.Form

    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CCSTransitionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents FamilyStatementsCCSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MigrateBookingsCCMSCCSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbCCSAttendances As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiAttendanceValidation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiUploadAttendances As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEnrolmentEntitlements As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiCorrespondences As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNotifications As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CCSEstimatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnPayments As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiReturnFeeReduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFeeReductionList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiChildWellbeing As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCWBReadPercentage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCWBCertificates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeterminationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsmiCCMS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiISQuery As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCreateInclusionSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRetrieveMessagesv2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiISSQueryInnovativeSolutions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCCMSRemittances As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEzidebitUploadCCS As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCCSEziDebitDownloadPayments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiRestoreEziDebitPayment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EndOfWeekReportNewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsEziPaymentsCCS As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiEziDebitCustomers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbCCSVacancies As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiVacancies As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOperationalDetails As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiInclusionSupport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiCheckCCMSISCases As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiISSViewer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDebtManagement As System.Windows.Forms.ToolStripMenuItem
End Class
