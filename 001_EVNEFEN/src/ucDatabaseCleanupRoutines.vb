''' <summary>
''' The Database Cleanup tab of File Cleanup: the repair routines picked are run in turn, from the
''' start week where they take one, showing how far each has got.
''' </summary>
Public Class ucDatabaseCleanupRoutines

    Private Sub ucDatabaseCleanupRoutines_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtYearWeek.Text = clsCentreDetails.KMStartWeek
    End Sub

    ''' <summary>
    ''' Called from the routines' threads; the display is updated on the control's thread.
    ''' </summary>
    Private Sub ShowProgress(status As ProgressStatus)
        Invoke(Sub()
                   lblStatus.Text = status.Message
                   If status.Total > 0 Then
                       pgbProgress.Maximum = status.Total
                       pgbProgress.Value = Math.Min(status.Processed, status.Total)
                   End If
               End Sub)
    End Sub

    Private Async Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        btnStart.Enabled = False
        Dim yearWeek = txtYearWeek.Text.Trim()
        Try
            If chkTransactionsGuids.Checked Then
                Await Task.Run(Sub() modFileCleanupRoutines.UpdateTransactionsGuids(Nothing, yearWeek, AddressOf ShowProgress))
            End If
            If chkCCSPayments.Checked Then
                Await MaintenanceRoutines.FixInvalidCCSPaymentsRecords(AddressOf ShowProgress)
            End If
            lblStatus.Text = "Finished"
        Catch ex As Exception
            lblStatus.Text = "Fail to run the cleanup."
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            btnStart.Enabled = True
        End Try
    End Sub

End Class
