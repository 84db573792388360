Imports System.Data.OleDb

Public NotInheritable Class MaintenanceRoutines

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Deletes the CCS payment lines downloaded more than once (same clearing document, document
    ''' and line item), keeping the first of each, and the lines of no enrolment. status is told
    ''' what is being done.
    ''' </summary>
    Public Shared Function FixInvalidCCSPaymentsRecords(status As Action(Of ProgressStatus)) As Task
        Return Task.Run(
            Sub()
                status?.Invoke(New ProgressStatus With {.Message = "Loading CCS payments..."})
                Dim payments As DataTable = gblDBConnector.GetDataTable("Select ID, ClearingDocumentNumber, DocumentNumber, LineItemNumber, EnrolmentId From CCSPayments Order By ID")
                Dim seen As New HashSet(Of String)
                For Each payment As DataRow In payments.Rows
                    Dim key As String = $"{payment("ClearingDocumentNumber")}|{payment("DocumentNumber")}|{payment("LineItemNumber")}"
                    If String.IsNullOrWhiteSpace($"{payment("EnrolmentId")}") OrElse Not seen.Add(key) Then payment.Delete()
                Next
                Dim removed As Integer = payments.Rows.Cast(Of DataRow)().Count(Function(r) r.RowState = DataRowState.Deleted)
                status?.Invoke(New ProgressStatus With {.Message = $"Removing {removed} invalid CCS payment record(s)...", .Total = removed})
                UpdateTableData(payments, "CCSPayments", Nothing)
                status?.Invoke(New ProgressStatus With {.Message = $"{removed} invalid CCS payment record(s) removed.", .Processed = removed, .Total = removed})
            End Sub)
    End Function

End Class
