Imports System.Data.OleDb

''' <summary>
''' The immunisation reminders e-mailed to families between two dates, newest first, shown in the
''' grid and printed on the immunisation log with the date range.
''' </summary>
Public Class frmImmunisationNotificationLog
    Private dtLog As dsReportListings.ImmunisationLogDataTable

    Private Sub frmImmunisationNotificationLog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtpFromDate.Value = Today.AddMonths(-1)
        dtpToDate.Value = Today
    End Sub

    Private Sub butDisplay_Click(sender As Object, e As EventArgs) Handles butDisplay.Click
        dtLog = New dsReportListings.ImmunisationLogDataTable
        ' Sent times carry the time of day, so the range runs to the start of the day after To.
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(" SELECT Children.Surname, Children.FirstName, Children.ChildrenGuid, " &
                                             " ImmunisationLog.DateTimeSent, ImmunisationLog.EmailAddress1, ImmunisationLog.EmailAddress2, ImmunisationLog.Subject, ImmunisationLog.Message, ImmunisationLog.UserName, " &
                                             " Families.GuardiansSurname, Families.GuardiansFirstName " &
                                             " FROM (ImmunisationLog INNER JOIN Children ON ImmunisationLog.ChildrenGuid = Children.ChildrenGUID) INNER JOIN Families ON Children.FamilyGuid = Families.FamilyGUID " &
                                             " WHERE ImmunisationLog.DateTimeSent >= ? And ImmunisationLog.DateTimeSent < ? " &
                                             " ORDER BY ImmunisationLog.DateTimeSent Desc, Children.Surname, Children.FirstName ", cn)
                da.SelectCommand.Parameters.AddWithValue("@FromDate", dtpFromDate.Value.Date)
                da.SelectCommand.Parameters.AddWithValue("@ToDate", dtpToDate.Value.Date.AddDays(1))
                da.Fill(dtLog)
            End Using
        End Using
        dgvLog.DataSource = dtLog
    End Sub

    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click
        ' The report prints what Display finds for the dates now chosen.
        butDisplay_Click(butDisplay, EventArgs.Empty)

        Dim ds As New DataSet
        ds.Tables.Add(dtLog)
        Dim oRpt As New crtImmunisationLog
        oRpt.SetDataSource(ds)
        CType(oRpt.ReportDefinition.ReportObjects("txtReportRange"), CrystalDecisions.CrystalReports.Engine.TextObject).Text = "From " & dtpFromDate.Value.ToShortDateString & " To " & dtpToDate.Value.ToShortDateString
        oRpt.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

        Dim rptViewer As New frmReportsViewer(oRpt, "Immunisation Notification Log")
        rptViewer.ShowDialog()
        rptViewer.Dispose()
    End Sub
End Class
