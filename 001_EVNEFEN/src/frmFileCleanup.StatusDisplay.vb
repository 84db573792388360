Partial Public Class frmFileCleanup

    ''' <summary>
    ''' Shows how far the transactions check has got (runs on the UI thread).
    ''' </summary>
    Private Sub UpdateStatusDisplay(progressStatus As ProgressStatus)
        lblTransactions.Text = progressStatus.Message
        If progressStatus.Total > 0 Then
            pgdTransaction.Maximum = progressStatus.Total
            pgdTransaction.Value = Math.Min(progressStatus.Processed, progressStatus.Total)
        End If
    End Sub

    ''' <summary>
    ''' Shows the progress of the CCS payments repair; called from the repair's thread.
    ''' </summary>
    Private Sub UpdateMaintenanceStatus(status As ProgressStatus)
        uiDispatcher.Invoke(Sub() lblDeleteCCSPaymentsStatusReport.Text = status.Message)
    End Sub

    ''' <summary>
    ''' The compact step of the cleanup: compacts the database file.
    ''' </summary>
    Private Function CheckCompact() As Boolean
        CompactDB()
        Return True
    End Function

End Class
