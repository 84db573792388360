Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Entities.ACCS
Imports EVNEFEN.CCS.Extensions

''' <summary>
''' Cancels a child wellbeing certificate with the subsidy service, giving the reason and the
''' provider's declaration.
''' </summary>
Public Class frmCWBCancelCertificateDialog
    ''' <summary>
    ''' Set by ShowCancellationDialog before the form loads. Both Load and the cancel request read
    ''' it.
    ''' </summary>
    Private certificate As ACCSCertificate

    ''' <summary>
    ''' OK once the service cancelled the certificate.
    ''' </summary>
    Public Shared Function ShowCancellationDialog(certificate As ACCSCertificate) As DialogResult
        ' The form is disposed once ShowDialog returns. The result is OK only after a successful
        ' cancellation; any other way out returns the result the form closed with.
        Using view As New frmCWBCancelCertificateDialog With {.certificate = certificate}
            Return view.ShowDialog()
        End Using
    End Function

    Private Sub frmCWBCancelCertificateDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblDetails.Text = $"Certificate: {certificate.CertificateId}{Environment.NewLine}" &
                          $"{certificate.ChildLastName}, {certificate.ChildFirstName} - CRN: {certificate.ChildCRN}{Environment.NewLine}" &
                          $"Start: {certificate.CertificateStartDate:dd/MM/yyyy} - Weeks at risk: {certificate.WeeksAtRisk}"
    End Sub

    Private Async Sub btnCancelCertificate_Click(sender As Object, e As EventArgs) Handles btnCancelCertificate.Click
        ' A reason and the ticked declaration are both required before anything is sent.
        If String.IsNullOrWhiteSpace(txtReason.Text) OrElse Not chkDeclaration.Checked Then
            Me.ShowErrorMessage("Type the reason for the cancellation and tick the declaration.", "Unsuccessful")
            Exit Sub
        End If
        ' The button stays disabled during the request so it cannot be sent twice. Finally
        ' re-enables it, including after an error.
        btnCancelCertificate.Enabled = False
        UseWaitCursor = True
        Try
            Dim response = Await Bootstrap.Container.Resolve(Of ACCSClient)().CancelCertificateAsync(certificate.CertificateId, txtReason.Text.Trim, chkDeclaration.Checked)
            ' The service's message is shown whether or not the request succeeded. Setting
            ' DialogResult to OK closes the modal form.
            response.ShowMessage()
            If response.Success Then DialogResult = DialogResult.OK
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            btnCancelCertificate.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
