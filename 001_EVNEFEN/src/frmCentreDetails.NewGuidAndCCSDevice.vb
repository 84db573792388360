' Handles four buttons on the centre details form. Two clear online booking data, and two register
' or refresh a CCS device. The booking handlers ask the user to confirm, await
' bookManager.ClearCentreData and show the wait cursor while it runs; one of them also writes a
' new centre GUID and restarts the application. The device handlers check a guard method first,
' then lock the tab control while awaiting a device service resolved from the Autofac container.
' On activation they persist the response through DeviceManager; otherwise they list the returned
' error codes.
Imports System.Net.Http
Imports System.Data.Common
Imports System.Xml.Serialization
Imports System.Windows.Threading
Imports Autofac
Imports KindyManager.Services
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.DeviceRegistration
Imports KindyManager.SmsMessages
Imports System.ServiceModel
Imports System.Web.Services
Partial Public Class frmCentreDetails
    Inherits System.Windows.Forms.Form

    Private Async Sub butCreateNewGuid_Click(sender As Object, e As EventArgs) Handles butCreateNewGuid.Click
        ' Choosing Cancel skips the whole handler, so nothing is cleared.
        If MessageBox.Show("Creating new Guid will clear online booking data, do you want to continue?", "New GUID", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            Try
                Dispatcher.CurrentDispatcher.Invoke(Sub() Me.UseWaitCursor = True)

                ' The new GUID is created only if this await completes without throwing; an
                ' exception jumps to Catch and the stored GUID stays unchanged. The returned
                ' message is not used here.
                Dim clearMessage = Await bookManager.ClearCentreData()

                ' If we get here then the data was cleared successfully
                txtCentreGuid.Text = Guid.NewGuid.ToString
                ' With no Where clause, every CentreDetails row receives the new GUID.
                Vars.gblDBConnector.ExecuteNonQuery("Update CentreDetails Set CentreDetailsGUID = '" & txtCentreGuid.Text & "'")
                MsgBox("Exisitng online booking data has been cleared and new Centre ID has been created. Applicaton will now restart.")
                Application.Restart()
            Catch ex As Exception
                FormExtensions.ShowErrorMessage(Me, ex, "Unsuccessful")
            Finally
                ' Runs whether the clear succeeded or failed, so the wait cursor is always reset.
                Dispatcher.CurrentDispatcher.Invoke(Sub() Me.UseWaitCursor = False)
            End Try
        End If
    End Sub

    Private Async Sub btnClearOnlineData_Click(sender As Object, e As EventArgs) Handles btnClearOnlineData.Click

        If MessageBox.Show("Are you sure you want to clear online booking data?", "New GUID", MessageBoxButtons.OKCancel) = DialogResult.OK Then
            Try
                Dispatcher.CurrentDispatcher.Invoke(Sub() Me.UseWaitCursor = True)

                ' Unlike the new GUID handler, this one shows the message returned by the clear.
                Dim clearMessage = Await bookManager.ClearCentreData()

                ' If we get here then the data was cleared successfully
                MsgBox(clearMessage)
            Catch ex As Exception
                FormExtensions.ShowErrorMessage(Me, ex, "Unsuccessful")
            Finally
                Dispatcher.CurrentDispatcher.Invoke(Sub() Me.UseWaitCursor = False)
            End Try
        End If
    End Sub

    Protected Async Sub btnCSSRegisterDevice_Click(sender As Object, e As EventArgs) Handles btnCCSRegisterDevice.Click
        ' When the guard returns False, the handler returns before any control is disabled.
        If Not CanRegisterCCSDevice() Then
            Exit Sub
        End If
        Try
            ' Locking the tabs blocks other input during the await. DoEvents lets the disabled
            ' state and the wait cursor repaint before the call starts.
            TabControl1.Enabled = False
            UseWaitCursor = True
            Application.DoEvents()
            Dim _deviceService As IDeviceServices = Bootstrap.Container.Resolve(Of IDeviceServices)()
            ' All three inputs are trimmed, so surrounding spaces never reach the service.
            Dim registrationPayload As RegistrationDevicePayload = New RegistrationDevicePayload With {
                .ActivationCode = txtCCSDeviceActivationCode.Text.Trim,
                .DeviceName = txtCCSDeviceName.Text.Trim,
                .PRODAOrgId = txtCCSDeviceOrgId.Text.Trim
                }
            Dim response = Await _deviceService.RegisterDeviceAsync(registrationPayload)
            If response.IsDeviceActivated Then
                lblCCSRegistrationResponse.ForeColor = Color.Green
                lblCCSRegistrationResponse.Text = "Device activated successfully"
                lblCCSDeviceRegStatus.Text = "Activated"
                ' The date is shown as day/month/year with a 24-hour time; a Nothing expiry leaves
                ' the label empty.
                lblCCSDeviceKeyExpiry.Text = response.KeyExpiryOn?.ToString("dd/MM/yyyy HH:mm")
                lblCCSDeviceExpiryOn.Text = response.DeviceExpiryOn?.ToString("dd/MM/yyyy HH:mm")
                lblCCSDeviceName.Text = response.DeviceName
                lblCCSDeviceOrgId.Text = response.PRODAOrgId
                btnCCSRefreshDevice.Enabled = True

                ' Saving happens only after a successful activation, so a failed attempt never
                ' overwrites stored registration data.
                DeviceManager.SaveDeviceRegistration(response)
                DeviceManager.UpdateCentreDetailsProperties(response)
            Else
                lblCCSRegistrationResponse.ForeColor = Color.Red
                ' Each error entry becomes "key - text". The text comes from the mapping for that
                ' key, or from the entry's own value if the key is unmapped. If ErrorMessage is
                ' Nothing, the empty array leaves the label blank.
                lblCCSRegistrationResponse.Text = String.Join(Environment.NewLine,
                    If(response.ErrorMessage?.Select(Function(er) $"{er.Key} - {Constants.CCSConstants.PRODAErrorCodesMapping.GetOrDefault(er.Key, er.Value)}"), New String() {})
                    )
            End If
        Catch ex As Exception
            lblCCSRegistrationResponse.ForeColor = Color.Red
            lblCCSRegistrationResponse.Text = ex.Message
            FormExtensions.ShowErrorMessage(Me, ex, "Unsuccessful")
        Finally
            ' Re-enables the tabs on success, failure or exception.
            TabControl1.Enabled = True
            UseWaitCursor = False
        End Try
        Application.DoEvents()
    End Sub

    Protected Async Sub btnCSSRefreshDevice_Click(sender As Object, e As EventArgs) Handles btnCCSRefreshDevice.Click
        If Not CanRefreshDeviceKeys() Then
            Exit Sub
        End If
        Try
            TabControl1.Enabled = False
            UseWaitCursor = True
            Application.DoEvents()
            Dim _deviceService As IDeviceServices = Bootstrap.Container.Resolve(Of IDeviceServices)()
            ' This call sends no form input, unlike registration.
            Dim response = Await _deviceService.RefreshDeviceAccessAsync()
            If response.IsDeviceActivated Then
                lblCCSRegistrationResponse.ForeColor = Color.Green
                lblCCSRegistrationResponse.Text = "Device refreshed successfully"

                DeviceManager.SaveDeviceRegistration(response)
                DeviceManager.UpdateCentreDetailsProperties(response)

                ' The labels are refilled by reloading, not set one by one. This happens after the
                ' save so the reload sees the new values.
                LoadCCSDeviceRegistration()
            Else
                lblCCSRegistrationResponse.ForeColor = Color.Red
                lblCCSRegistrationResponse.Text = String.Join(Environment.NewLine,
                    If(response.ErrorMessage?.Select(Function(er) $"{er.Key} - {Constants.CCSConstants.PRODAErrorCodesMapping.GetOrDefault(er.Key, er.Value)}"), New String() {})
                    )
            End If
        Catch ex As Exception
            lblCCSRegistrationResponse.ForeColor = Color.Red
            ' Prefers the inner exception's message and falls back to the outer one.
            lblCCSRegistrationResponse.Text = If(ex.InnerException?.Message, ex.Message)
            FormExtensions.ShowErrorMessage(Me, ex, "Unsuccessful")
        Finally
            TabControl1.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub
End Class
