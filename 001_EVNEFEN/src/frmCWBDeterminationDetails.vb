Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.Entities.ACCS
Imports EVNEFEN.CCS.Extensions

''' <summary>
''' Applies to the subsidy service for a child wellbeing determination, or shows one already
''' applied for.
''' </summary>
Public Class frmCWBDeterminationDetails
    ''' <summary>
    ''' Nothing puts the form in apply mode; a set value puts it in view mode, and it is assigned in
    ''' the object initializer so that Load already sees it.
    ''' </summary>
    Private determination As ACCSDetermination
    ''' <summary>
    ''' The children lookup table is loaded on the first Locate click and reused for later clicks.
    ''' </summary>
    Private dtChildren As DataTable

    ''' <summary>
    ''' OK once the service accepted the application.
    ''' </summary>
    Public Shared Function ShowApplyForDeterminationDialog() As DialogResult
        Using view As New frmCWBDeterminationDetails
            Return view.ShowDialog()
        End Using
    End Function

    ''' <summary>
    ''' A Nothing determination returns Cancel without opening the form.
    ''' </summary>
    Public Shared Function ShowDeterminationDetailsDialog(determination As ACCSDetermination) As DialogResult
        If determination Is Nothing Then Return DialogResult.Cancel
        Using view As New frmCWBDeterminationDetails With {.determination = determination}
            Return view.ShowDialog()
        End Using
    End Function

    Private Sub frmCWBDeterminationDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboWeeksAtRisk.ValueMember = "Key"
        cboWeeksAtRisk.DisplayMember = "Value"
        ' Keys are compared later as strings, since view mode sets SelectedValue from
        ' WeeksAtRisk.ToString() and submit converts SelectedValue back with CInt.
        cboWeeksAtRisk.DataSource = CCSConstants.ChildWellbeingNumberOfWeeksAtRiskForDetermination.ToDataTable
        ' Start date defaults to today and is overwritten below in view mode.
        dtpDeterminationStartDate.Value = Date.Today

        If determination Is Nothing Then
            Text = "Apply for a Child Wellbeing Determination"
            Exit Sub
        End If

        Text = $"Child Wellbeing Determination {determination.DeterminationId}"
        ' An unknown status code is shown as the raw code, and the updated date is added only when
        ' LastUpdatedOn has a value, converted to local time.
        lblStatus.Text = $"Determination {determination.DeterminationId} - {CCSConstants.ChildWellbeingDeterminationStatuses.GetOrDefault(determination.Status, determination.Status)}" &
                         $" - Submitted {determination.DeterminationSubmittedOn:dd/MM/yyyy}" &
                         If(determination.LastUpdatedOn.HasValue, $" - Updated {determination.LastUpdatedOn.Value.ToLocalTime:dd/MM/yyyy}", "")
        txtChildFirstName.Text = determination.ChildFirstName
        txtChildLastName.Text = determination.ChildLastName
        txtChildCRN.Text = determination.ChildCRN
        dtpChildDateOfBirth.Value = determination.ChildDateOfBirth
        txtEnrolmentId.Text = determination.EnrolmentId
        dtpDeterminationStartDate.Value = determination.DeterminationStartDate
        cboWeeksAtRisk.SelectedValue = determination.WeeksAtRisk.ToString()
        ' Disabling the panel makes every field read-only, and hiding Submit stops an existing
        ' determination being sent again.
        pnDetermination.Enabled = False
        btnSubmit.Visible = False
    End Sub

    Private Sub btnLocateChild_Click(sender As Object, e As EventArgs) Handles btnLocateChild.Click
        If dtChildren Is Nothing Then dtChildren = ChildWellbeingFormHelpers.LoadChildrenLookupTableWithEnrolmentId()
        ChildWellbeingFormHelpers.ShowChildrenLookupDialog(dtChildren,
            Sub(selectedRow As DataRow)
                ' A Nothing row leaves every field as it was.
                If selectedRow Is Nothing Then Exit Sub
                txtChildFirstName.Text = $"{selectedRow("Firstname")}"
                txtChildLastName.Text = $"{selectedRow("Surname")}"
                txtChildCRN.Text = $"{selectedRow("CRN")}"
                ' A DBNull date of birth leaves the picker's previous value in place.
                If Not IsDBNull(selectedRow("DOB")) Then dtpChildDateOfBirth.Value = CDate(selectedRow("DOB"))
                txtEnrolmentId.Text = $"{selectedRow("EnrolmentId")}"
            End Sub)
    End Sub

    Private Async Sub btnSubmit_Click(sender As Object, e As EventArgs) Handles btnSubmit.Click
        ' All failed checks are collected and shown together, and nothing is sent while any
        ' remain; e.g. a blank CRN and no weeks selected give two lines.
        Dim errors As New List(Of String)
        If String.IsNullOrWhiteSpace(txtChildCRN.Text) Then errors.Add(" - The child's CRN is required.")
        If String.IsNullOrWhiteSpace(txtChildFirstName.Text) OrElse String.IsNullOrWhiteSpace(txtChildLastName.Text) Then errors.Add(" - The child's name is required.")
        If cboWeeksAtRisk.SelectedIndex = -1 Then errors.Add(" - Select the number of weeks at risk.")
        If errors.Count > 0 Then
            Me.ShowErrorMessage(String.Join(Environment.NewLine, errors), "Unsuccessful")
            Exit Sub
        End If
        btnSubmit.Enabled = False
        UseWaitCursor = True
        Try
            ' A blank enrolment ID is sent as Nothing rather than an empty string, and every text
            ' value is trimmed.
            Dim request As New ACCSDetermination With {
                .ServiceId = clsCentreDetails.CCSServiceID,
                .EnrolmentId = If(String.IsNullOrWhiteSpace(txtEnrolmentId.Text), Nothing, txtEnrolmentId.Text.Trim),
                .ChildCRN = txtChildCRN.Text.Trim,
                .ChildFirstName = txtChildFirstName.Text.Trim,
                .ChildLastName = txtChildLastName.Text.Trim,
                .ChildDateOfBirth = dtpChildDateOfBirth.Value.Date,
                .DeterminationStartDate = dtpDeterminationStartDate.Value.Date,
                .WeeksAtRisk = CInt(cboWeeksAtRisk.SelectedValue)}
            Dim response = Await Bootstrap.Container.Resolve(Of ACCSClient)().ApplyForDeterminationAsync(request)
            If response.Success Then
                ' If the service returns no Result, the ID in the message is blank.
                MessageBox.Show($"Application submitted under ID {response.Result?.DeterminationId}.", "Determination Applied For", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Setting DialogResult on a modal form closes it, so the caller gets OK.
                DialogResult = DialogResult.OK
            Else
                response.ShowMessage()
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            ' Runs on every outcome, so a failed or rejected submit can be retried.
            btnSubmit.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
