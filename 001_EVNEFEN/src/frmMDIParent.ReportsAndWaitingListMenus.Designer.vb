Partial Class frmMDIParent
    Inherits System.Windows.Forms.Form

    Friend WithEvents MigrateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tsbReports As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents AccountsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FamilyStatementsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbsencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RollsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EOWReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbsCCMSFunctions As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbsKMFunctions As System.Windows.Forms.ToolStripButton
    Friend WithEvents PaymentsReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents EnrolmentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CCMSEnrolmentsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContactDetailsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FeeReliefToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnrolmentAdvanceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CCMSRemittanceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CCMSSessionTypesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tsbWaitingList As ToolStripDropDownButton
    Friend WithEvents WaitingListFamiliesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents WaitingListChildrenToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents WaitingListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SurchargesReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CCExpiryCheckerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ISSCasePaymentToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StatisticsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AttendanceReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents CentreDetailsToolStripMenuItem3 As ToolStripMenuItem
    Friend WithEvents FeeDetailsForMyChildToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FamilyDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BirthdaysToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EmailingListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImmunisationsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ChildAndGuardianListingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerifcationFormToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ISSViewerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerificationListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tsbCCMSOther As ToolStripDropDownButton
End Class
