''' <summary>
''' Lists the CCS enrolments with the entitlement last fetched for each (percentage, hours,
''' withholding, absences). Refresh fetches today's entitlements from CCS for every enrolment; a
''' double-click shows one enrolment's entitlement as CCS holds it now.
''' </summary>
Public Class frmCCSEnrolmentEntitlementList

    Private Sub frmCCSEnrolmentEntitlementList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadEnrolments()
    End Sub

    Private Sub LoadEnrolments()
        ' Lists only enrolments that have a non-blank EnrolmentId, a visible child and are not
        ' inactive, sorted by child name. Each call rebinds the grid to a fresh table.
        grdEntitlements.DataSource = gblDBConnector.GetDataTable("Select c.Surname + ', ' + c.FirstName as ChildName, e.EnrolmentId, e.arrangementType, e.latestStatus,
                                                                         e.EntitlementPercentage, e.EntitlementMaximumHours, e.EntitlementWithholding, e.AbsenceCount
                                                                  From CCSEnrolments as e Inner Join Children as c On e.ChildGuid = c.ChildrenGuid
                                                                  Where c.Visible = True And e.IsInactiveInKm = False And IIf(e.EnrolmentId Is Null, 0, Len(e.EnrolmentId)) > 0
                                                                  Order By c.Surname, c.FirstName")
    End Sub

    Private Async Sub btnRefreshEntitlements_Click(sender As Object, e As EventArgs) Handles btnRefreshEntitlements.Click
        ' Disabling the top panel during the await stops a second refresh from starting while one
        ' runs. Finally re-enables it even when the sync throws.
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            ' The callback shows each progress message in lblProgress. The final message appears
            ' only when the sync returns True.
            If Await New CCSEntitlementClient().SynchroniseChildrenEntitlements(Sub(message) lblProgress.Text = message) Then
                lblProgress.Text = "Entitlements updated."
            End If
            ' The grid reloads whatever the sync returned.
            LoadEnrolments()
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub grdEntitlements_RowDoubleClick(sender As Object, e As Janus.Windows.GridEX.RowActionEventArgs) Handles grdEntitlements.RowDoubleClick
        ' Only record rows open the dialog. A DBNull EnrolmentId becomes an empty string through
        ' the interpolation.
        If e.Row.RowType <> Janus.Windows.GridEX.RowType.Record Then Exit Sub
        frmCCSEnrolmentEntitlementDialog.ShowEntitlementDialog($"{DirectCast(e.Row.DataRow, DataRowView)("EnrolmentId")}")
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
