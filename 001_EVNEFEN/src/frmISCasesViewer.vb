Imports System.Data.OleDb

''' <summary>
''' The IS cases of the service (one row per case enrolment) as last downloaded from CCMS, with the
''' support hours and the care hours of the case selected.
''' </summary>
Public Class frmISCasesViewer

    Private Sub frmISCasesViewer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadCases()
    End Sub

    ''' <summary>
    ''' The adapter is given the connection string and opens and closes its own connection for Fill.
    ''' Parameters are bound by position in the order of values.
    ''' </summary>
    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using da As New OleDbDataAdapter(sql, gblDBConnector.GetConnectionString())
            For Each value In values
                da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
            Next
            da.Fill(table)
        End Using
        Return table
    End Function

    Private Sub LoadCases()
        ' Only this service's cases (CCSServiceID) are shown. Ordering by case and then enrolment
        ' puts the enrolments of one case next to each other.
        grdCases.DataSource = QueryTable("Select ISCaseID, EnrolmentID, ISCaseStartDate, ISCaseEndDate, ISCaseType, Status, CareProvision, CareEnviromentName,
                                                 IPFirstName, IPLastName, IAOrgName, IARegion, AllowedNonFTFHours, NonFTFHoursBalance
                                          From ISCase Where ServiceID = ? Order By ISCaseID, EnrolmentID", clsCentreDetails.CCSServiceID)
        ' The count is of rows, that is, case enrolments, not distinct cases.
        lblStatus.Text = $"{grdCases.Rows.Count} IS case enrolment(s)."
        ' Runs after binding so the hours grids follow the row that is now current.
        LoadCaseHours()
    End Sub

    Private Sub LoadCaseHours()
        ' With no current row the id falls back to an empty string, which is passed to both
        ' queries as it is.
        Dim caseId As String = If(grdCases.CurrentRow Is Nothing, "", $"{DirectCast(grdCases.CurrentRow.DataBoundItem, DataRowView)("ISCaseID")}")
        grdPaymentTypes.DataSource = QueryTable("Select PaymentType, Period, Hours, Tolerance, Balance From ISCasePaymentType Where ISCaseID = ?", caseId)
        grdCareHours.DataSource = QueryTable("Select DayOfCare, PaymentType, DayHours From ISCaseHours Where ISCaseID = ?", caseId)
    End Sub

    Private Sub grdCases_SelectionChanged(sender As Object, e As EventArgs) Handles grdCases.SelectionChanged
        LoadCaseHours()
    End Sub

    Private Async Sub btnDownloadCases_Click(sender As Object, e As EventArgs) Handles btnDownloadCases.Click
        ' The top panel is disabled and the wait cursor shown while awaiting, so a second download
        ' can't be started. After the Await, the code resumes on the UI thread and can reload the
        ' grids.
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            lblStatus.Text = "Downloading the IS cases from CCMS..."
            Await New CCMSv2Operations().SynchroniseISCases()
            LoadCases()
        Catch ex As Exception
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub
End Class
