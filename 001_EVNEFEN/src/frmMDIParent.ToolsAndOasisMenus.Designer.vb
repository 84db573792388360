Partial Class frmMDIParent
    Inherits System.Windows.Forms.Form

    Friend WithEvents tsbEntitlementAdjustments As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CreateEntitlementAdjustmentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QueryEntitlementAdjustmentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbMessages As System.Windows.Forms.ToolStripButton
    Friend WithEvents EmergencyListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IndigenousListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbCCBEstimator As System.Windows.Forms.ToolStripButton
    Friend WithEvents WaitingListToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReceiptsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SystemMaintenanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbTools As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents GlobalUpdatesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GlobalDeleteChildrenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GlobalDeleteFamiliesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GlobalImmunisationResetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QueryEnrolmentToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HealthcareCardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WebSiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearDatabaseForNewOwnerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QueryISInnovationCasesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OasisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveEziDebitFeesTempToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransportBookingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaymentActivityReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportToOasisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportFromOasisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AssignBayCodesToFamiliesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FamiliesByClassToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllFamiliesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FamilyBPayListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttendanceReportsAgeGroupsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FinancialSummaryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PreSchoolHoursToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomRollSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecycleBinToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeletedFamiliesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeletedChildrenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
