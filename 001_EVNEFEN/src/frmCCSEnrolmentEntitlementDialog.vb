' Displays one Entitlement in a modal dialog, either one that is passed in or one fetched by
' enrolment id. The Load handler captures the UI dispatcher, creates the client and starts
' LoadEntitlment on a pool thread. LoadEntitlment disables Panel1 during the fetch and stores any
' result in the entitlement field. It then goes back through the dispatcher to either fill the
' text boxes or close the form. The id overload of ShowEntitlementDialog returns that field after
' the dialog closes.
Imports System.Windows.Threading
Imports VALLANOR.CCS.Client.Entities.Entitlements
Public Class frmCCSEnrolmentEntitlementDialog
    Private uiDispatcher As Dispatcher
    Private enrolmentId As String
    Private entitlement As Entitlement

    Private EntitlementClient As CCSEntitlementClient

    Private Sub frmCCSEnrolmentEntitlementDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Captured on the UI thread because LoadEntitlment runs on a pool thread and reaches
        ' controls only through this dispatcher.
        uiDispatcher = Dispatcher.CurrentDispatcher
        RunOnLoaded(Me,
            Sub()
                EntitlementClient = New CCSEntitlementClient
                Task.Run(AddressOf LoadEntitlment)
            End Sub)
    End Sub

    Public Shared Function ShowEntitlementDialog(enrolmentId As String) As Entitlement
        Dim view = New frmCCSEnrolmentEntitlementDialog With {.enrolmentId = enrolmentId}
        view.ShowDialog()
        ' Read after the dialog closes, so this is Nothing when the lookup found nothing or threw.
        Return view.entitlement
    End Function

    Public Shared Sub ShowEntitlementDialog(entitlement As Entitlement)
        ' Without an id or an entitlement, LoadEntitlment would just close the form, so Nothing is
        ' returned early.
        If entitlement Is Nothing Then Return
        Dim view = New frmCCSEnrolmentEntitlementDialog With {.entitlement = entitlement}
        view.ShowDialog()
    End Sub

    Private Sub FillEntitlementDetails(entitlement As Entitlement)
        txtAbsenceCount.Text = entitlement.AbsenceCount
        txtAnnualCapReached.Text = If(entitlement.AnnualCapReached, "Yes", "No")
        txtApportionedHours.Text = entitlement.ApportionedHoursPerFortnight
        txtEnrolment.Text = entitlement.EnrolmentId
        txtHourlyRateCap.Text = entitlement.AccsHourlyRateCapIncreasePercentage
        txtPercentageEntitled.Text = entitlement.CcsPercentage
        txtPercentWithholding.Text = entitlement.CcsWithholdingPercentage
        txtTotalHours.Text = entitlement.CcsTotalHoursPerFortnight
        txtValidAsAt.Text = $"{entitlement.DateOfEntitlement:dd/MM/yyyy}"
        txtPSHoursEligible.Text = If(entitlement.PreschoolExemption, "Yes", "No")
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' Escape only closes the form while Panel1 is enabled, so it is ignored during the fetch.
        If keyData = Keys.Escape And Panel1.Enabled Then
            Close()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Async Sub LoadEntitlment()
        Dim entitlment As Entitlement
        ' An empty id means an entitlement was passed in, so the fetch is skipped and its fields
        ' are filled below.
        If Not String.IsNullOrEmpty(enrolmentId) Then
            Try
                uiDispatcher.Invoke(Sub()
                                        Panel1.Enabled = False
                                        UseWaitCursor = True
                                    End Sub)

                entitlment = Await EntitlementClient.GetEntitlementAsync(enrolmentId)
                If entitlment Is Nothing Then
                    MessageBox.Show("Enrolment entitlement not found")
                Else
                    Me.entitlement = entitlment
                End If
            Catch ex As Exception
                ShowErrorMessage(Me, ex, "Unsuccessful")
            Finally
                uiDispatcher.Invoke(Sub()
                                        Panel1.Enabled = True
                                        UseWaitCursor = False
                                    End Sub)
            End Try
        End If

        ' A missing result or a caught error leaves the field Nothing, and the form then closes
        ' itself.
        If Me.entitlement Is Nothing Then
            uiDispatcher.Invoke(Sub() Close())
        Else
            uiDispatcher.Invoke(Sub() FillEntitlementDetails(Me.entitlement))
        End If
    End Sub
End Class
