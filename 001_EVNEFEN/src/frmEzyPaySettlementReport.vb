Imports KindyManager.Services.PaymentGateways
Imports KindyManager.Services.PaymentGateways.Gateways.EzyPay.Models

''' <summary>
''' Has EzyPay build its settlement report (the payments it settled to the centre) for a date
''' range, and saves it where the user chooses, as frmEzyPayOutstandingReport does for the
''' outstanding collections.
''' </summary>
Public Class frmEzyPaySettlementReport

    ''' <summary>
    ''' Set only when the current gateway is EzyPay; otherwise the form closes before any report can
    ''' be asked for.
    ''' </summary>
    Private EzyPayGatewayService As EzyPayPaymentGatewayService

    Private Sub frmEzyPaySettlementReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim gateway = Bootstrap.GetCurrentPaymentGateway()
        If Not gateway.IsEzyPay() Then
            Me.ShowErrorMessage("Invalid Gateway, must be an EzyPay gateway.", "Unsuccessful")
            Me.RunOnLoaded(AddressOf Me.Close)
            Return
        End If
        EzyPayGatewayService = gateway
        ' The range defaults to the last seven days up to today.
        dtpFromDate.Value = Today.AddDays(-7)
        dtpToDate.Value = Today
    End Sub

    Private Function PreparePayload() As SettlementReportPayload
        Return New SettlementReportPayload With {
            .FromDate = dtpFromDate.Value.ToString("yyyy-MM-dd"),
            .ToDate = dtpToDate.Value.ToString("yyyy-MM-dd"),
            .ReportFormat = pnTop.GetCheckedRadioButtonTagValue(Of String)(Nothing)}
    End Function

    Private Async Sub btnGenerate_Click(sender As Object, e As EventArgs) Handles btnGenerate.Click
        ' A reversed range is rejected before any request is sent.
        If dtpToDate.Value.Date < dtpFromDate.Value.Date Then
            Me.ShowErrorMessage("The end date must not be before the start date.", "Unsuccessful")
            Return
        End If
        Try
            ' The options panel stays disabled while the request is awaited, so it cannot be
            ' changed or sent twice.
            pnTop.Enabled = False
            UseWaitCursor = True
            lblStatus.Text = "Requesting Report to be generated."
            Dim payload = PreparePayload()
            Dim gatewayReport = Await EzyPayGatewayService.GenerateSettlementReport(payload)
            If Not gatewayReport.WasSuccessful Then
                Me.ShowErrorMessage($"The request generate the error on server: {gatewayReport.ErrorCode}. Please check the options and try again.", "Unsuccessful")
                Return
            End If
            ' Only the format PDF gets the PDF filter; any other format, including none, gets the
            ' CSV filter.
            Using sfd As New SaveFileDialog With {.Filter = If(payload.ReportFormat = "PDF", "PDF File | *.pdf", "CSV File | *.csv")}
                If sfd.ShowDialog(Me) <> DialogResult.OK Then
                    lblStatus.Text = "The report was not saved."
                    Return
                End If
                ' The bytes are written exactly as the gateway returned them, replacing any
                ' existing file.
                IO.File.WriteAllBytes(sfd.FileName, gatewayReport.Result)
                lblStatus.Text = $"Report saved at {sfd.FileName}"
            End Using
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            ' Finally runs after the early Returns too, so the panel and cursor are always
            ' restored.
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

End Class
