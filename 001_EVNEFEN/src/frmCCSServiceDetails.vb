Imports Autofac
Imports VALLANOR.CCS.Client

''' <summary>
''' The service record CCS holds for the centre's service ID.
''' </summary>
Public Class frmCCSServiceDetails

    ''' <summary>
    ''' The service is read when the form opens, and Refresh repeats the read.
    ''' </summary>
    Private Async Sub frmCCSServiceDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Await LoadService()
    End Sub

    Private Async Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Await LoadService()
    End Sub

    ''' <summary>
    ''' The top panel is disabled and the wait cursor shown for the whole read. The Finally block
    ''' restores both on every path, including the early Return.
    ''' </summary>
    Private Async Function LoadService() As Task
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            lblStatus.Text = "Reading the service from CCS..."
            Dim service = Await Bootstrap.Container.Resolve(Of AccountManagementClient)().GetServiceAsync(clsCentreDetails.CCSServiceID)
            ' When CCS returns nothing, the three boxes keep whatever a previous read put in them.
            If service Is Nothing Then
                lblStatus.Text = $"CCS holds no service {clsCentreDetails.CCSServiceID}."
                Return
            End If
            txtServiceId.Text = service.ServiceId
            txtServiceName.Text = service.ServiceName
            txtProviderId.Text = service.ProviderId
            lblStatus.Text = "Service read from CCS."
        Catch ex As Exception
            ' The status line is cleared before the error dialog is shown.
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Function
End Class
