Imports CCSServiceProxy.CCMS
Imports CCSServiceProxy.CCMS.Entities.Remittance

''' <summary>
''' Queries the CCMS v2 remittance service for the service's remittance advices (of a clearing
''' number, if one is typed, paid between the two dates) and lists their payment lines.
''' </summary>
Public Class frmRemittancev2

    ''' <summary>
    ''' The paid-date range starts at one month before today and ends today.
    ''' </summary>
    Private Sub frmRemittancev2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtpDatePaidFrom.Value = Today.AddMonths(-1)
        dtpDatePaidTo.Value = Today
    End Sub

    Private Async Sub butQuery_Click(sender As Object, e As EventArgs) Handles butQuery.Click
        ' The button stays disabled while the request is awaited, so a second click cannot start
        ' another query at the same time. The Finally block turns it back on.
        butQuery.Enabled = False
        Cursor = Cursors.WaitCursor
        Try
            Dim settings = CCSServiceProxy.ServiceProvider.ServiceSettings
            ' Each request gets a new TransactionId GUID. A blank clearing number is sent as
            ' Nothing, so the results are filtered only by service and dates. Only the date parts
            ' of the pickers are sent.
            Dim input As New RemittanceInput With {.TransactionId = Guid.NewGuid().ToString(), .SourceSystemCode = settings.CCMS_SourceSystemCode,
                .ApprovalId = settings.ServiceId, .ClearingNumber = If(Trim(txtClearingNumber.Text) = "", Nothing, Trim(txtClearingNumber.Text)),
                .DatePaidFrom = dtpDatePaidFrom.Value.Date, .DatePaidTo = dtpDatePaidTo.Value.Date}
            Dim output = Await New CCMSApiClient(settings).QueryRemittances(input)
            ' Any ReturnMessage other than "OK" is shown to the user, and the grid and status keep
            ' their earlier contents.
            If output.ReturnMessage <> "OK" Then
                MsgBox(output.ReturnMessage, MsgBoxStyle.OkOnly, "Return Message From CCMS")
                Exit Sub
            End If
            ' A missing list of payments is replaced by an empty list, so the grid clears and the
            ' status reads "0 payment(s)".
            dgvPayments.DataSource = If(output.ListOfPayments, New List(Of CCSServiceProxy.CCMS.Entities.Payment.Payment))
            lblStatus.Text = dgvPayments.Rows.Count & " payment(s)"
        Catch ex As Exception
            ' Any failure, including a network error or a service error, is reported under the
            ' same caption.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CCMS System Not Available")
        Finally
            butQuery.Enabled = True
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
