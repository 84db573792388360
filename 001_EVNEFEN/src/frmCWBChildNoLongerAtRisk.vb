Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Entities.ACCS
Imports EVNEFEN.CCS.Extensions

''' <summary>
''' Advises the subsidy service that the child of a certificate or determination is no longer at
''' risk from a chosen date.
''' </summary>
Public Class frmCWBChildNoLongerAtRisk

    ''' <summary>
    ''' The record the certificates and determinations lists hand over; one of CertificateId and
    ''' DeterminationId is set.
    ''' </summary>
    Public Class ChildNoLongerAtRiskPayload
        Public Property CertificateId As String
        Public Property DeterminationId As String
        Public Property ChildCRN As String
        Public Property ChildName As String
        Public Property ChildDateOfBirth As Date
        Public Property StartDate As Date
        Public Property SubmittedOn As Date
        Public Property WeeksAtRisk As String
    End Class

    Private payload As ChildNoLongerAtRiskPayload

    ''' <summary>
    ''' OK once the service accepted the advice.
    ''' </summary>
    Public Shared Function ShowNoLongerAtRiskDialog(payload As ChildNoLongerAtRiskPayload) As DialogResult
        Using view As New frmCWBChildNoLongerAtRisk With {.payload = payload}
            Return view.ShowDialog()
        End Using
    End Function

    Private Sub frmCWBChildNoLongerAtRisk_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim record As String = If(String.IsNullOrEmpty(payload.CertificateId), $"Determination: {payload.DeterminationId}", $"Certificate: {payload.CertificateId}")
        lblDetails.Text = $"{payload.ChildName}{Environment.NewLine}CRN: {payload.ChildCRN} - DOB: {payload.ChildDateOfBirth:dd/MM/yyyy}{Environment.NewLine}" &
                          $"{record}{Environment.NewLine}Start: {payload.StartDate:dd/MM/yyyy} - Weeks at risk: {payload.WeeksAtRisk} - Submitted: {payload.SubmittedOn:dd/MM/yyyy}"
        dtpDateNoLongerAtRisk.Value = Date.Today
    End Sub

    Private Async Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        btnSubmit.Enabled = False
        UseWaitCursor = True
        Try
            ' The request names the record by one ID: the certificate's, else the determination's.
            Dim request As New ChildNoLongerAtRiskRequest With {
                .ServiceId = clsCentreDetails.CCSServiceID,
                .CertificateId = If(String.IsNullOrEmpty(payload.CertificateId), payload.DeterminationId, payload.CertificateId),
                .DateNoLongerAtRisk = dtpDateNoLongerAtRisk.Value.Date}
            Dim response = Await Bootstrap.Container.Resolve(Of ACCSClient)().AdviseChildNoLongerAtRiskAsync(request)
            response.ShowMessage()
            If response.Success Then DialogResult = DialogResult.OK
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            btnSubmit.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
