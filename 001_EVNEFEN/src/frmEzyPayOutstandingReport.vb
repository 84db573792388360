' A form that gathers options for an EzyPay outstanding-payments report, asks the gateway to
' generate it and writes the returned bytes to a file the user picks. Load checks the current
' gateway and keeps it, then Init fills the option controls. A Generate click builds and validates
' a payload, then runs GenerateReport on a worker thread. Every UI change made from that thread
' goes through the dispatcher captured at load.
Imports KindyManager.Services.PaymentGateways
Imports KindyManager.Services.PaymentGateways.Gateways.EzyPay.Models
Imports KindyManager.Services.PaymentGateways.Primitives
Imports Serilog

Public Class frmEzyPayOutstandingReport

    Private EzyPayGatewayService As EzyPayPaymentGatewayService
    Private uiDispatcher As System.Windows.Threading.Dispatcher

    Private Sub frmEzyPayOutstandingReport_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Captured on the UI thread so that work started by Task.Run can later marshal UI updates
        ' back here; it must be set before anything calls UpdateStatus or the long-task helpers.
        uiDispatcher = System.Windows.Threading.Dispatcher.CurrentDispatcher
        Dim gateway = Bootstrap.GetCurrentPaymentGateway()
        ' EzyPayGatewayService is only assigned after this check passes, and Init is only queued
        ' in that case, so the form never reaches Generate with an unset service.
        If Not gateway.IsEzyPay() Then
            Me.ShowErrorMessage("Invalid Gateway, must be an EzyPay gateway.", "Unsuccessful")
            Me.RunOnLoaded(AddressOf Me.Close)
            Return
        End If
        EzyPayGatewayService = gateway
        Me.RunOnLoaded(Sub()
                           uiDispatcher.Invoke(AddressOf Init)
                       End Sub)
    End Sub

    Private Sub Init()
        ' The combo boxes bind to the Key and Value columns of the table built from each constant
        ' set, so SelectedValue yields the key.
        cboxDaysOutstanding.DataSource = PaymentConstants.EzyPay.OutstandingDaysFilters.All.ToDataTable()
        cboxDaysOutstanding.ValueMember = "Key"
        cboxDaysOutstanding.DisplayMember = "Value"

        cboxSortField.DataSource = PaymentConstants.EzyPay.OutstandingReportSortFields.All.ToDataTable()
        cboxSortField.ValueMember = "Key"
        cboxSortField.DisplayMember = "Value"

        ' Clearing first leaves only these checkboxes in the panel, which PreparePayload relies on
        ' when it casts every control to CheckBox.
        pnReportFilters.Controls.Clear()
        For Each kvp In PaymentConstants.EzyPay.OutstandingReportFilters.All
            Dim ch As New CheckBox()
            ch.Tag = kvp.Key
            ch.Text = kvp.Value
            ch.AutoSize = False
            ch.Width = 200
            ' All filters start checked, so a first Generate passes IsValidPayload.
            ch.Checked = True
            pnReportFilters.Controls.Add(ch)
        Next
    End Sub

    Private Function PreparePayload() As OutstandingReportPayload
        Dim payload = New OutstandingReportPayload()

        ' Interpolation turns a Nothing selection into an empty string rather than Nothing.
        payload.DaysOutstanding = $"{cboxDaysOutstanding.SelectedValue}"
        payload.ReportFormat = pnReportFormat.GetCheckedRadioButtonTagValue(Of String)(Nothing)
        payload.SortField = $"{cboxSortField.SelectedValue}"

        Dim reportFilters As New List(Of String)
        For Each ch As CheckBox In pnReportFilters.Controls
            If ch.Checked Then
                ' The Tag holds the filter key set in Init, not the display text.
                reportFilters.Add($"{ch.Tag}")
            End If
        Next
        payload.ReportFilters = reportFilters.ToArray()

        Return payload
    End Function

    Public Function IsValidPayload(payload As OutstandingReportPayload) As Boolean
        ' The filter array is empty only when every checkbox is unchecked.
        If payload.ReportFilters.Length = 0 Then
            Me.ShowErrorMessage("At least one report filter should be checked.", "Unsuccessful")
            Return False
        End If
        Return True
    End Function

    Private Sub UpdateStatus(message As String)
        uiDispatcher.Invoke(Sub()
                                lblStatus.Text = message
                            End Sub)
    End Sub

    Private Sub BeginLongTask()
        uiDispatcher.Invoke(Sub()
                                pnTop.Enabled = False
                                UseWaitCursor = True
                            End Sub)
    End Sub

    Private Sub FinishLongTask()
        uiDispatcher.Invoke(Sub()
                                pnTop.Enabled = True
                                UseWaitCursor = False
                            End Sub)
    End Sub

    Private Async Sub btnGenerate_Click(sender As Object, e As EventArgs) Handles btnGenerate.Click
        Try
            BeginLongTask()
            Dim payload = PreparePayload()
            If Not IsValidPayload(payload) Then
                ' Returning inside Try still runs Finally, so the controls are re-enabled.
                Return
            End If
            ' Exceptions thrown in GenerateReport, including a cancelled save dialog, surface at
            ' this Await and reach the Catch below.
            Await Task.Run(Function() GenerateReport(payload))
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try
    End Sub

    Public Async Function GenerateReport(payload As OutstandingReportPayload) As Task
        UpdateStatus("Requesting Report to be generated.")
        Dim gatewayReport = Await EzyPayGatewayService.GenerateOutstandingReport(payload)
        If gatewayReport.WasSuccessful Then
            Dim destination = Await RequestLocationToSave()
            If String.IsNullOrEmpty(destination) Then
                ' A cancelled dialog returns Nothing, which is turned into an error shown by the
                ' click handler.
                Throw New InvalidOperationException("A file must be selected, please try again.")
            End If
            ' File.WriteAllBytes overwrites any existing file at the chosen path.
            IO.File.WriteAllBytes(destination, gatewayReport.Result)
            MessageBox.Show($"Report saved at {destination}", "Info", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Else
            Me.ShowErrorMessage($"The request generate the error on server: {gatewayReport.ErrorCode}. Please check the options and try again.", "Unsuccessful")
        End If
    End Function

    Private Async Function RequestLocationToSave() As Task(Of String)
        Using sfd As New SaveFileDialog()
        ' Any tag other than "PDF", or no checked button, falls back to the CSV filter.
        If pnReportFormat.GetCheckedRadioButtonTagValue(Of String)(Nothing) = "PDF" Then
            sfd.Filter = "PDF File | *.pdf"
        Else
            sfd.Filter = "CSV File | *.csv"
        End If
        ' The dialog is shown through the dispatcher because this method runs from the worker
        ' thread; the Using block disposes it only after the awaited result returns.
        Return Await uiDispatcher.InvokeAsync(Function()
                                                  If sfd.ShowDialog() = DialogResult.OK Then
                                                      Return sfd.FileName
                                                  End If
                                                  Return Nothing
                                              End Function)
        End Using
    End Function

End Class
