' Handlers on the centre details form that clear the centre GUID, register the centre as a
' customer with the Ezi Debit payment service, and ping CCMS. The payment upload runs in a fixed
' order. First it creates or edits the remote customer. Then it saves the resulting customer id
' and reference into the shared clsCentreDetails and into the local CentreDetails table. Then it
' pushes them to the admin server. Bank details are sent only after a customer id comes back.
Imports System.Data.OleDb
Imports KindyManager.Services
Imports KindyManager.Services.Autofac
Imports KindyManager.Services.Logging
Imports EVNEFEN.EziDebitClient.DTOs
Imports EVNEFEN.EziDebitClient.Extensions
Imports Serilog
Imports CCSServiceProxy
Imports CCSServiceProxy.CCMS
Imports Ascii85

Partial Public Class frmCentreDetails
    Inherits Form

    Private Async Sub butClear_Click(sender As Object, e As EventArgs) Handles butClear.Click
        ' Confirm before acting, because the remote online booking data is cleared as well as the
        ' local GUID.
        If MessageBox.Show("Clearing Centre Guid will clear online booking data, do you want to continue?", "New GUID", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            Try
                System.Windows.Threading.Dispatcher.CurrentDispatcher.Invoke(Sub() Me.UseWaitCursor = True)
                ' The remote data is cleared before the local column. If this await throws, the
                ' outer Catch reports it and the local GUID is kept.
                Dim newGuid As String = Await bookManager.ClearCentreData()
                ' No WHERE clause, so the GUID is blanked on every row of CentreDetails.
                Dim sql As String = "Update CentreDetails Set CentreDetailsGUID = ''"
                Dim command As New OleDb.OleDbCommand
                Try
                    command.Connection = New OleDb.OleDbConnection(gblConnectionString)
                    With command
                        .Connection.Open()
                        .CommandType = CommandType.Text
                        .CommandText = sql
                        .ExecuteNonQuery()
                    End With
                Catch ex As Exception
                    MsgBox(ex.Message, , "Error While Clearing Centre GUID")
                    ' Exit Sub skips the restart, but the Finally blocks still run, so the
                    ' connection closes and the wait cursor is reset.
                    Exit Sub
                Finally
                    command.Connection.Close()
                End Try
                txtCentreGuid.Text = ""
                MsgBox("Centre Id and online data has been cleared. Applicaton will now restart.")
                ' Restarting reloads the application with the empty GUID.
                System.Windows.Forms.Application.Restart()
            Catch ex As Exception
                Me.ShowErrorMessage(ex, "Unsuccessful")
            Finally
                System.Windows.Threading.Dispatcher.CurrentDispatcher.Invoke(Sub() Me.UseWaitCursor = False)
            End Try
        End If
    End Sub

    Private Async Sub btnCustomerPaymentUpload_Click(sender As Object, e As EventArgs) Handles btnCustomerPaymentUpload.Click
        ' Nothing is sent unless the entered payment details pass validation.
        If Not Me.ValidadeCustomerPaymentDetails Then Return

        Me.UseWaitCursor = True
        Me.Cursor = Cursors.WaitCursor
        ' Disabling the form stops a second click from starting another upload while the awaits
        ' below are pending.
        Me.Enabled = False
        Me.pnEziDebitStatusPanel.Visible = True
        Me.lblEziDebitStatus.Text = "Updating payment method to Ezi Debit"
        ' Lets the status panel paint before the first network call starts.
        Application.DoEvents()
        Try
            Dim redbackCustomerId = Await UpdateEziDebitCustomerDetails()
            ' An empty result means the customer step failed and has already shown its error, so
            ' the bank upload is skipped.
            If Not String.IsNullOrEmpty(redbackCustomerId) Then
                UpdateEziDebitBankDetails()
            End If
        Catch ex As Exception
            ' Errors that escape the helper, such as a bank or card number shorter than three
            ' characters, end up in the status label.
            Me.lblEziDebitStatus.Text = ex.Message
            Me.lblEziDebitStatus.ForeColor = Color.DarkRed
        Finally
            Me.UseWaitCursor = False
            Me.Enabled = True
            Me.Cursor = Cursors.Default
        End Try
        Application.DoEvents()
    End Sub

    Private Async Function UpdateEziDebitCustomerDetails() As Task(Of String)
        Dim service = New EVNEFEN.EziPaymentsV3_5DemoNonPCI.NonPCIService(My.Settings.KM5_EziPaymentsV3_5DemoNonPCI_NonPCIService)
        ' Builds a reference from the timestamp plus the last three digits of the chosen payment
        ' number. For example, account 12345678 gives "UpdatedOn:05/03/24 14:30#BN=678". Substring
        ' throws if the text has fewer than three characters.
        Dim centreReference As String = $"UpdatedOn:{DateTime.Now:dd/MM/yy HH:mm}#{If(Me.rbBankAccount.Checked, $"BN={Me.txtBankAccNo.Text.Substring(Me.txtBankAccNo.Text.Length - 3)}", $"CR={Me.txtCCNo.Text.Substring(Me.txtCCNo.Text.Length - 3)}")}"

        UpdateEziDebitStatusMessage("Uploading customer details...")
        Dim ezi As New KMEziDebitClient
        ' A stored customer id wins. Otherwise the service is searched by centre GUID, so an
        ' existing remote record is edited rather than duplicated.
        Dim cutomerRef = If(String.IsNullOrEmpty(clsCentreDetails.EziDebitCustomerId), ezi.SearchForEziDebitIdByCentreGuid(clsCentreDetails.CentreGUID), clsCentreDetails.EziDebitCustomerId)
        If String.IsNullOrEmpty(cutomerRef) Then
            Try
                ' Only reached when no customer reference exists, so a new customer is created
                ' under the centre GUID.
                Dim result = service.AddCustomer("YOUR-EZIDEBIT-DIGITAL-KEY", clsCentreDetails.CentreGUID, centreReference, clsCentreDetails.CentreName, Nothing, clsCentreDetails.Street, Nothing, clsCentreDetails.Suburb, clsCentreDetails.State, clsCentreDetails.PostCode, clsCentreDetails.EmailAddress, Nothing, DateTime.Now.ToString("yyyy-MM-dd"), "NO", "NO", "NO", $"{clsCentreDetails.KMLoginFirstName} {clsCentreDetails.KMLoginLastName}")
                ' An Error value of 0 is treated as success. Any other value shows the service's
                ' message and falls through to return Nothing.
                If result.Error = 0 Then
                    clsCentreDetails.EziDebitCustomerId = result.Data.CustomerRef
                    clsCentreDetails.EziDebitCustomerReference = centreReference

                    ' Local and server copies are updated before returning, so the id is stored
                    ' even if the later bank upload fails.
                    Await Me.EziDebitTab_SaveAndUploadCentreDetailsAsync()

                    UpdateEziDebitStatusMessage("Uploading customer details... done")
                    Return result.Data.CustomerRef
                Else
                    UpdateEziDebitStatusMessage(result.ErrorMessage, Color.DarkRed)
                End If
            Catch ex As Exception
                UpdateEziDebitStatusMessage(ex.Message, Color.DarkRed)
            End Try
        Else
            Try
                Dim result = service.EditCustomerDetails("YOUR-EZIDEBIT-DIGITAL-KEY", cutomerRef, Nothing, clsCentreDetails.CentreGUID, centreReference, clsCentreDetails.CentreName, Nothing, clsCentreDetails.Street, Nothing, clsCentreDetails.Suburb, clsCentreDetails.State, clsCentreDetails.PostCode, clsCentreDetails.EmailAddress, Nothing, "NO", "NO", "NO", $"{clsCentreDetails.KMLoginFirstName} {clsCentreDetails.KMLoginLastName}")
                If result.Error = 0 Then
                    clsCentreDetails.EziDebitCustomerId = cutomerRef
                    clsCentreDetails.EziDebitCustomerReference = centreReference

                    Await Me.EziDebitTab_SaveAndUploadCentreDetailsAsync()

                    UpdateEziDebitStatusMessage("Uploading customer details... done")
                    Return clsCentreDetails.EziDebitCustomerId
                Else
                    UpdateEziDebitStatusMessage(result.ErrorMessage, Color.DarkRed)
                End If
            Catch ex As Exception
                UpdateEziDebitStatusMessage(ex.Message, Color.DarkRed)
            End Try
        End If
        ' Every failure path ends here. Nothing tells the caller not to upload bank details.
        Return Nothing

    End Function

    Private Async Function EziDebitTab_SaveAndUploadCentreDetailsAsync() As Task
        UpdateEziDebitStatusMessage("Updating the local database...")
        ' Single quotes are doubled to keep values inside the SQL literals. There is no WHERE
        ' clause, so every CentreDetails row gets the values.
        Dim sql As String = String.Format("UPDATE CentreDetails SET EziDebitCustomerId = '{0}', EziDebitCustomerReference = '{1}'", Replace(clsCentreDetails.EziDebitCustomerId, "'", "''"), Replace(clsCentreDetails.EziDebitCustomerReference, "'", "''"))
        gblDBConnector.ExecuteNonQuery(sql)

        UpdateEziDebitStatusMessage("Updating the local database... done")
        UpdateEziDebitStatusMessage("Updating the server admin...")
        ' The admin server is updated only after the local write has succeeded.
        Await New AdminApiClient().UpdateCentrePaymentDetails(clsCentreDetails.CentreGUID, clsCentreDetails.EziDebitCustomerId, clsCentreDetails.EziDebitCustomerReference)
        UpdateEziDebitStatusMessage("Updating the server admin... done")
        Await Me.dispUI.InvokeAsync(Sub()
                                    End Sub)
    End Function

    Private Async Sub btnCheckCCMSv2Status_Click(sender As Object, e As EventArgs) Handles btnCheckCCMSv2Status.Click
        Try
            Dim pingResult = Await (New CCMSApiClient(ServiceProvider.ServiceSettings)).PingAsync(Nothing)
            Dim jo = pingResult.Content
            ' Interpolation turns a missing or null ReturnMessage into an empty string, which
            ' counts as a successful ping.
            Dim returnMessage = $"{jo("ReturnMessage")}"
            Dim resultMessage As New Text.StringBuilder
            ' A non-empty ReturnMessage means the ping failed, so only the diagnostic fields are
            ' listed.
            If returnMessage.Length > 0 Then
                'ping failed
                resultMessage.AppendLine($"Return Message: {returnMessage}")
                resultMessage.AppendLine($"Ping Request: {jo("PingRequest")}")
                resultMessage.AppendLine($"Source System Code: {jo("SourceSystemCode")}")
                resultMessage.AppendLine($"Approval Id: {jo("ApprovalId")}")
            Else
                ' On success every key and value of the returned object is shown.
                For Each item In jo
                    resultMessage.AppendLine($"{item.Key}: {item.Value}")
                Next
            End If
            MessageBox.Show(resultMessage.ToString, "Server Result", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try
    End Sub
End Class
