Partial Class frmMDIParent
    Inherits System.Windows.Forms.Form

    Friend WithEvents AttendanceSignInOutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemoveEstimateAmountsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintCWAFormsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StateGovtQueriesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NWSQueriesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents QLDCensusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClassAndSessionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MigrationToolsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SessionReportImporterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SubsidyEntitlementStatementToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FinancialSummaryToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DailyChartToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents WeeklyBookingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ThirdPartiesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ThirdPartyPaymentsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ThirdPartyStatementsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EnrolmentsToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents BulkSessionCostUpdateToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SyncSessionSubsidiesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tsmiEzyPayOptions As ToolStripMenuItem
    Friend WithEvents OutstandingReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SettlementReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GlobalExcursionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GlobalExcursionsAddToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GlobalExcursionsRemoveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeletedSessionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GlobalAdditionalFessToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DailyFeesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GlobalSurchargesPSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents tsmiKioskReportSingleAttendance As ToolStripMenuItem
    Friend WithEvents DeletedClassificationsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents COVID19ReportsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents COVID19SupportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents COVID19SupplementaryClaimToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ECECOnlineSurveyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImmunisationNotificationLogToolStripMenuItem As ToolStripMenuItem
End Class
