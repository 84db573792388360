Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.Entities.ACCS
Imports EVNEFEN.CCS.Extensions

''' <summary>
''' Submits a new child wellbeing certificate, or shows one already submitted and advises the
''' service of the State/Territory body notified about the child.
''' </summary>
Public Class frmCWBCertificateDetails
    ''' <summary>
    ''' Nothing for a new certificate. ShowUpdateCertificateDialog sets it for an existing one,
    ''' which switches Load into read-only display.
    ''' </summary>
    Private certificate As ACCSCertificate
    ''' <summary>
    ''' The children lookup table is loaded on the first Locate Child click and reused after that.
    ''' </summary>
    Private dtChildren As DataTable

    ''' <summary>
    ''' OK once the service accepted the new certificate.
    ''' </summary>
    Public Shared Function ShowCreateCertificateDialog() As DialogResult
        Using view As New frmCWBCertificateDetails
            Return view.ShowDialog()
        End Using
    End Function

    ''' <summary>
    ''' OK once the service accepted a State/Territory notification for the certificate.
    ''' </summary>
    Public Shared Function ShowUpdateCertificateDialog(certificate As ACCSCertificate) As DialogResult
        ' Without a certificate there is nothing to update, so the form is not shown and Cancel is
        ' returned.
        If certificate Is Nothing Then Return DialogResult.Cancel
        Using view As New frmCWBCertificateDetails With {.certificate = certificate}
            Return view.ShowDialog()
        End Using
    End Function

    Private Sub frmCWBCertificateDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each list is bound to Key/Value rows built from the CCS constants. Key is what is sent
        ' and compared; Value is what is shown.
        cboWeeksAtRisk.ValueMember = "Key"
        cboWeeksAtRisk.DisplayMember = "Value"
        cboWeeksAtRisk.DataSource = CCSConstants.ChildWellbeingNumberOfWeeksAtRiskForCertificate.ToDataTable
        clbRiskReasons.ValueMember = "Key"
        clbRiskReasons.DisplayMember = "Value"
        clbRiskReasons.DataSource = CCSConstants.ChildWellbeingRiskReasons.ToDataTable
        cboBodyType.ValueMember = "Key"
        cboBodyType.DisplayMember = "Value"
        cboBodyType.DataSource = CCSConstants.ChildWellbeingBodyTypes.ToDataTable
        dtpCertificateStartDate.Value = Date.Today
        dtpDateNotified.Value = Date.Today

        ' A new certificate hides the State/Territory group, because a notification needs an
        ' existing certificate ID.
        If certificate Is Nothing Then
            Text = "New Child Wellbeing Certificate"
            grpStateTerritory.Visible = False
            Exit Sub
        End If

        ' An existing certificate is shown as the service holds it; only the notification is sent.
        Text = $"Child Wellbeing Certificate {certificate.CertificateId}"
        ' GetOrDefault is given the raw status as its fallback for the displayed status text.
        lblStatus.Text = $"Certificate {certificate.CertificateId} - {CCSConstants.ChildWellbeingCertificateStatuses.GetOrDefault(certificate.Status, certificate.Status)}"
        txtChildFirstName.Text = certificate.ChildFirstName
        txtChildLastName.Text = certificate.ChildLastName
        txtChildCRN.Text = certificate.ChildCRN
        dtpChildDateOfBirth.Value = certificate.ChildDateOfBirth
        txtEnrolmentId.Text = certificate.EnrolmentId
        dtpCertificateStartDate.Value = certificate.CertificateStartDate
        ' WeeksAtRisk is converted to text before it is matched against the combo's values.
        cboWeeksAtRisk.SelectedValue = certificate.WeeksAtRisk.ToString()
        chkIsEvidenceHeld.Checked = certificate.IsEvidenceHeld
        ' Each reason is ticked when its key appears among the certificate's risk reasons.
        For i = 0 To clbRiskReasons.Items.Count - 1
            Dim key As String = $"{DirectCast(clbRiskReasons.Items(i), DataRowView)("Key")}"
            clbRiskReasons.SetItemChecked(i, certificate.RiskReasons.Any(Function(r) r.Reason = key))
        Next
        ' Disabling the certificate panel and hiding Submit leaves sending the notification as the
        ' only action.
        pnCertificate.Enabled = False
        btnSubmit.Visible = False
    End Sub

    Private Sub btnLocateChild_Click(sender As Object, e As EventArgs) Handles btnLocateChild.Click
        If dtChildren Is Nothing Then dtChildren = ChildWellbeingFormHelpers.LoadChildrenLookupTableWithEnrolmentId()
        ChildWellbeingFormHelpers.ShowChildrenLookupDialog(dtChildren,
            Sub(selectedRow As DataRow)
                ' A lookup closed without a choice changes nothing. A null date of birth keeps the
                ' picker's current value.
                If selectedRow Is Nothing Then Exit Sub
                txtChildFirstName.Text = $"{selectedRow("Firstname")}"
                txtChildLastName.Text = $"{selectedRow("Surname")}"
                txtChildCRN.Text = $"{selectedRow("CRN")}"
                If Not IsDBNull(selectedRow("DOB")) Then dtpChildDateOfBirth.Value = CDate(selectedRow("DOB"))
                txtEnrolmentId.Text = $"{selectedRow("EnrolmentId")}"
            End Sub)
    End Sub

    ''' <summary>
    ''' Every problem is collected and shown together in one message. The function returns True only
    ''' when none was found.
    ''' </summary>
    Private Function IsFormValid() As Boolean
        Dim errors As New List(Of String)
        If String.IsNullOrWhiteSpace(txtChildCRN.Text) Then errors.Add(" - The child's CRN is required.")
        If String.IsNullOrWhiteSpace(txtChildFirstName.Text) OrElse String.IsNullOrWhiteSpace(txtChildLastName.Text) Then errors.Add(" - The child's name is required.")
        If cboWeeksAtRisk.SelectedIndex = -1 Then errors.Add(" - Select the number of weeks at risk.")
        If clbRiskReasons.CheckedItems.Count = 0 Then errors.Add(" - Tick at least one risk reason.")
        If errors.Count > 0 Then Me.ShowErrorMessage(String.Join(Environment.NewLine, errors), "Unsuccessful")
        Return errors.Count = 0
    End Function

    Private Async Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        If Not IsFormValid() Then Exit Sub
        btnSubmit.Enabled = False
        UseWaitCursor = True
        Try
            ' A blank enrolment ID is sent as Nothing rather than empty text, and dates are sent
            ' without their time part. Each ticked reason becomes one RiskReason carrying its key.
            Dim newCertificate As New ACCSCertificate With {
                .ServiceId = clsCentreDetails.CCSServiceID,
                .EnrolmentId = If(String.IsNullOrWhiteSpace(txtEnrolmentId.Text), Nothing, txtEnrolmentId.Text.Trim),
                .ChildCRN = txtChildCRN.Text.Trim,
                .ChildFirstName = txtChildFirstName.Text.Trim,
                .ChildLastName = txtChildLastName.Text.Trim,
                .ChildDateOfBirth = dtpChildDateOfBirth.Value.Date,
                .CertificateStartDate = dtpCertificateStartDate.Value.Date,
                .WeeksAtRisk = CInt(cboWeeksAtRisk.SelectedValue),
                .IsEvidenceHeld = chkIsEvidenceHeld.Checked,
                .RiskReasons = clbRiskReasons.CheckedItems.Cast(Of DataRowView).Select(Function(r) New RiskReason With {.Reason = $"{r("Key")}"}).ToList()}
            Dim response = Await Bootstrap.Container.Resolve(Of ACCSClient)().SubmitCertificateAsync(newCertificate)
            If response.Success Then
                ' The ?. leaves the ID blank when the response carries no result.
                MessageBox.Show($"Certificate submitted under ID {response.Result?.CertificateId}.", "Certificate Submitted", MessageBoxButtons.OK, MessageBoxIcon.Information)
                DialogResult = DialogResult.OK
            Else
                ' On failure the form stays open with its entries intact, so they can be corrected
                ' and submitted again.
                response.ShowMessage()
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            btnSubmit.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    Private Async Sub btnNotifyStateTerritory_Click(sender As Object, e As EventArgs) Handles btnNotifyStateTerritory.Click
        ' Both the body type and the organisation's name are required before the notification is
        ' sent.
        If cboBodyType.SelectedIndex = -1 OrElse String.IsNullOrWhiteSpace(txtOrganisationName.Text) Then
            Me.ShowErrorMessage("Select the body type and type the organisation's name.", "Unsuccessful")
            Exit Sub
        End If
        btnNotifyStateTerritory.Enabled = False
        UseWaitCursor = True
        Try
            Dim update As New StateTerritoryBodyUpdate With {
                .BodyType = $"{cboBodyType.SelectedValue}",
                .OrganisationName = txtOrganisationName.Text.Trim,
                .DateNotified = dtpDateNotified.Value.Date}
            ' The notification is sent under the shown certificate's ID. The group holding this
            ' button is hidden when there is no certificate.
            Dim response = Await Bootstrap.Container.Resolve(Of ACCSClient)().UpdateStateTerritoryAsync(certificate.CertificateId, update)
            response.ShowMessage()
            If response.Success Then DialogResult = DialogResult.OK
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            btnNotifyStateTerritory.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
