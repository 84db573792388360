' Lists child wellbeing certificates fetched through the ACCS client, filtered by certificate
' start range, submission range and an optional chosen child, and lets the user open dialogs to
' create, update, cancel or end-risk a certificate. RefreshCertificates builds the filter from the
' checkboxes, date pickers and the selected-child fields, awaits the client, then passes the list
' to LoadCertificates. LoadCertificates binds the grid and also mirrors each certificate into the
' local CCSReminders table. The last fetched list is kept in certificatesList so the grid handlers
' can recover the full certificate by its id. Whenever a dialog returns OK, the list is fetched
' again.
Imports System.Data.OleDb
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.DataFilters
Imports VALLANOR.CCS.Client.Entities.ACCS
Imports EVNEFEN.CollectionExtensions

Public Class frmCWBCertificates
    Private dtChildren As DataTable
    Private selectedChildRow As DataRow
    ''' <summary>
    ''' Set together with selectedChildDateOfBirth only when the looked-up DOB parses; Nothing means
    ''' no child filter is applied.
    ''' </summary>
    Private selectedChildCRN As String
    ''' <summary>
    ''' Date.MinValue means no child is selected.
    ''' </summary>
    Private selectedChildDateOfBirth As Date
    Private uiDispatcher As Windows.Threading.Dispatcher
    ''' <summary>
    ''' Holds the list last given to LoadCertificates; it stays Nothing until the first successful
    ''' refresh.
    ''' </summary>
    Private certificatesList As IList(Of ACCSCertificate)

    Private accsClient As ACCSClient

    Private Sub frmCWBCertificates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Resolved on load, so the form must be loaded before any refresh can call the client.
        accsClient = Bootstrap.Container.Resolve(Of ACCSClient)
        uiDispatcher = System.Windows.Threading.Dispatcher.CurrentDispatcher()

        ' The default window runs from 28 days before the next Monday up to that Monday; for
        ' example, a next Monday of the 29th gives a start on the 1st of the same 29-day span.
        dtpCertificateDateFrom.Value = DateTimeUtils.GetNextMonday().AddDays(-28)
        dtpCertificateDateTo.Value = DateTimeUtils.GetNextMonday()

        ' The submission range starts with the same window as the certificate range.
        dtpCertSubmissionFrom.Value = dtpCertificateDateFrom.Value
        dtpCertSubmissionTo.Value = dtpCertificateDateTo.Value
    End Sub

    Private Sub LoadCertificates(certificates As IList(Of ACCSCertificate))
        Dim cn As OleDbConnection = New OleDbConnection(gblConnectionString)

        Dim da As OleDbDataAdapter = New OleDbDataAdapter("Select * From CCSReminders", cn)
        ' The builder derives insert and update commands from the Select * query, which is what
        ' lets da.Update write rows back.
        Dim CB = New OleDbCommandBuilder(da)
        Dim dt As DataTable = New DataTable()
        Dim ds As DataSet = New DataSet()

        Try
            da.Fill(dt)
        Catch ex As Exception
            Vars.gblDBConnector.CreateTable("CCSReminders")
            Vars.gblDBConnector.AddField("CCSRemindersGuid", "CCSReminders", ColType.Text, False, 50, False, False, False)
            Vars.gblDBConnector.AddField("NoticeID", "CCSReminders", ColType.Text, False, 50, False, False, False)
            Vars.gblDBConnector.AddField("ChildCRN", "CCSReminders", ColType.Text, False, 10, False, False, False)
            Vars.gblDBConnector.AddField("StartDate", "CCSReminders", ColType.Date, 0)
            Vars.gblDBConnector.AddField("WeeksAtRisk", "CCSReminders", ColType.Integer, False, 5, False, False, False)
            Vars.gblDBConnector.AddField("NoticeStatus", "CCSReminders", ColType.Text, False, 50, False, False, False)
            Vars.gblDBConnector.AddField("NoticeType", "CCSReminders", ColType.Text, False, 50, False, False, False)
            Vars.gblDBConnector.AddField("Comments", "CCSReminders", ColType.Text, False, 100, False, False, False)
            da.Fill(dt)
        End Try


        ds.Tables.Add(dt)

        ' Stored before the grid is bound, so row handlers always look up certificates from the
        ' list being displayed.
        certificatesList = certificates

        ' Load DataTable with all the Certificates.
        Dim dtCertificates As DataTable = New DataTable()
        dtCertificates.Columns.Add("ChildName", GetType(String))
        dtCertificates.Columns.Add("ChildCRN", GetType(String))
        dtCertificates.Columns.Add("ChildDateOfBirth", GetType(Date))
        dtCertificates.Columns.Add("CertificateId", GetType(String))
        dtCertificates.Columns.Add("CertificateStatus", GetType(String))
        dtCertificates.Columns.Add("SubmissionDate", GetType(DateTime))
        dtCertificates.Columns.Add("CertificateStartDate", GetType(DateTime))
        dtCertificates.Columns.Add("WeeksAtRisk", GetType(String))
        dtCertificates.Columns.Add("IsEvidenceHeld", GetType(Boolean))
        For Each cert As ACCSCertificate In certificates
            ' A reminder row is matched on both NoticeID and ChildCRN; an existing row only has
            ' its status refreshed, so its start date and weeks keep their first recorded values.
            Dim dr As DataRow = dt.Select($"NoticeID = '{cert.CertificateId}' and ChildCRN = '{cert.ChildCRN}'").FirstOrDefault()
            If dr Is Nothing Then
                dr = dt.NewRow()
                dr("NoticeID") = cert.CertificateId
                ' DataRow column names are matched case-insensitively, so this reaches the
                ' ChildCRN column.
                dr("childCrn") = cert.ChildCRN
                ' Statuses missing from the lookup are stored as "Manual Review", whereas the grid
                ' falls back to the raw status text.
                dr("NoticeStatus") = CCSConstants.ChildWellbeingCertificateStatuses.GetOrDefault(cert.[Status], "Manual Review")
                dr("NoticeType") = "Certificate"
                dr("StartDate") = cert.CertificateStartDate
                dr("WeeksAtRisk") = cert.WeeksAtRisk
                dt.Rows.Add(dr)
            Else
                dr("NoticeStatus") = CCSConstants.ChildWellbeingCertificateStatuses.GetOrDefault(cert.[Status], "Manual Review")
            End If

            Dim cr As DataRow = dtCertificates.NewRow()
            cr("ChildName") = $"{cert.ChildLastName}, {cert.ChildFirstName}"
            cr("ChildCRN") = cert.ChildCRN
            cr("ChildDateOfBirth") = cert.ChildDateOfBirth
            cr("CertificateId") = cert.CertificateId
            cr("CertificateStatus") = CCSConstants.ChildWellbeingCertificateStatuses.GetOrDefault(cert.[Status], cert.[Status])
            ' With no submission time the cell stays DBNull; otherwise the DateTimeOffset's clock
            ' time is kept without its offset.
            If cert.SubmissionDateTime.HasValue Then
                cr("SubmissionDate") = cert.SubmissionDateTime.Value.DateTime
            End If
            cr("CertificateStartDate") = cert.CertificateStartDate
            ' The column is a string so it can hold either the mapped label or, when the number
            ' has no mapping, the number itself.
            cr("WeeksAtRisk") = CCSConstants.ChildWellbeingNumberOfWeeksAtRiskForCertificate.GetOrDefault(cert.WeeksAtRisk.ToString(), cert.WeeksAtRisk.ToString())
            cr("IsEvidenceHeld") = cert.IsEvidenceHeld
            dtCertificates.Rows.Add(cr)
        Next

        grdCertificates.DataSource = dtCertificates

        ' Writes the inserted and modified reminder rows through the builder's commands after the
        ' grid is bound.
        da.Update(dt)
    End Sub

    Private Sub BeginLongTask()
        pnTop.Enabled = False
        pnBottom.Enabled = False
        grdCertificates.Enabled = False
        UseWaitCursor = True
        ' DoEvents lets the disabled panels and wait cursor paint before the awaited call starts.
        Application.DoEvents()
    End Sub

    Private Sub FinishLongTask()
        pnTop.Enabled = True
        pnBottom.Enabled = True
        grdCertificates.Enabled = True
        UseWaitCursor = False
        Application.DoEvents()
        ' Returns focus to the form once the controls are enabled again.
        Focus()
    End Sub

    Private Sub chkFilterByCertificateRange_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterByCertificateRange.CheckedChanged
        ' Only the enabled state changes here; RefreshCertificates reads the checkbox itself to
        ' decide whether the range applies.
        dtpCertificateDateFrom.Enabled = chkFilterByCertificateRange.Checked
        dtpCertificateDateTo.Enabled = chkFilterByCertificateRange.Checked
    End Sub

    Private Sub chkFilterByCertificateSubmission_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilterByCertificateSubmission.CheckedChanged
        dtpCertSubmissionFrom.Enabled = chkFilterByCertificateSubmission.Checked
        dtpCertSubmissionTo.Enabled = chkFilterByCertificateSubmission.Checked
    End Sub

    Private Sub btnLocateChild_Click(sender As Object, e As EventArgs) Handles btnLocateChild.Click
        ' The lookup table is loaded once and reused for later lookups.
        If dtChildren Is Nothing Then
            dtChildren = ChildWellbeingFormHelpers.LoadChildrenLookupTableWithEnrolmentId()
        End If

        ChildWellbeingFormHelpers.ShowChildrenLookupDialog(
            dtChildren,
            Sub(selectedRow As DataRow)
                ' The previous selection is cleared first, so cancelling the dialog or choosing a
                ' row whose DOB fails to parse leaves no child selected.
                selectedChildRow = Nothing
                selectedChildCRN = Nothing
                selectedChildDateOfBirth = Date.MinValue
                lblChildDetails.Text = ""
                btnClear.Visible = False
                If selectedRow IsNot Nothing Then
                    Dim childName As String = $"{selectedRow("ChildName")}"
                    Dim childCRN As String = $"{selectedRow("CRN")}"
                    Dim childDOB As Date
                    ' A failed parse leaves childDOB at Date.MinValue, which the next check treats
                    ' as unusable.
                    Date.TryParse($"{selectedRow("DOB")}", childDOB)
                    If childDOB <> Date.MinValue Then
                        selectedChildRow = selectedRow
                        selectedChildCRN = childCRN
                        selectedChildDateOfBirth = childDOB
                        btnClear.Visible = True
                        lblChildDetails.Text = $"{childName}{Environment.NewLine}CRN: {childCRN} - DOB: {childDOB:dd/MM/yyyy}"
                    End If
                End If
            End Sub)
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        selectedChildRow = Nothing
        selectedChildCRN = Nothing
        selectedChildDateOfBirth = Date.MinValue
        lblChildDetails.Text = ""
        btnClear.Visible = False
    End Sub

    Private Async Function RefreshCertificates() As Task
        BeginLongTask()
        Try
            Dim certificateRangeFromDate As Date = If(chkFilterByCertificateRange.Checked, dtpCertificateDateFrom.Value, Date.MinValue)
            Dim certificateRangeToDate As Date = If(chkFilterByCertificateRange.Checked, dtpCertificateDateTo.Value, Date.MinValue)
            Dim submissionRangeFromDate As Date = If(chkFilterByCertificateSubmission.Checked, dtpCertSubmissionFrom.Value, Date.MinValue)
            Dim submissionRangeToDate As Date = If(chkFilterByCertificateSubmission.Checked, dtpCertSubmissionTo.Value, Date.MinValue)
            Dim childCRN As String = selectedChildCRN
            Dim childDOB As Date = selectedChildDateOfBirth

            Dim certificateFilter = DataFilter.Create(Of CertificateDataFilter)()
            ' The provider id is always applied; each date range is added only when its checkbox
            ' is ticked.
            certificateFilter.WithProviderId(clsCentreDetails.CCSProviderId)
            If chkFilterByCertificateRange.Checked Then
                certificateFilter.WithCertificateStartDateRange(dtpCertificateDateFrom.Value, dtpCertificateDateTo.Value)
            End If
            If chkFilterByCertificateSubmission.Checked Then
                certificateFilter.WithCertificateSubmissionDate(dtpCertSubmissionFrom.Value, dtpCertSubmissionTo.Value)
            End If
            ' The child is filtered by CRN and date of birth together.
            If Not String.IsNullOrWhiteSpace(selectedChildCRN) Then
                certificateFilter.WithChild(selectedChildCRN, selectedChildDateOfBirth)
            End If
            Dim certificates = Await accsClient.GetCertificatesAsync(certificateFilter)
            LoadCertificates(certificates.ToList())
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try
    End Function

    Private Async Sub btnListCertificates_Click(sender As Object, e As EventArgs) Handles btnListCertificates.Click
        ' RefreshCertificates catches its own errors, so this Async Sub handler does not surface
        ' them.
        Await RefreshCertificates()
    End Sub

    Private Async Sub grdCertificates_RowDoubleClick(sender As Object, e As Janus.Windows.GridEX.RowActionEventArgs) Handles grdCertificates.RowDoubleClick
        ' Group and header rows are ignored, and nothing opens before a list has been loaded.
        If e.Row.RowType = Janus.Windows.GridEX.RowType.Record AndAlso If(certificatesList?.Count, 0) > 0 Then
            Dim certificateId = $"{e.Row.DataRow("CertificateId")}"
            ' The full certificate comes from the stored list, since the grid row carries only the
            ' displayed fields.
            Dim getSelectedCertificate = certificatesList.FirstOrDefault(Function(c) c.CertificateId = certificateId)

            ' A refresh follows only when the dialog reports OK.
            If frmCWBCertificateDetails.ShowUpdateCertificateDialog(getSelectedCertificate) = DialogResult.OK Then
                Await RefreshCertificates()
            End If
        End If
    End Sub

    Private Async Sub grdCertificates_ColumnButtonClick(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdCertificates.ColumnButtonClick
        ' The grid's current row is used rather than anything carried in the event arguments.
        Dim row As Janus.Windows.GridEX.GridEXRow = grdCertificates.GetRow()
        If row.RowType = Janus.Windows.GridEX.RowType.Record Then
            Dim rowView As DataRowView = CType(row.DataRow, DataRowView)
            Dim certificateId As String = $"{rowView("CertificateID")}"
            Dim childCRN As String = $"{rowView("ChildCrn")}"
            Dim childName As String = $"{rowView("ChildName")}"
            Dim childDob As Date
            ' The date is re-read from the cell text; a parse failure leaves Date.MinValue.
            Date.TryParse($"{rowView("ChildDateOfBirth")}", childDob)

            Dim getSelectedCertificate = certificatesList.FirstOrDefault(Function(c) c.CertificateId = certificateId)

            Dim answer As DialogResult = DialogResult.None
            ' The column key picks the dialog; any other key leaves answer as None, so no refresh
            ' happens.
            Select Case e.Column.Key
                Case "ChildNoLongerInRisk"
                    Dim payload = New frmCWBChildNoLongerAtRisk.ChildNoLongerAtRiskPayload With {
                        .CertificateId = certificateId,
                        .ChildCRN = childCRN,
                        .ChildDateOfBirth = childDob,
                        .ChildName = childName,
                        .StartDate = getSelectedCertificate.CertificateStartDate,
                        .SubmittedOn = getSelectedCertificate.SubmissionDateTime.GetValueOrDefault().Date,
                        .WeeksAtRisk = getSelectedCertificate.WeeksAtRisk.ToString()
                    }
                    answer = frmCWBChildNoLongerAtRisk.ShowNoLongerAtRiskDialog(payload)
                Case "CancelCertificate"
                    answer = frmCWBCancelCertificateDialog.ShowCancellationDialog(getSelectedCertificate)
            End Select

            ' Refreshing after OK shows the certificate's changed status in the grid and the
            ' reminder table.
            If answer = DialogResult.OK Then
                Await RefreshCertificates()
            End If
        End If
    End Sub

    Private Async Sub btnSubmitNewCertificate_Click(sender As Object, e As EventArgs) Handles btnSubmitNewCertificate.Click
        ' A newly submitted certificate appears only after this refresh and only if it falls
        ' inside the current filters.
        If frmCWBCertificateDetails.ShowCreateCertificateDialog() = DialogResult.OK Then
            Await RefreshCertificates()
        End If
    End Sub
End Class
