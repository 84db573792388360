Imports Autofac
Imports VALLANOR.CCS.Client

''' <summary>
''' The provider record CCS holds for the centre's provider ID, with the provider's services.
''' </summary>
Public Class frmCCSProviderDetails

    ''' <summary>
    ''' The provider is read as soon as the form opens, and the Refresh button repeats exactly the
    ''' same read.
    ''' </summary>
    Private Async Sub frmCCSProviderDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Await LoadProvider()
    End Sub

    Private Async Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Await LoadProvider()
    End Sub

    ''' <summary>
    ''' While the read runs, the top panel is disabled and the wait cursor is shown, so no second
    ''' read can be started from the form. The Finally block restores both whether the read
    ''' succeeds, finds nothing or throws.
    ''' </summary>
    Private Async Function LoadProvider() As Task
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            lblStatus.Text = "Reading the provider from CCS..."
            ' The expand option asks CCS to return the provider's services along with it; they
            ' fill the grid below.
            Dim provider = Await Bootstrap.Container.Resolve(Of AccountManagementClient)().GetProviderAsync(clsCentreDetails.CCSProviderId, FluentExpandOptions.Create().To("Service"))
            ' When no provider is found, the ID box and the grid keep what a previous read put
            ' there. The Return still runs the Finally block.
            If provider Is Nothing Then
                lblStatus.Text = $"CCS holds no provider {clsCentreDetails.CCSProviderId}."
                Return
            End If
            txtProviderId.Text = provider.ProviderId
            Dim services As New DataTable
            services.Columns.Add("ServiceId")
            services.Columns.Add("ServiceName")
            For Each service In provider.Services
                services.Rows.Add(service.ServiceId, service.Name)
            Next
            grdServices.DataSource = services
            lblStatus.Text = $"{services.Rows.Count} service(s)."
        Catch ex As Exception
            ' The progress text is cleared so it no longer suggests that the read is still
            ' running.
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Function
End Class
