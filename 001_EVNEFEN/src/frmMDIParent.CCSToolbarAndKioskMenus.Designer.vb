Partial Class frmMDIParent
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripStatusLabelClosing As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents AttendanceReportByChldToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsCCS As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbsCCITSFunctions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ListBookingsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiKioskUpload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiKioskDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiKioskListBookings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbAccountManager As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ProviderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ServiceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PersonnelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miSuperTools As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents miDatabaseRestore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckVersionUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbKiosk As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmiClearOasisSampleDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BondReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiKioskReports As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttendanceReportToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbDataEntry As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CCMSAccountsToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents CCSAccountsToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiKioskSettings As Windows.Forms.ToolStripMenuItem
    Friend WithEvents DashboardToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbBookings As Windows.Forms.ToolStripDropDownButton
    Friend WithEvents CCMSBookingsToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents CCSBookingsToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents miKioskSingleUpdate As Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileCleanupToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents UpdateDatabaseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tsbCCSEnrolments As ToolStripDropDownButton
    Friend WithEvents tbsCCSEnrolmentsNew As ToolStripMenuItem
    Friend WithEvents GlobalBookingsUpdateToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ThirdPartyDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tbsCCSQueryAttendances As ToolStripButton
    Friend WithEvents GlobalMarkAbsencesCCSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButtonCCSTools As ToolStripDropDownButton
    Friend WithEvents ExcursionsCCSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GlobalSurchargesCCSToolStripMenuItem As ToolStripMenuItem
End Class
