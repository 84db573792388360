''' <summary>
''' Downloads child care benefit payment records from the CCMS remittance web service into the local
''' CCMSPayments table, shows them week by week in lvPayments, and posts them into the CCBSummary
''' and Transactions tables. The download buttons call DownloadPayments or DownloadPaymentsRemitance
''' once for each service approval ID of the centre type. Each of these pages through the service
''' and inserts or updates local rows keyed by PaymentLineItemId. LoadListView joins payments with
''' attendance, enrolment and child rows for a date range, and the col* fields fix the column order
''' of that list. UpdatePayments and the selection total read lvPayments back by those indexes, so a
''' list load for the wanted week must come first. The AutoUpdate constructor makes the form load,
''' post and close itself as soon as it becomes visible.
''' </summary>
Public Class frmQueryPaymentsCCBApprovals

    ''' <summary>
    ''' Builds the insert, update and delete commands that daPayments uses on Update, from its
    ''' "Select * from CCMSPayments" query. It is created in Load and used through daPayments by
    ''' DownloadPaymentsRemitance.
    ''' </summary>
    Private cmdCommand As OleDb.OleDbCommandBuilder
    Private daPayments As OleDb.OleDbDataAdapter
    Private dsPayments As New DataSet
    Private dtPayments As New DataTable
    ''' <summary>
    ''' The connection given to daPayments in Load. The adapter opens and closes it itself around
    ''' each Fill and Update.
    ''' </summary>
    Private cn As OleDb.OleDbConnection

    ' Defined to Zero - only used to identify up The Field that is being referenced
    Private SelectedTypeOfCare As String
    Private SelectedCCBApprovalID As String
    Private ServiceApprovalDate As Date

    ''' <summary>
    ''' Zero-based SubItems indexes in the order LoadListView adds columns. The item text is
    ''' WeekEnding (0), then ChildFullName (1), and so on up to FamilyID (18). If LoadListView adds
    ''' columns in a different order, these values must change with it, because UpdatePayments and
    ''' lvPayments_SelectedIndexChanged read cells by these numbers. colCCBAmount points at the GST
    ''' exclusive amount formatted as currency.
    ''' </summary>
    Private colWeekEnding As Integer = 0
    Private colChildFullName As Integer = 1
    Private colClearingNumber As Integer = 2
    Private colProcessingDate As Integer = 3
    Private colDatePaid As Integer = 4
    Private colCCBAmount As Integer = 5
    Private colCCBApprovalId As Integer = 6
    Private colPaymentType As Integer = 7
    Private colPaymentOrRefund As Integer = 8
    Private colRemittanceDescription As Integer = 9
    Private colEnrolmentId As Integer = 10
    Private colAttendanceId As Integer = 11
    Private colPayeeId As Integer = 12
    Private colFinancialYear As Integer = 13
    Private colInvoiceNumber As Integer = 14
    Private colOrganisationInvoiceNumber As Integer = 15
    Private colOffsetIndicator As Integer = 16
    Private colChildID As Integer = 17
    Private colFamilyID As Integer = 18

    ''' <summary>
    ''' Running count shown in lblRecordsProcessed. butDownloadPayments_Click resets it to 0, and
    ''' DownloadPayments adds one per payment line, so the count keeps growing across every approval
    ''' ID downloaded in one click. DownloadPaymentsRemitance has a local of the same name that
    ''' hides this field.
    ''' </summary>
    Private RecordsProcessed As Integer
    ''' <summary>
    ''' Range used by the SQL in LoadListView. It is set on each call there. DownloadPayments
    ''' declares a local StartDate of its own, so it does not touch this field.
    ''' </summary>
    Private StartDate As Date
    Private EndDate As Date
    Private UpdateAll As Boolean 'User has clicked the "All" button and wants to get updates of all available payments for all previous years and weeks.
    ''' <summary>
    ''' Set only by the AutoUpdate constructor. It suppresses the completion message boxes and
    ''' drives the load-and-post sequence in the VisibleChanged handler.
    ''' </summary>
    Private RunAutoUpdate As Boolean

    ''' <summary>
    ''' In auto mode the range option is on. The start week comes from the centre's CCMS start week
    ''' and the end week is a fixed code. Each ending date is that week's Monday plus six days.
    ''' </summary>
    Sub New(AutoUpdate As Boolean)

        ' This call is required by the Form Designer.
        InitializeComponent()
        RunAutoUpdate = AutoUpdate

        ' Add any initialization after the InitializeComponent() call.
        lblWeekEndingDate2.Visible = True
        lblYearWeek2.Visible = True
        txtYearWeek2.Visible = True
        txtEndingDate2.Visible = True
        chkIncEndWeek.Checked = True

        txtYearWeek.Text = clsCentreDetails.CCMSStartWeek
        txtYearWeek2.Text = "1748"
        ' Example: if GetMondayDateFromYW gives a Monday on the 5th, the ending date shown is
        ' Sunday the 11th. LoadListView and DownloadPayments later read this text box.
        txtEndingDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)))
        txtEndingDate2.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek2.Text)))

    End Sub

    ''' <summary>
    ''' Plain constructor: RunAutoUpdate stays False, so the form waits for button clicks and the
    ''' text boxes keep their designer values.
    ''' </summary>
    Sub New()

        ' This call is required by the Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' In auto mode the form loads the list for the configured range, runs the Update click handler
    ''' directly and then closes. The DoEvents calls let the status label repaint between these
    ''' blocking steps. chkIncEndWeek was checked in the constructor, so the load and the post cover
    ''' the full start-to-end range.
    ''' </summary>
    Private Sub frmQueryPaymentsCCBApprovals_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If RunAutoUpdate = True Then
            Application.DoEvents()
            lblRecordsProcessed.Text = "Loading Payments"
            Application.DoEvents()
            LoadListView(txtYearWeek.Text)
            lblRecordsProcessed.Text = "Loading Payments"
            Application.DoEvents()
            butUpdate_Click(butUpdate, System.EventArgs.Empty)
            Application.DoEvents()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Releases the shared adapter and command builder created in Load, along with the form-level
    ''' data set and table.
    ''' </summary>
    Private Sub frmQueryPaymentsCCBApprovals_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        daPayments.Dispose()
        cmdCommand.Dispose()
        dsPayments.Dispose()
        dtPayments.Dispose()
    End Sub

    Private Sub frmQueryPaymentsCCBApprovals_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

    End Sub

    ''' <summary>
    ''' Sizes the form from ParentForm, so it expects to be shown inside a parent form. Update stays
    ''' disabled until a list has been loaded with Current Payments or through the sync path.
    ''' </summary>
    Private Sub frmQueryPaymentsCCBApprovals_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Top = 10
        Me.Height = Me.ParentForm.ClientSize.Height - 250
        Me.Width = Me.ParentForm.ClientSize.Width - 100

        butDownloadPayments.Visible = True
        butUpdate.Visible = True
        butUpdate.Enabled = False

        cn = New OleDb.OleDbConnection(gblConnectionString)

        ' The shared adapter is used only by DownloadPaymentsRemitance. DownloadPayments builds
        ' its own adapter and connection for each page.
        daPayments = New OleDb.OleDbDataAdapter("Select * from CCMSPayments", cn)
        cmdCommand = New OleDb.OleDbCommandBuilder(daPayments)

        ' The download button is hidden when CCMS is turned off for the centre. The remittance
        ' query button is not affected by this line.
        butDownloadPayments.Visible = Not clsCentreDetails.DeactivateCCMS
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Pulls payments for one approval ID that changed since a start date, 20 per page, and inserts
    ''' or updates each one in CCMSPayments by PaymentLineItemId. NewRecordsCounter and
    ''' FirstWeekFound are ByRef so the caller can add them up across several approval IDs.
    ''' FirstWeekFound ends as the earliest attendance year-week met in the data. The last download
    ''' date is saved as today only if no error was flagged.
    ''' </summary>
    Private Sub DownloadPayments(SelectedCCBApprovalID As String, ByRef NewRecordsCounter As Integer, ByRef FirstWeekFound As String)

        Dim StartDate As Date
        Dim LastDownloadDate As Date
        Dim YW As String

        ' The baseline UpdatedSince is the week ending date of the start week, read from the text
        ' box.
        StartDate = DateCheck(txtEndingDate.Text)

        'Previous Download Date, when it is earlier
        LastDownloadDate = GetLastPaymentDownloadDate()
        ' Uses the earlier of the two dates. Example: start week ends on the 15th and the last
        ' download was on the 10th, so the query runs from the 10th; if the last download was on
        ' the 20th, it stays on the 15th. When no date is stored, the value equals the default
        ' Date, so the first test fails and the start date stays.
        If LastDownloadDate <> Nothing AndAlso LastDownloadDate < StartDate Then StartDate = LastDownloadDate

        ' With no password, nothing is requested, the counters stay as they are, and the last
        ' download date is not changed.
        If clsCentreDetails.CCMSPassword.Length = 0 Then
            MsgBox("No User Password", vbOKOnly, "Password Required")
            Exit Sub

        End If

        Dim FaCSIARemittanceInterface As EVNEFEN.CCMSRemittanceInterface.FaCSIARemittanceInterface
        Dim p As Microsoft.Web.Services3.Design.Policy
        Dim ReceivePaymentsInput As CCMSRemittanceInterface.QueryPayments_Input
        Dim ReceivePaymentsOutput As CCMSRemittanceInterface.QueryPayments_Output
        Dim paymentIndex As Integer
        Dim FinishedReading As Boolean = True
        Dim PageNumber As Integer
        Dim token As Microsoft.Web.Services3.Security.Tokens.UsernameToken
        ' The WSE policy sends a username token over the transport rather than signing the
        ' message. The token carries the login ID and password in plain text.
        p = New Microsoft.Web.Services3.Design.Policy
        p.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion)

        FaCSIARemittanceInterface = New EVNEFEN.CCMSRemittanceInterface.FaCSIARemittanceInterface
        ReceivePaymentsInput = New EVNEFEN.CCMSRemittanceInterface.QueryPayments_Input
        ReceivePaymentsOutput = New EVNEFEN.CCMSRemittanceInterface.QueryPayments_Output

        token = New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)


        FaCSIARemittanceInterface.Url = gblFaCSIA_URL
        FaCSIARemittanceInterface.SetClientCredential(token)
        FaCSIARemittanceInterface.SetPolicy(p)

        ' One GUID per call, shared by every page request this loop makes.
        ReceivePaymentsInput.TransactionId = System.Guid.NewGuid.ToString()
        ReceivePaymentsInput.SourceSystemCode = gblSourceSystemCode
        ReceivePaymentsInput.CCBApprovalId = SelectedCCBApprovalID
        ReceivePaymentsInput.UpdatedSinceSpecified = True
        ReceivePaymentsInput.UpdatedSince = StartDate
        ' PageSize is sent as text, and PageNumber counts from 1 because it is increased before
        ' the first request.
        ReceivePaymentsInput.PageSize = "20"
        PageNumber = 0
        FinishedReading = False

        Dim ErrorOccured As Boolean = False
        ' Each pass asks for the next page. The loop ends when LastPage is exactly the text
        ' "true", on "No records found", on any other return message, or on an exception from the
        ' call.
        While FinishedReading = False
            PageNumber = PageNumber + 1
            ReceivePaymentsInput.PageNumber = PageNumber
            Try

                ReceivePaymentsOutput = FaCSIARemittanceInterface.QueryPayments(ReceivePaymentsInput)
                ' Set before the page is processed, so the rows on the last page are still stored.
                FinishedReading = ReceivePaymentsOutput.LastPage = "true"

                Select Case ReceivePaymentsOutput.ReturnMessage
                    Case "OK"
                        ' A new connection and adapter are made for each page, and the whole
                        ' CCMSPayments table is reloaded. Rows stored from earlier pages are
                        ' therefore found by the Select below, and duplicates across pages are not
                        ' inserted.
                        Using connection As New OleDb.OleDbConnection(gblConnectionString)
                        connection.Open()
                        Using dataAdapter As New OleDb.OleDbDataAdapter("Select * From CCMSPayments", connection)
                            Dim oleDbCmd As New OleDb.OleDbCommandBuilder(dataAdapter)
                            Using dsCCMSPayments As New DataSet("Payments")
                                ' FillSchema comes before Fill so the table has the source key and
                                ' column types. The command builder needs the key to produce
                                ' update and delete commands for existing rows.
                                dataAdapter.FillSchema(dsCCMSPayments, SchemaType.Source, "Payments")
                                dataAdapter.Fill(dsCCMSPayments, "Payments")

                                Dim dtCCMSPayments As DataTable = Nothing
                                Try
                                    dtCCMSPayments = dsCCMSPayments.Tables("Payments")
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try

                                'Add or Update Record In Database
                                Try
                                    Dim DtPaymentPaymentDate As Date = Nothing
                                    For paymentIndex = 0 To ReceivePaymentsOutput.ListOfPayments.Length - 1
                                        'Does this record exist already
                                        If ReceivePaymentsOutput.ListOfPayments(paymentIndex).PaymentLineItemId <> Nothing Then
                                            Dim RowArray() As DataRow
                                            ' Matches local rows by the line item ID as a quoted
                                            ' text literal. The number of matches (0, 1 or more)
                                            ' picks the insert, the duplicate clean-up or the
                                            ' update path below.
                                            RowArray = dtCCMSPayments.Select("PaymentLineItemId = '" & ReceivePaymentsOutput.ListOfPayments(paymentIndex).PaymentLineItemId & "'")

                                            'Monitor For the earliest week where payments are missing. 
                                            Try

                                                'Find Yearweek With Missing Payment  
                                                If Not IsNothing(ReceivePaymentsOutput.ListOfPayments(paymentIndex).AttendanceId) Then
                                                    ' Gets the local WeekEnding of the attendance this
                                                    ' payment refers to, doubling any single quote in
                                                    ' the ID for the SQL literal, and turns it into a
                                                    ' year-week code.
                                                    YW = clsYearWeekDates.GetYWFromDate(DateCheck(GetData("WeekEnding", "CCMSAttendance", "FacSIAAttendanceID = '" & ReceivePaymentsOutput.ListOfPayments(paymentIndex).AttendanceId.ToString.Replace("'", "''") & "'")))
                                                    ' Keeps the smallest code seen, compared as text,
                                                    ' with the code "0100" left out. Example: the caller
                                                    ' seeds 1810; an attendance in 1805 lowers it to
                                                    ' 1805, and a later 1807 leaves it at 1805.
                                                    ' Four-digit codes compare in week order as text, so
                                                    ' 1752 comes before 1801.
                                                    If YW <> "0100" AndAlso (FirstWeekFound = "" OrElse YW < FirstWeekFound) Then FirstWeekFound = YW
                                                Else

                                                    ' A payment with no attendance is not tied to a
                                                    ' child week. Its clearing number, GST inclusive
                                                    ' amount in currency form and remittance description
                                                    ' are shown in lblISSPaymentMessage, and each such
                                                    ' payment overwrites the previous message.
                                                    If Not IsNothing(ReceivePaymentsOutput.ListOfPayments(paymentIndex).ClearingNumber) Then
                                                        lblISSPaymentMessage.Text = "Clearing No: " & ReceivePaymentsOutput.ListOfPayments(paymentIndex).ClearingNumber.ToString & "   Includes Other Payments  " & Format(ReceivePaymentsOutput.ListOfPayments(paymentIndex).GSTInclusiveAmount, "C2")
                                                        If Not IsNothing(ReceivePaymentsOutput.ListOfPayments(paymentIndex).RemittanceDescription) Then
                                                            lblISSPaymentMessage.Text &= "   " & ReceivePaymentsOutput.ListOfPayments(paymentIndex).RemittanceDescription.ToString
                                                        End If
                                                    End If
                                                    Application.DoEvents()

                                                End If
                                            Catch ex As Exception

                                            End Try
                                            If RowArray.Length = 0 Then
                                                'Create New Row
                                                Dim RowAddition As DataRow = dtCCMSPayments.NewRow
                                                ' ChgDate marks the day the row was added locally.
                                                ' The update path below does not change it.
                                                RowAddition.Item("ChgDate") = Today
                                                RowAddition.Item("PaymentLineItemID") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).PaymentLineItemId)
                                                ' PayeeId is stored as text.
                                                RowAddition.Item("PayeeId") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).PayeeId).ToString
                                                RowAddition.Item("ClearingNumber") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).ClearingNumber)
                                                RowAddition.Item("CCBApprovalId") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).CCBApprovalId)
                                                RowAddition.Item("DatePaid") = DateCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).DatePaid)
                                                RowAddition.Item("FinancialYear") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).FinancialYear)
                                                RowAddition.Item("InvoiceNumber") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).InvoiceNumber)
                                                RowAddition.Item("OrganisationInvoiceNumber") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).OrganisationInvoiceNumber)
                                                RowAddition.Item("PaymentType") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).PaymentType)
                                                RowAddition.Item("RemittanceDescription") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).RemittanceDescription)
                                                RowAddition.Item("ProcessingDate") = DateCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).ProcessingDate)
                                                ' Amounts are rounded to two decimals on insert.
                                                ' Example: 12.346 is stored as 12.35.
                                                RowAddition.Item("GSTExclusiveAmount") = dbNullCheck(Math.Round(ReceivePaymentsOutput.ListOfPayments(paymentIndex).GSTExclusiveAmount, 2))
                                                RowAddition.Item("PaymentOrRefund") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).PaymentOrRefund)
                                                RowAddition.Item("OffsetIndicator") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).OffsetIndicator)
                                                RowAddition.Item("EnrolmentId") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).EnrolmentId)
                                                RowAddition.Item("AttendanceId") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).AttendanceId)
                                                dtCCMSPayments.Rows.Add(RowAddition)
                                                ' Each new row is written at once, so a failure on a
                                                ' later payment does not lose rows already saved.
                                                dataAdapter.Update(dsCCMSPayments, "Payments")
                                                dsCCMSPayments.Tables("Payments").AcceptChanges()
                                                ' Counts inserts only. Updates and duplicate
                                                ' clean-ups do not raise the count shown in the
                                                ' completion message.
                                                NewRecordsCounter = NewRecordsCounter + 1
                                            ElseIf RowArray.Length > 1 Then 'Record Already in Database. 
                                                ' With several local rows for one line item, only
                                                ' the second match is deleted in this pass and the
                                                ' payment data is not applied. Example: three
                                                ' matches leave two rows, and the next download that
                                                ' meets the item removes another.
                                                RowArray(1).Delete()
                                                dataAdapter.Update(dsCCMSPayments, "Payments")
                                                dsCCMSPayments.Tables("Payments").AcceptChanges()
                                            Else
                                                ' A single existing row gets the clearing number,
                                                ' both dates and the amount refreshed. The amount is
                                                ' stored as received, without the rounding used on
                                                ' insert. DtPaymentPaymentDate keeps the paid date
                                                ' for the label below.
                                                With RowArray(0)
                                                    .Item("ClearingNumber") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).ClearingNumber)
                                                    .Item("DatePaid") = DateCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).DatePaid)
                                                    .Item("ProcessingDate") = DateCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).ProcessingDate)
                                                    .Item("GSTExclusiveAmount") = ReceivePaymentsOutput.ListOfPayments(paymentIndex).GSTExclusiveAmount
                                                    DtPaymentPaymentDate = DateCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).DatePaid)

                                                    'Save Changes
                                                    Dim chg As DataSet
                                                    ' GetChanges collects only the rows changed since
                                                    ' the last AcceptChanges, so the update sends just
                                                    ' this payment's row.
                                                    chg = dsCCMSPayments.GetChanges()

                                                    dataAdapter.Update(chg, "Payments")
                                                    dsCCMSPayments.Tables("Payments").AcceptChanges()
                                                    chg.Dispose()
                                                End With
                                            End If
                                        Else
                                            ' A payment without a line item ID cannot be matched,
                                            ' so it is reported and not stored, but it is still
                                            ' counted as checked.
                                            MsgBox("Payment Line = Nothing")
                                        End If
                                        RecordsProcessed = RecordsProcessed + 1
                                        ' When the centre's login password, upper-cased, equals
                                        ' one set value, the label also shows the paid date of the
                                        ' last updated row.
                                        If UCase(clsCentreDetails.KMLoginPassword) = "DEBUG_PASSWORD" Then
                                            Me.lblRecordsProcessed.Text = "Records Checked " & RecordsProcessed & "  " & DtPaymentPaymentDate
                                        Else
                                            Me.lblRecordsProcessed.Text = "Records Checked " & RecordsProcessed
                                        End If
                                        Application.DoEvents()
                                    Next
                                Catch ex As Exception

                                    ' An error stops the rest of this page. Cancel leaves the
                                    ' whole method, so the last download date is not saved. OK
                                    ' goes on with the next page and flags the error, which also
                                    ' keeps the date from being saved.
                                    If MsgBox(ex.Message & " " & ex.Source, vbOKCancel, "Record Locked") = MsgBoxResult.Cancel Then Exit Sub
                                    ErrorOccured = True
                                End Try

                                dtCCMSPayments.Dispose()
                            End Using 'dsCCMSPayments
                        End Using 'dataAdapter
                        End Using 'connection
                    ' An empty result ends the loop without an error, so the last download date is
                    ' still set to today.
                    Case "No records found"
                        FinishedReading = True
                    Case Else
                        ' Any other service message is shown with the approval ID in the title and
                        ' ends paging. ErrorOccured is not set on this path.
                        MsgBox(ReceivePaymentsOutput.ReturnMessage, vbOKOnly, "Message for " & SelectedCCBApprovalID)
                        FinishedReading = True

                End Select

            Catch ex As Exception
                ' A failed request, such as no connection, ends paging and flags the error so the
                ' last download date stays as it was.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CCMS System Not Available")
                FinishedReading = True
                ErrorOccured = True
            End Try
        End While
        ' Saved only after an error-free run. The next call then starts from the earlier of today
        ' and the start week's ending date.
        If Not ErrorOccured Then SetLastPaymentDownloadDate(Today)


    End Sub

    ''' <summary>
    ''' Runs the remittance query in pages of 100, sending neither the approval ID nor an
    ''' updated-since date; the approval ID only appears in message titles. Rows are inserted or
    ''' updated by PaymentLineItemId through the form's shared daPayments. Inserts here leave
    ''' ChgDate unset and store the amount unrounded. Existing rows get only ClearingNumber and
    ''' DatePaid refreshed. No last download date is saved.
    ''' </summary>
    Private Sub DownloadPaymentsRemitance(SelectedCCBApprovalID As String, ByRef NewRecordsCounter As Integer)

        ' This local hides the form field, so the label count starts at 0 for each call.
        Dim RecordsProcessed As Integer
        If clsCentreDetails.CCMSPassword.Length = 0 Then
            MsgBox("No User Password", vbOKOnly, "Password Required")
            Exit Sub

        End If

        Dim FaCSIARemittanceInterface As EVNEFEN.CCMSRemittanceInterface.FaCSIARemittanceInterface
        Dim p As Microsoft.Web.Services3.Design.Policy
        Dim ReceivePaymentsInput As CCMSRemittanceInterface.QueryRemittance_Input
        Dim ReceivePaymentsOutput As CCMSRemittanceInterface.QueryRemittance_Output
        Dim paymentIndex As Integer

        ' Starts True but is cleared before the loop, which keeps asking for pages until it is set
        ' again.
        Dim FinishedReading As Boolean = True

        Dim PageNumber As Integer
        Dim token As Microsoft.Web.Services3.Security.Tokens.UsernameToken

        p = New Microsoft.Web.Services3.Design.Policy
        p.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion)

        FaCSIARemittanceInterface = New EVNEFEN.CCMSRemittanceInterface.FaCSIARemittanceInterface
        ReceivePaymentsInput = New EVNEFEN.CCMSRemittanceInterface.QueryRemittance_Input
        ReceivePaymentsOutput = New EVNEFEN.CCMSRemittanceInterface.QueryRemittance_Output

        token = New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)


        FaCSIARemittanceInterface.Url = gblFaCSIA_URL
        FaCSIARemittanceInterface.SetClientCredential(token)
        FaCSIARemittanceInterface.SetPolicy(p)

        ReceivePaymentsInput.TransactionId = System.Guid.NewGuid.ToString()
        ReceivePaymentsInput.SourceSystemCode = gblSourceSystemCode
        ReceivePaymentsInput.PageSize = "100"
        PageNumber = 0
        FinishedReading = False

        While FinishedReading = False
            PageNumber = PageNumber + 1
            ReceivePaymentsInput.PageNumber = PageNumber
            Try

                ReceivePaymentsOutput = FaCSIARemittanceInterface.QueryRemittance(ReceivePaymentsInput)
                FinishedReading = ReceivePaymentsOutput.LastPage = "true"

                Select Case ReceivePaymentsOutput.ReturnMessage
                    Case "OK"
                        Using connection As New OleDb.OleDbConnection(gblConnectionString)
                        connection.Open()

                        Using dsCCMSPayments As New DataSet("Payments")
                            ' The whole table is reloaded for each page through the shared
                            ' adapter, so rows inserted on earlier pages are matched instead of
                            ' being added again.
                            daPayments.FillSchema(dsCCMSPayments, SchemaType.Source, "Payments")
                            daPayments.Fill(dsCCMSPayments, "Payments")
                            Dim dtCCMSPayments As DataTable = dsCCMSPayments.Tables("Payments")
                            Try

                                'Add or Update Record In Database
                                For paymentIndex = 0 To ReceivePaymentsOutput.ListOfPayments.Length - 1

                                    'Does this record exist already
                                    Dim RowArray() As DataRow
                                    ' Matches on the line item ID as text. Here there is no check
                                    ' for a missing ID before the lookup, unlike in
                                    ' DownloadPayments.
                                    RowArray = dtCCMSPayments.Select("PaymentLineItemId = '" & ReceivePaymentsOutput.ListOfPayments(paymentIndex).PaymentLineItemId & "'")

                                    ' Zero matches means insert, more than one means deleting the
                                    ' second match, and exactly one means updating that row. This
                                    ' mirrors DownloadPayments.
                                    If RowArray.Length = 0 Then
                                        'Create New Row
                                        Dim RowAddition As DataRow = dtCCMSPayments.NewRow
                                        RowAddition.Item("PaymentLineItemID") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).PaymentLineItemId)
                                        RowAddition.Item("PayeeId") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).PayeeId)
                                        RowAddition.Item("ClearingNumber") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).ClearingNumber)
                                        RowAddition.Item("CCBApprovalId") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).CCBApprovalId)
                                        RowAddition.Item("DatePaid") = DateCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).DatePaid)
                                        RowAddition.Item("FinancialYear") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).FinancialYear)
                                        RowAddition.Item("InvoiceNumber") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).InvoiceNumber)
                                        RowAddition.Item("OrganisationInvoiceNumber") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).OrganisationInvoiceNumber)
                                        RowAddition.Item("PaymentType") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).PaymentType)
                                        RowAddition.Item("RemittanceDescription") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).RemittanceDescription)
                                        RowAddition.Item("ProcessingDate") = DateCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).ProcessingDate)
                                        RowAddition.Item("GSTExclusiveAmount") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).GSTExclusiveAmount)
                                        RowAddition.Item("PaymentOrRefund") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).PaymentOrRefund)
                                        RowAddition.Item("OffsetIndicator") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).OffsetIndicator)
                                        RowAddition.Item("EnrolmentId") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).EnrolmentId)
                                        RowAddition.Item("AttendanceId") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).AttendanceId)
                                        dtCCMSPayments.Rows.Add(RowAddition)
                                        ' Saved at once through the command builder's insert
                                        ' command, so earlier rows stay stored if a later one
                                        ' fails.
                                        daPayments.Update(dsCCMSPayments, "Payments")
                                        dsCCMSPayments.Tables("Payments").AcceptChanges()
                                        NewRecordsCounter = NewRecordsCounter + 1
                                    ElseIf RowArray.Length > 1 Then 'Record Already in Database. 
                                        ' Only the second of the duplicate rows is removed in this
                                        ' pass; the payment's values are not applied.
                                        RowArray(1).Delete()
                                        daPayments.Update(dsCCMSPayments, "Payments")
                                        dsCCMSPayments.Tables("Payments").AcceptChanges()
                                    Else
                                        With RowArray(0)
                                            .Item("ClearingNumber") = dbNullCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).ClearingNumber)
                                            .Item("DatePaid") = DateCheck(ReceivePaymentsOutput.ListOfPayments(paymentIndex).DatePaid)

                                            'Save Changes
                                            Dim chg As DataSet
                                            ' Sends only the row just changed.
                                            chg = dsCCMSPayments.GetChanges()
                                            daPayments.Update(chg, "Payments")
                                            dsCCMSPayments.Tables("Payments").AcceptChanges()
                                            chg.Dispose()
                                        End With
                                    End If
                                    RecordsProcessed = RecordsProcessed + 1
                                    Me.lblRecordsProcessed.Text = "Records Checked " & RecordsProcessed
                                    Application.DoEvents()
                                Next
                            Catch ex As Exception
                                MsgBox(ex.Message & " " & ex.Source)
                            End Try
                            dtCCMSPayments.Dispose()
                        End Using 'dsCCMSPayments
                        End Using 'connection
                    Case "No records found"
                        FinishedReading = True
                    ' Any message other than OK or "No records found" is shown and ends paging.
                    Case Else
                        MsgBox(ReceivePaymentsOutput.ReturnMessage, vbOKOnly, "Message for " & SelectedCCBApprovalID)
                        FinishedReading = True

                End Select
            Catch ex As Exception
                ' A failed service call ends paging. Nothing records the failure beyond the
                ' message.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CCMS System Not Available")
                FinishedReading = True
            End Try
        End While

    End Sub

    ''' <summary>
    ''' Fills lvPayments with payments whose attendance week ending falls in a range and shows their
    ''' total. With the range option on, the range runs from the Monday of strYearWeek to the ending
    ''' date of txtYearWeek2. Otherwise it is the single week of strYearWeek, and txtEndingDate is
    ''' rewritten to match. Rows are sorted by week, child name and approval ID so that
    ''' UpdatePayments meets the lines of one attendance next to each other.
    ''' </summary>
    Public Sub LoadListView(strYearWeek As String)

        Dim Counter As Integer
        Dim PaymentDate, WeekEnding As Date
        Dim strSQL As String
        Dim TotalPayments As Decimal = 0
        StartDate = GetMondayDateFromYW(strYearWeek)
        ' An unparseable week gives the default Date, so the message is shown and the list is left
        ' unchanged.
        If DateCheck(StartDate) = Nothing Then
            MsgBox("Odd looking Week Number - Want to try that again?", vbOKOnly, "Year Week Number")
            Exit Sub
        End If
        If chkIncEndWeek.Checked Then
            EndDate = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek2.Text)))
        Else 'From Previous Routine, Start Week Ending Date  
            ' Single-week mode. Example: a Monday on the 5th gives an ending date of the 11th,
            ' EndDate the 11th, and StartDate back to the 5th.
            txtEndingDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(strYearWeek)))
            EndDate = DateCheck(txtEndingDate.Text)
            StartDate = DateAdd(DateInterval.Day, -6, EndDate)
        End If

        lvPayments.Items.Clear()
        Try
            ' The inner joins list only payments whose attendance, enrolment and child all exist
            ' locally. Payments with no AttendanceId, like those shown in lblISSPaymentMessage,
            ' never appear. DateValue drops any time part from WeekEnding before the range test.
            strSQL = " SELECT CCMSAttendance.WeekEnding, Children.Surname & ' ' & Children.FirstName as ChildFullName, " &
              " CCMSPayments.*,  Children.ID AS ChildID,  Children.FamilyID " &
              " FROM ((CCMSPayments  INNER JOIN CCMSAttendance ON CCMSPayments.AttendanceID = CCMSAttendance.FaCSIAAttendanceID) " &
              " INNER JOIN CCMSEnrolments ON CCMSPayments.EnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) " &
              " INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID " &
              " WHERE DateValue(CCMSAttendance.WeekEnding) Between " & SqlDate(StartDate) & " and " & SqlDate(EndDate) &
              " Order By CCMSAttendance.WeekEnding, Children.Surname, Children.FirstName, CCMSPayments.CCBApprovalID "

            ' The adapter opens and closes its own connection during Fill.
            Using dataAdapter As New OleDb.OleDbDataAdapter(strSQL, New OleDb.OleDbConnection(gblConnectionString))
                Using dsCCMSPayments As New DataSet("ListOfPayments")
                    dataAdapter.FillSchema(dsCCMSPayments, SchemaType.Source, "ListOfPayment")
                    dataAdapter.Fill(dsCCMSPayments, "ListOfPayments")
                    Dim dtCCMSPayments As DataTable = dsCCMSPayments.Tables("ListOfPayments")
                    With dtCCMSPayments
                        For Counter = 0 To .Rows.Count - 1
                            WeekEnding = DateCheck(.Rows(Counter).Item("WeekEnding"))
                            ' The item text is the week ending date turned into text with the
                            ' current culture. UpdatePayments later turns it back into a date with
                            ' CDate under the same culture.
                            Dim itmx As ListViewItem = New ListViewItem(WeekEnding)
                            itmx.SubItems.Add(.Rows(Counter).Item("ChildFullName").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("ClearingNumber").ToString)
                            itmx.SubItems.Add(Format(.Rows(Counter).Item("ProcessingDate"), "dd/MM/yyyy"))
                            PaymentDate = DateCheck(.Rows(Counter).Item("DatePaid"))
                            ' A missing paid date comes back from DateCheck as the default Date
                            ' and is shown as a single space.
                            itmx.SubItems.Add(IIf(PaymentDate = Nothing, " ", PaymentDate))
                            ' Shown as currency text. lvPayments_SelectedIndexChanged later turns
                            ' this cell back into a number.
                            itmx.SubItems.Add(Format(.Rows(Counter).Item("GSTExclusiveAmount"), "C"))
                            itmx.SubItems.Add(.Rows(Counter).Item("CCBApprovalID").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("PaymentType").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("PaymentOrRefund").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("RemittanceDescription").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("EnrolmentId").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("AttendanceId").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("PayeeId").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("FinancialYear").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("InvoiceNumber").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("OrganisationInvoiceNumber").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("OffsetIndicator").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("ChildID").ToString)
                            itmx.SubItems.Add(.Rows(Counter).Item("FamilyID").ToString)
                            ' Adds up every listed amount. A DBNull amount makes this line throw;
                            ' the Catch below reports it, and rows added so far stay in the list.
                            TotalPayments = TotalPayments + .Rows(Counter).Item("GSTExclusiveAmount")
                            lvPayments.Items.Add(itmx)
                        Next
                    End With 'dtCCMSPayments
                End Using 'dsCCMSPayments
            End Using 'dataAdapter
        Catch ex As Exception
            MsgBox(ex.Message, vbOKOnly, "Error Reading From Payments Table")
        End Try

        ' Shows the total even after an error, and 0 when nothing was read.
        lblSelectedAmount.Text = Format(TotalPayments, "C")

    End Sub

    ''' <summary>
    ''' Posts the listed payments through modAccounts.UpdatePayments, once per valid week in the
    ''' range or once for the single start week. Week codes are compared as text. Example: in week
    ''' 1812, an end week of 1812 is refused and 1811 is accepted. txtYearWeek2 is checked even when
    ''' it is hidden.
    ''' </summary>
    Private Sub butUpdate_Click(sender As System.Object, e As System.EventArgs) Handles butUpdate.Click
        If clsYearWeekDates.GetYWFromDate(Today) <= txtYearWeek.Text OrElse clsYearWeekDates.GetYWFromDate(Today) <= txtYearWeek2.Text Then
            MsgBox("Invalid year week. You cannot download payment for current or future week.", MsgBoxStyle.Exclamation, "Invalid Year Week")
            Exit Sub
        End If

        ' Disabled while posting so a second click cannot start a run over the same weeks.
        butUpdate.Enabled = False
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        If chkIncEndWeek.Checked = True Then
            Dim StartYearWeek As Integer = NumCheck(txtYearWeek.Text)
            Dim EndYearWeek As Integer = NumCheck(txtYearWeek2.Text)

            ' A reversed range, start after end, posts nothing; only the message is shown.
            If StartYearWeek <= EndYearWeek Then
                For YW As Integer = StartYearWeek To EndYearWeek
                    ' Week codes are looped as integers, and any value whose last two digits
                    ' are 00 or exceed 53 is skipped. For example, 1750 to 1805 posts 1750 to
                    ' 1753, then 1801 to 1805. ZeroFill restores the four-digit text.
                    If CInt(CStr(YW).Substring(CStr(YW).Length - 2, 2)) >= 1 AndAlso CInt(CStr(YW).Substring(CStr(YW).Length - 2, 2)) <= 53 Then modAccounts.UpdatePayments(ZeroFill(CStr(YW), 4), lvPayments, lblRecordsProcessed)
                Next
            Else
                MsgBox("Start Date must be less than End Date")

            End If

        Else
            ' Single-week mode posts only the start week, using the list as it is.
            modAccounts.UpdatePayments(txtYearWeek.Text, lvPayments, lblRecordsProcessed)

        End If

        ' Auto mode skips the message so the form can close without waiting for the user.
        If Not RunAutoUpdate Then MsgBox("Data Entry Screen has been Updated", vbOKOnly, "Update Complete")
        butUpdate.Enabled = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub


    ''' <summary>
    ''' Reposts one year-week from the rows currently in lvPayments. It zeroes and recomputes the
    ''' CCBSummary amounts, deletes the week's transactions of entry types 4, 8 and 5, then inserts
    ''' a credit for each positive payment-type sum and writes the amounts into the child's summary
    ''' row. LoadListView must have loaded a range that includes this week, or nothing is reposted
    ''' after the reset. butUpdateAllPayment_Click calls it week by week.
    ''' </summary>
    Private Sub UpdatePayments(YearWeek As String)
        'If payment is GCCB, then it is posted to Allowances. GST is not added. 
        Dim RecordsUpdated, EntryID, EntryType As Integer
        Dim dsCCBSummary As New DataSet
        Dim daUpdate As OleDb.OleDbDataAdapter
        Dim dsTrans As New DataSet
        lblRecordsProcessed.Text = "Clearing Estimates "
        Application.DoEvents()
        Dim CommandSQL As String
        Dim rowCCBApprovalID As String
        Try
            ' The whole CCBSummary table is loaded with its schema. The in-memory rows later
            ' supply fees, credits and IDs, and take the new amounts. If the load fails, the
            ' method leaves before changing anything.
            daUpdate = New OleDb.OleDbDataAdapter("Select * from CCBSummary", gblConnectionString)
            daUpdate.FillSchema(dsCCBSummary, SchemaType.Source, "CCBSummary")
            daUpdate.Fill(dsCCBSummary, "CCBSummary")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Unable to open CCBSummary table from the Database ")
            Exit Sub
        End Try
        Try
            Dim daTransactions As New OleDb.OleDbDataAdapter("Select * from Transactions", gblConnectionString)
            daTransactions.FillSchema(dsTrans, SchemaType.Source, "Transactions")
            daTransactions.Fill(dsTrans, "Transactions")
        Catch ex As Exception

        End Try
        Dim cmdExec As New OleDb.OleDbCommand()

        ' Resets every CCB, JET, special and amount-due field, plus loadings and percentages, in
        ' all four care splits (plain, Before, After, Vac) for each summary row of the week. The
        ' single ? is bound by position to the week.
        Dim Qry1 As String = "Update CCBSummary Set " _
                                & "CCBAmount  = 0, " _
                                & "CCBAmountBefore  = 0, " _
                                & "CCBAmountAfter  = 0, " _
                                & "CCBAmountVac  = 0, " _
                                & " JetAmount  = 0, " _
                                & "JetAmountBefore  = 0, " _
                                & "JetAmountAfter  = 0, " _
                                & "JetAmountVac  = 0, " _
                                & " CCBSpecial = 0, " _
                                & "CCBSpecialBefore = 0, " _
                                & "CCBSpecialAfter = 0, " _
                                & "CCBSpecialVac = 0, " _
                                & " AmountDue  = 0, " _
                                & "AmountDueBefore  = 0, " _
                                & "AmountDueAfter  = 0, " _
                                & "AmountDueVac  = 0, " _
                                & " PartTimeLoading  = 0, " _
                                & "  SchoolAgePercent  = 0, " _
                                & " CCBPercent = 0, " _
                                & "CCBPercentBefore = 0, " _
                                & "CCBPercentAfter  = 0, " _
                                & "CCBPercentVac = 0 " _
                                & "    Where YearWeek = ?"
        Try
            cmdExec.Connection = New System.Data.OleDb.OleDbConnection(gblConnectionString)
            With cmdExec
                .Connection.Open()
                .CommandType = CommandType.Text
                .CommandText = Qry1
                ' A Nothing week is sent as an empty string.
                .Parameters.AddWithValue("@YearWeek", If(YearWeek, ""))
                .ExecuteNonQuery()
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error While Updating Fields in Table")
        Finally
            ' The connection is closed even on failure. After an error, only the message is shown,
            ' and the following steps still run against amounts that were not reset.
            cmdExec.Connection.Close()
        End Try

        Dim Qry3 As String
        ' Recomputes each split's AmountDue as fee plus surcharges plus positive excursions, minus
        ' credits, CCB, JET and special. Right after the reset, the three benefit terms are 0.
        ' Example: fee 100, surcharges 10, excursions -5 and credits 20 give 100 + 10 + 0 - 20 =
        ' 90.
        Qry3 = " Update CCBSummary Set " _
            & "AmountDue       =  " _
            & "WeeklyFee       +  Surcharges       + iif(Excursions       > 0 ,Excursions       ,0) - Credits        - CCBAmount       -  JetAmount       - CCBSpecial, " _
            & "       AmountDueBefore =  " _
            & "WeeklyFeeBefore +  SurchargesBefore + iif(ExcursionsBefore > 0 ,ExcursionsBefore ,0) - CreditsBefore  - CCBAmountBefore -  JetAmountBefore - CCBSpecialBefore, " _
            & " AmountDueAfter  =  " _
            & "WeeklyFeeAfter  +  SurchargesAfter  + iif(ExcursionsAfter  > 0 ,ExcursionsAfter  ,0) - CreditsAfter   - CCBAmountAfter  -  JetAmountAfter  - CCBSpecialAfter, " _
            & "  AmountDueVac    =  " _
            & "WeeklyFeeVac    +  SurchargesVac    + iif(ExcursionsVac    > 0 ,ExcursionsVac    ,0) - CreditsVac     - CCBAmountVac    -  JetAmountVac    - CCBSpecialVac     " _
            & " Where YearWeek = ?"

        '   Delete Jet Transaction 
        CommandSQL = "Delete * From Transactions Where YearWeek = ? " & _
        " and (EntryType = 4 or EntryType = 8 or EntryType = 5)"
        Dim cmdExec2 As New OleDb.OleDbCommand()


        Try
            cmdExec2.Connection = New System.Data.OleDb.OleDbConnection(gblConnectionString)

            With cmdExec2

                .Connection.Open()
                .CommandType = CommandType.Text
                ' One parameter serves both statements, because each has exactly one ? for the
                ' year-week.
                .Parameters.AddWithValue("@YearWeek", If(YearWeek, ""))
                ' The amount-due update runs before the delete, in the same Try. If it fails, the
                ' delete is skipped too, and the inserts below can add to transactions still
                ' present.
                .CommandText = Qry3
                .ExecuteNonQuery()
                .CommandText = CommandSQL
                .ExecuteNonQuery()
            End With


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error While Updating Amount Due in CCBSummary Table")

        Finally
            cmdExec2.Connection.Close()

        End Try

        Dim PaymentCCBAmount As Decimal = 0
        Dim PaymentJetAmount As Decimal = 0
        Dim PaymentCCBSpecial As Decimal = 0
        Dim rowLoop As Integer
        Dim rowWeekEnding As Date
        Dim YearWeek2 As String = ""
        Dim ChildID, FamilyID As Long
        Dim EnrolmentID As String = ""
        Dim AttendanceID As String = ""
        Dim CCBArrayUpdate As String = ""
        Dim CommandSQL2 As String = ""
        Dim CommandTransactions As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim CareTOC As Integer = 0
        Dim LastChildID As Long = 0
        Dim LastCCBApprovalID As String = ""
        Dim NewApproval As Boolean
        Dim NewAttendance As Boolean = False
        Dim LastAttendanceID As String = ""
        If lvPayments.Items.Count > 0 Then
            For rowLoop = 0 To lvPayments.Items.Count - 1

                ' Turns the week ending text back into a date. It must match the culture
                ' LoadListView used to write it.
                rowWeekEnding = CDate(lvPayments.Items.Item(rowLoop).SubItems(colWeekEnding).Text)
                YearWeek2 = clsYearWeekDates.GetYWFromDate(rowWeekEnding)

                ' Only rows of the requested week are posted. When a range is loaded, rows of
                ' other weeks are passed over.
                If YearWeek2 = YearWeek Then
                    ChildID = NumCheck(lvPayments.Items.Item(rowLoop).SubItems(colChildID).Text)
                    FamilyID = NumCheck(lvPayments.Items.Item(rowLoop).SubItems(colFamilyID).Text)
                    EnrolmentID = dbNullCheck(lvPayments.Items.Item(rowLoop).SubItems(colEnrolmentId).Text)
                    AttendanceID = dbNullCheck(lvPayments.Items.Item(rowLoop).SubItems(colAttendanceId).Text)
                    rowCCBApprovalID = dbNullCheck(lvPayments.Items.Item(rowLoop).SubItems(colCCBApprovalId).Text)

                    ' Each new child, approval or attendance compared with the previous row starts
                    ' one query and post. Rows arrive sorted, so several payment lines for the
                    ' same attendance are handled once. Example: two lines for one attendance give
                    ' one query whose sums cover both lines.
                    Dim NewChild As Boolean = Not (LastChildID = ChildID)
                    NewApproval = LastCCBApprovalID <> rowCCBApprovalID
                    NewAttendance = LastAttendanceID <> AttendanceID
                    If NewChild Or NewApproval Or NewAttendance Then

                        LastChildID = ChildID
                        LastCCBApprovalID = rowCCBApprovalID
                        LastAttendanceID = AttendanceID
                        Dim CommandSQL3 As String
                        ' Sums GSTExclusiveAmount per payment type for this child, week ending,
                        ' approval and attendance. ChildID and the date are written into the text,
                        ' and the approval ID and attendance ID fill the two ? marks in that
                        ' order.
                        CommandSQL3 = " Select Sum(CCMSPayments.GSTExclusiveAmount) AS SumOfGSTExclusiveAmount, CCMSPayments.PaymentType  " & " FROM ((CCMSPayments " & "INNER JOIN CCMSAttendance ON CCMSPayments.AttendanceID = CCMSAttendance.FaCSIAAttendanceID) " & "INNER JOIN CCMSEnrolments ON CCMSPayments.EnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) " & "INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID  " & "WHERE (Children.ID = " & ChildID & ") AND (CCMSAttendance.WeekEnding = " & SqlDate(rowWeekEnding) & ") AND (CCMSPayments.CCBApprovalId= ?) AND (CCMSPayments.AttendanceID = ?) " & "GROUP BY Children.ID, CCMSPayments.PaymentType, CCMSAttendance.WeekEnding, CCMSPayments.CCBApprovalId, CCMSPayments.AttendanceID  "

                        Dim IDReader As OleDb.OleDbDataReader
                        Dim cmdExec1 As New OleDb.OleDbCommand
                        Dim TransDescription As String = ""
                        Dim CreditAmount As Decimal = 0
                        With cmdExec1
                            .Connection = New OleDb.OleDbConnection(gblConnectionString)
                            Try
                                .Connection.Open()
                                .CommandText = CommandSQL3
                                .Parameters.AddWithValue("@CCBApprovalId", If(rowCCBApprovalID, ""))
                                .Parameters.AddWithValue("@AttendanceID", If(AttendanceID, ""))

                                IDReader = .ExecuteReader
                                ' The amounts are reset for each group, so each summary write
                                ' reflects only this attendance's sums.
                                PaymentCCBAmount = 0
                                PaymentCCBSpecial = 0
                                PaymentJetAmount = 0
                                CreditAmount = 0
                                While IDReader.Read
                                    Select Case IDReader("PaymentType").ToString
                                        ' Full fee reduction: entry type CCB with EntryID 1, and
                                        ' its sum becomes both the summary CCB amount and the
                                        ' credit.
                                        Case "CCB Fee Reduction"
                                            EntryType = EntryTypes.CCB
                                            EntryID = 1
                                            PaymentCCBAmount = DecCheck(IDReader("SumOfGSTExclusiveAmount"))
                                            CreditAmount = PaymentCCBAmount
                                            TransDescription = "Weekly CCB"

                                        ' Both special CCB types add into PaymentCCBSpecial.
                                        ' Example: SCCB 30 and SCCB Service Level 10 give a
                                        ' special amount of 40 and two credits of 30 and 10.
                                        Case "SCCB", "SCCB Service Level"
                                            EntryType = EntryTypes.CCBSpecial
                                            EntryID = 1
                                            CreditAmount = DecCheck(IDReader("SumOfGSTExclusiveAmount"))
                                            PaymentCCBSpecial = PaymentCCBSpecial + CreditAmount
                                            TransDescription = "Special CCB"

                                        Case "JETCCFA"
                                            EntryType = EntryTypes.CCBJet
                                            EntryID = 1
                                            PaymentJetAmount = DecCheck(IDReader("SumOfGSTExclusiveAmount"))
                                            CreditAmount = PaymentJetAmount
                                            TransDescription = "JET "


                                        ' Grandparent payments post as entry type CCB with EntryID
                                        ' 4, and their sum adds into the special amount, not the
                                        ' CCB amount.
                                        Case "GCCB"
                                            EntryType = EntryTypes.CCB
                                            EntryID = 4
                                            CreditAmount = DecCheck(IDReader("SumOfGSTExclusiveAmount"))
                                            PaymentCCBSpecial = PaymentCCBSpecial + CreditAmount
                                            TransDescription = "Grandparent Allowance"


                                        ' Unknown types insert nothing. EntryType, EntryID and the
                                        ' description keep their last values.
                                        Case Else
                                            CreditAmount = 0
                                            MsgBox("Different Payment Type")
                                    End Select

                                    ' Maps the approval ID to a type of care for the TOC column.
                                    ' When no ID matches, CareTOC keeps its previous value, which
                                    ' is 0 for the first group.
                                    Select Case rowCCBApprovalID
                                        Case clsCentreDetails.ServiceCCBApprovalIDLDC
                                            CareTOC = TypeOfCare.LongDayCare
                                        Case clsCentreDetails.ServiceCCBApprovalIDFDC
                                            CareTOC = TypeOfCare.FamilyDayCare
                                        Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                            CareTOC = TypeOfCare.BeforeSchoolCare
                                        Case clsCentreDetails.ServiceCCBApprovalIDASC
                                            CareTOC = TypeOfCare.AfterSchoolCare
                                        Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                            CareTOC = TypeOfCare.VacationalCare
                                        Case clsCentreDetails.ServiceCCBApprovalIDOCC
                                            CareTOC = TypeOfCare.OccasionalCare
                                    End Select

                                    'Update for every payment Type
                                    Try
                                        ' Only positive sums become credits. A zero or negative
                                        ' sum, such as a refund, inserts no transaction but still
                                        ' sets the summary amounts below. Example: a fee reduction
                                        ' sum of -15 posts nothing and sets CCBAmount to -15.
                                        If CreditAmount > 0 Then

                                            ' The numeric values and the date are written into the
                                            ' SQL text. The week, approval, enrolment and
                                            ' attendance IDs fill the four ? marks in the order
                                            ' the parameters are added below.
                                            CommandSQL2 = "INSERT INTO Transactions (ChildID, FamilyID, YearWeek, EntryID, EntryType, " _
                                        & "Amount, TransDate, Description, ChgDate, " & _
                                                              "CCBApprovalID, EnrolmentID, AttendanceID, TOC )  " _
                                    & "VALUES (" & ChildID & "," & FamilyID & ",?," & EntryID & "," & EntryType & "," & CreditAmount & "," & SqlDate(rowWeekEnding) & ",'" & TransDescription & "',Now, " _
                        & "?, ?, ?," & CareTOC & ")"


                                            ' Each insert opens its own connection and closes it
                                            ' after running.
                                            CommandTransactions.Connection = New OleDb.OleDbConnection(gblConnectionString)
                                            CommandTransactions.Connection.Open()
                                            CommandTransactions.CommandType = CommandType.Text
                                            CommandTransactions.CommandText = CommandSQL2
                                            CommandTransactions.Parameters.Clear()
                                            CommandTransactions.Parameters.AddWithValue("@YearWeek", If(YearWeek2, ""))
                                            CommandTransactions.Parameters.AddWithValue("@CCBApprovalID", If(rowCCBApprovalID, ""))
                                            CommandTransactions.Parameters.AddWithValue("@EnrolmentID", If(EnrolmentID, ""))
                                            CommandTransactions.Parameters.AddWithValue("@AttendanceID", If(AttendanceID, ""))
                                            CommandTransactions.ExecuteNonQuery()
                                            CommandTransactions.Connection.Close()
                                            CommandTransactions.Connection.Dispose()
                                        End If

                                    Catch ex As Exception
                                        CommandTransactions.Connection.Close()
                                        CommandTransactions.Connection.Dispose()
                                        ' Cancel abandons the whole method and leaves later rows
                                        ' unposted. OK goes on with the next payment type of this
                                        ' group.
                                        If MsgBox(ex.Message, MsgBoxStyle.OkCancel, "Updating Transaction File") = MsgBoxResult.Cancel Then Exit Sub
                                    End Try
                                End While
                            Catch ex As Exception
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                            Finally
                                ' Closes the reader's connection and disposes the command whether
                                ' or not the query worked.
                                .Connection.Close()
                                .Dispose()
                            End Try
                        End With


                        Dim drSummary() As Data.DataRow

                        ' Finds the child's summary row for the week. Only the first match is
                        ' updated, and with no match nothing is written to CCBSummary.
                        drSummary = dsCCBSummary.Tables("CCBSummary").Select("ChildID = " & ChildID & " and YearWeek = '" & YearWeek2 & "'")

                        If drSummary.Length > 0 Then

                            ' The approval ID picks the split. Long day, family day and occasional
                            ' care use the plain columns, before school care uses Before, after
                            ' school care uses After, and vacation care uses Vac.
                            Select Case rowCCBApprovalID
                                Case Trim(clsCentreDetails.ServiceCCBApprovalIDLDC), Trim(clsCentreDetails.ServiceCCBApprovalIDFDC), Trim(clsCentreDetails.ServiceCCBApprovalIDOCC)

                                    drSummary(0).Item("CCBAmount") = PaymentCCBAmount
                                    drSummary(0).Item("CCBSpecial") = PaymentCCBSpecial
                                    drSummary(0).Item("JetAmount") = PaymentJetAmount
                                    ' Same formula as Qry3, worked in memory with the new amounts.
                                    ' Example: fee 100, excursions 10, CCB 60 and special 5, with
                                    ' no surcharges, credits or JET, give 45.
                                    drSummary(0).Item("AmountDue") = DecCheck(drSummary(0).Item("WeeklyFee")) + DecCheck(drSummary(0).Item("Surcharges")) + Math.Max(DecCheck(drSummary(0).Item("Excursions")), 0D) - DecCheck(drSummary(0).Item("Credits")) - DecCheck(drSummary(0).Item("CCBAmount")) - DecCheck(drSummary(0).Item("JetAmount")) - DecCheck(drSummary(0).Item("CCBSpecial"))
                                    ' The full SQL with the values written in becomes the
                                    ' adapter's UpdateCommand below.
                                    CCBArrayUpdate = " Update CCBSummary Set  " _
                         & "CCBAmount = " & drSummary(0).Item("CCBAmount") & ", " _
                         & "JetAmount = " & drSummary(0).Item("JetAmount") & ", " _
                         & "CCBSpecial = " & drSummary(0).Item("CCBSpecial") & ", " _
                         & "AmountDue =  " & drSummary(0).Item("AmountDue") & ", " _
                         & "PartTimeLoading =  0 " _
                         & ", SchoolAgePercent =  0 " _
                         & ", CCBPercent = 0" _
                         & " Where ID = " & drSummary(0).Item("ID")

                                Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                    drSummary(0).Item("CCBAmountBefore") = PaymentCCBAmount
                                    drSummary(0).Item("CCBSpecialBefore") = PaymentCCBSpecial
                                    drSummary(0).Item("JetAmountBefore") = PaymentJetAmount
                                    drSummary(0).Item("AmountDueBefore") = DecCheck(drSummary(0).Item("WeeklyFeeBefore")) + DecCheck(drSummary(0).Item("SurchargesBefore")) + Math.Max(DecCheck(drSummary(0).Item("ExcursionsBefore")), 0D) - DecCheck(drSummary(0).Item("CreditsBefore")) - DecCheck(drSummary(0).Item("CCBAmountBefore")) - DecCheck(drSummary(0).Item("JetAmountBefore")) - DecCheck(drSummary(0).Item("CCBSpecialBefore"))
                                    CCBArrayUpdate = " Update CCBSummary Set  " _
                         & "CCBAmountBefore = " & drSummary(0).Item("CCBAmountBefore") & ", " _
                         & "JetAmountBefore = " & drSummary(0).Item("JetAmountBefore") & ", " _
                         & "CCBSpecialBefore = " & drSummary(0).Item("CCBSpecialBefore") & ", " _
                         & "AmountDueBefore =  " & drSummary(0).Item("AmountDueBefore") & ", " _
                         & "PartTimeLoading =  0 " _
                         & ", SchoolAgePercent =  0 " _
                         & ", CCBPercent = 0" _
                         & " Where ID = " & drSummary(0).Item("ID")

                                Case clsCentreDetails.ServiceCCBApprovalIDASC.ToString
                                    drSummary(0).Item("CCBAmountAfter") = PaymentCCBAmount
                                    drSummary(0).Item("CCBSpecialAfter") = PaymentCCBSpecial
                                    drSummary(0).Item("JetAmountAfter") = PaymentJetAmount
                                    drSummary(0).Item("AmountDueAfter") = DecCheck(drSummary(0).Item("WeeklyFeeAfter")) + DecCheck(drSummary(0).Item("SurchargesAfter")) + Math.Max(DecCheck(drSummary(0).Item("ExcursionsAfter")), 0D) - DecCheck(drSummary(0).Item("CreditsAfter")) - DecCheck(drSummary(0).Item("CCBAmountAfter")) - DecCheck(drSummary(0).Item("JetAmountAfter")) - DecCheck(drSummary(0).Item("CCBSpecialAfter"))
                                    CCBArrayUpdate = " Update CCBSummary Set  " _
         & "CCBAmountAfter = " & drSummary(0).Item("CCBAmountAfter") & ", " _
         & "JetAmountAfter = " & drSummary(0).Item("JetAmountAfter") & ", " _
         & "CCBSpecialAfter = " & drSummary(0).Item("CCBSpecialAfter") & ", " _
         & "AmountDueAfter =  " & drSummary(0).Item("AmountDueAfter") & ", " _
         & "PartTimeLoading =  0 " _
         & ", SchoolAgePercent =  0 " _
         & ", CCBPercent = 0" _
         & " Where ID = " & drSummary(0).Item("ID")

                                Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                    drSummary(0).Item("CCBAmountVac") = PaymentCCBAmount
                                    drSummary(0).Item("CCBSpecialVac") = PaymentCCBSpecial
                                    drSummary(0).Item("JetAmountVac") = PaymentJetAmount
                                    drSummary(0).Item("AmountDueVac") = DecCheck(drSummary(0).Item("WeeklyFeeVac")) + DecCheck(drSummary(0).Item("SurchargesVac")) + Math.Max(DecCheck(drSummary(0).Item("ExcursionsVac")), 0D) - DecCheck(drSummary(0).Item("CreditsVac")) - DecCheck(drSummary(0).Item("CCBAmountVac")) - DecCheck(drSummary(0).Item("JetAmountVac")) - DecCheck(drSummary(0).Item("CCBSpecialVac"))

                                    CCBArrayUpdate = " Update CCBSummary Set  " _
         & "CCBAmountVac = " & drSummary(0).Item("CCBAmountVac") & ", " _
         & "JetAmountVac = " & drSummary(0).Item("JetAmountVac") & ", " _
         & "CCBSpecialVac = " & drSummary(0).Item("CCBSpecialVac") & ", " _
         & "AmountDueVac =  " & drSummary(0).Item("AmountDueVac") & ", " _
         & "PartTimeLoading =  0 " _
         & ", SchoolAgePercent =  0 " _
         & ", CCBPercent = 0" _
         & " Where ID = " & drSummary(0).Item("ID")

                            End Select

                            Dim cmdExec3 As New OleDb.OleDbCommand()
                            With cmdExec3
                                .CommandText = CCBArrayUpdate
                                .CommandType = CommandType.Text
                                .Connection = New OleDb.OleDbConnection(gblConnectionString)

                                Try
                                    daUpdate.UpdateCommand = cmdExec3
                                    ' The adapter runs the UpdateCommand once for each modified
                                    ' row in the table. Changes are accepted after every group, so
                                    ' normally only the current summary row is pending and this
                                    ' literal statement targets it. On failure, RejectChanges puts
                                    ' the in-memory values back.
                                    daUpdate.Update(dsCCBSummary, "CCBSummary")
                                    dsCCBSummary.Tables("CCBSummary").AcceptChanges()
                                Catch ex As Exception
                                    dsCCBSummary.Tables("CCBSummary").RejectChanges()
                                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error While Updating CCBSummary Table")
                                Finally
                                    cmdExec3.Connection.Close()
                                    cmdExec3.Connection.Dispose()
                                    cmdExec3.Dispose()
                                End Try
                            End With
                        End If
                        ' Counts groups posted, not list rows.
                        RecordsUpdated = RecordsUpdated + 1
                    End If
                End If
                Me.lblRecordsProcessed.Text = "Week No: " & YearWeek & " Records Updated " & RecordsUpdated
                Application.DoEvents()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Loads the start week or range and only then allows Update, so posting works on freshly
    ''' loaded rows.
    ''' </summary>
    Private Sub butCurrentPayments_Click(sender As System.Object, e As System.EventArgs) Handles butCurrentPayments.Click
        LoadListView(txtYearWeek.Text)
        butUpdate.Enabled = True
    End Sub

    ''' <summary>
    ''' Shared by the download and remittance buttons, with the sender's Name deciding which runs.
    ''' Both use the same current-week guard as the Update button.
    ''' </summary>
    Private Sub butDownloadPayments_Click(sender As System.Object, e As System.EventArgs) Handles butDownloadPayments.Click, butRemitanceQuery.Click
        If clsYearWeekDates.GetYWFromDate(Today) <= txtYearWeek.Text OrElse clsYearWeekDates.GetYWFromDate(Today) <= txtYearWeek2.Text Then
            MsgBox("Invalid year week. You cannot download payment for current or future week.", MsgBoxStyle.Exclamation, "Invalid Year Week")
            Exit Sub
        End If

        UpdateAll = False

        butDownloadPayments.Enabled = False
        Dim NewRecordsCounter As Integer = 0
        ' Resets the form-level counter that DownloadPayments adds to across every approval ID in
        ' this click.
        RecordsProcessed = 0
        Dim ButtonName As String = sender.Name.ToString

        If ButtonName = "butDownloadPayments" Then
            Dim FirstWeekFound As String
            ' Seeded with the start week. DownloadPayments lowers it to the earliest attendance
            ' week it meets.
            FirstWeekFound = txtYearWeek.Text
            Dim FirstWeekFoundEndWeek As String
            Select Case clsCentreDetails.CentreType
                Case TypeOfCentre.LongDayCare
                    DownloadPayments(clsCentreDetails.ServiceCCBApprovalIDLDC, NewRecordsCounter, FirstWeekFound)
                Case TypeOfCentre.FamilyDayCare
                    DownloadPayments(clsCentreDetails.ServiceCCBApprovalIDFDC, NewRecordsCounter, FirstWeekFound)
                Case TypeOfCentre.Occasional
                    DownloadPayments(clsCentreDetails.ServiceCCBApprovalIDOCC, NewRecordsCounter, FirstWeekFound)
                Case TypeOfCentre.OSHC
                    ' An OSHC centre downloads for each approval ID it has. A comparison with an
                    ' empty string is true for any non-empty ID.
                    If clsCentreDetails.ServiceCCBApprovalIDBSC > "" Then DownloadPayments(clsCentreDetails.ServiceCCBApprovalIDBSC, NewRecordsCounter, FirstWeekFound)
                    If clsCentreDetails.ServiceCCBApprovalIDASC > "" Then DownloadPayments(clsCentreDetails.ServiceCCBApprovalIDASC, NewRecordsCounter, FirstWeekFound)
                    If clsCentreDetails.ServiceCCBApprovalIDVAC > "" Then DownloadPayments(clsCentreDetails.ServiceCCBApprovalIDVAC, NewRecordsCounter, FirstWeekFound)
                Case TypeOfCentre.Nanny
                    DownloadPayments(clsCentreDetails.ServiceCCBApprovalIDNAN, NewRecordsCounter, FirstWeekFound)
                Case Else
                    MsgBox("Centre Type", vbOKOnly, "Centre Type Not Selected ")
            End Select
            ' Warns when the downloaded data reaches back before the start week, because those
            ' weeks also need posting.
            If FirstWeekFound <> txtYearWeek.Text Then MsgBox("Records downloaded include some payments relating from week " & FirstWeekFound & " onwards. Please update payments from " & FirstWeekFound, vbOKOnly)

            If chkIncEndWeek.Checked = True Then
                FirstWeekFoundEndWeek = txtYearWeek2.Text
            Else
                FirstWeekFoundEndWeek = txtYearWeek.Text
            End If

            ' Widens the range back to the found week. Example: start 1810, end 1812 with the
            ' range on, found 1805, gives 1805 to 1812; with the range off it gives 1805 to 1810.
            ' Setting the text boxes fires TextChanged, which refreshes the ending dates.
            If FirstWeekFound <> txtYearWeek.Text Then
                'The first week found is earlier than the start Week from which payments need to be downloaded. 
                'So the system must reload the payments data for all weeks between that time. 
                'As a result all update routines shall start from the first week found. 

                txtYearWeek2.Text = FirstWeekFoundEndWeek
                txtYearWeek.Text = FirstWeekFound
                chkIncEndWeek.Checked = True
            End If
        ElseIf ButtonName = "butRemitanceQuery" Then
            Select Case clsCentreDetails.CentreType
                Case TypeOfCentre.LongDayCare
                    DownloadPaymentsRemitance(clsCentreDetails.ServiceCCBApprovalIDLDC, NewRecordsCounter)
                Case TypeOfCentre.FamilyDayCare
                    DownloadPaymentsRemitance(clsCentreDetails.ServiceCCBApprovalIDFDC, NewRecordsCounter)
                Case TypeOfCentre.Occasional
                    DownloadPaymentsRemitance(clsCentreDetails.ServiceCCBApprovalIDOCC, NewRecordsCounter)

                Case TypeOfCentre.OSHC
                    If clsCentreDetails.ServiceCCBApprovalIDBSC > "" Then DownloadPaymentsRemitance(clsCentreDetails.ServiceCCBApprovalIDBSC, NewRecordsCounter)
                    If clsCentreDetails.ServiceCCBApprovalIDASC > "" Then DownloadPaymentsRemitance(clsCentreDetails.ServiceCCBApprovalIDASC, NewRecordsCounter)
                    If clsCentreDetails.ServiceCCBApprovalIDVAC > "" Then DownloadPaymentsRemitance(clsCentreDetails.ServiceCCBApprovalIDVAC, NewRecordsCounter)
                Case TypeOfCentre.Nanny
                    DownloadPaymentsRemitance(clsCentreDetails.ServiceCCBApprovalIDNAN, NewRecordsCounter)
                Case Else
                    MsgBox("Centre Type", vbOKOnly, "Centre Type Not Selected ")
            End Select

        End If

        ' Auto mode skips the message. The list is then reloaded from the start week, which may
        ' have moved back above.
        If Not RunAutoUpdate Then MsgBox(NewRecordsCounter & " New Records Retrieved", vbOKOnly, "Download Complete")
        LoadListView(txtYearWeek.Text)
        butDownloadPayments.Enabled = True


    End Sub

    ''' <summary>
    ''' Shared by both week boxes. On a bad code, the message appears only when the box does not
    ''' have focus, meaning the text was set from code rather than typed, and the matching ending
    ''' date is cleared. A valid code sets the ending date to that week's Monday plus six days.
    ''' </summary>
    Private Sub txtYearWeek_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtYearWeek.TextChanged, txtYearWeek2.TextChanged
        Dim txtBoxName As String = sender.name.ToString
        If txtBoxName = "txtYearWeek" Then
            If clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) = False Then
                If Not txtYearWeek.Focused Then
                    MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
                End If
                txtEndingDate.Clear()
                Exit Sub
            Else 'From Previous Routine, Start Week Ending Date  
                txtEndingDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)))
            End If
        ElseIf txtBoxName = "txtYearWeek2" Then
            If clsYearWeekDates.ValidateYearWeek(txtYearWeek2.Text) = False Then
                If Not txtYearWeek2.Focused Then
                    MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
                End If
                txtEndingDate2.Clear()
                Exit Sub
            Else 'From Previous Routine, Start Week Ending Date  
                txtEndingDate2.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek2.Text)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Totals the amount column of the selected rows, turning the currency text back into numbers,
    ''' and replaces the total LoadListView showed. With nothing selected the label shows 0.
    ''' </summary>
    Private Sub lvPayments_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvPayments.SelectedIndexChanged
        Dim itmx As ListViewItem
        Dim SelectedPayments As Decimal
        For Each itmx In lvPayments.SelectedItems
            SelectedPayments = SelectedPayments + CDbl(itmx.SubItems(colCCBAmount).Text)
        Next

        lblSelectedAmount.Text = Format(SelectedPayments, "C")
    End Sub


    ''' <summary>
    ''' Reposts every week from the CCMS start week to the centre's current week. Each week gets its
    ''' own list load followed by the local UpdatePayments. Codes are compared as text, and
    ''' AddToYearWeek steps one week at a time. When the range option is on, each load also covers
    ''' later weeks up to txtYearWeek2, but UpdatePayments posts only rows of the week it is given.
    ''' The button stays disabled after the run.
    ''' </summary>
    Private Sub butUpdateAllPayment_Click(sender As Object, e As EventArgs) Handles butUpdateAllPayment.Click

        butUpdateAllPayment.Enabled = False
        UpdateAll = True

        Dim yearweek As String = clsCentreDetails.CCMSStartWeek
        While yearweek <= clsCentreDetails.CentreYearWeek
            LoadListView(yearweek)
            UpdatePayments(yearweek)
            yearweek = clsYearWeekDates.AddToYearWeek(yearweek, 1)
        End While
        lblRecordsProcessed.Text = "Completed"

    End Sub

    ''' <summary>
    ''' Shows or hides the end-week controls. LoadListView, butUpdate_Click and the sync read this
    ''' checkbox to choose between a single week and a range.
    ''' </summary>
    Private Sub chkIncEndWeek_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncEndWeek.CheckedChanged
        If chkIncEndWeek.Checked = True Then

            lblWeekEndingDate2.Visible = True
            lblYearWeek2.Visible = True
            txtYearWeek2.Visible = True
            txtEndingDate2.Visible = True
        Else
            lblWeekEndingDate2.Visible = False
            lblYearWeek2.Visible = False
            txtYearWeek2.Visible = False
            txtEndingDate2.Visible = False

        End If
    End Sub

    ''' <summary>
    ''' Runs SyncronizeCCMS over the start week to the end week, or the start week alone, with the
    ''' same current-week guard as the other actions. Its Progress events move the progress bar. On
    ''' success the list is reloaded and Update enabled through the Current Payments handler. Any
    ''' exception is shown. The button is re-enabled and the bar hidden either way.
    ''' </summary>
    Private Sub btnSynchronizeAccounts_Click(sender As Object, e As EventArgs) Handles btnSynchronizeAccounts.Click

        If clsYearWeekDates.GetYWFromDate(Today) <= txtYearWeek.Text OrElse clsYearWeekDates.GetYWFromDate(Today) <= txtYearWeek2.Text Then
            MsgBox("Invalid year week. You cannot download payment for current or future week.", MsgBoxStyle.Exclamation, "Invalid Year Week")
            Exit Sub
        End If

        Dim s As New SyncronizeCCMS

        AddHandler s.Progress, AddressOf ProgressHnd

        Try
            btnSynchronizeAccounts.Enabled = False

            Dim sdate As String = txtYearWeek.Text
            Dim edate As String

            If chkIncEndWeek.Checked = True Then
                edate = txtYearWeek2.Text
            Else
                edate = sdate
            End If

            progSyns.Visible = True
            progSyns.Value = 0

            s.Syncronize(sdate, edate)
            MsgBox("Syncronization completed", MsgBoxStyle.OkOnly)

            butCurrentPayments_Click(sender, e)

        Catch ex As Exception
            MsgBox("Error:" & ex.Message, MsgBoxStyle.OkOnly)
        End Try

        btnSynchronizeAccounts.Enabled = True

        progSyns.Visible = False
    End Sub

    Private Sub ProgressHnd(sender As Object, e As EventArgs)
        ' Steps the bar by one and wraps with Mod 100, so 99 goes to 0. The bar cycles to show
        ' activity rather than a real percentage.
        progSyns.Value = (progSyns.Value + 1) Mod (100)

    End Sub

    Private Sub frmQueryPaymentsCCBApprovals_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Cleared before the form hides so the VisibleChanged handler, which fires again while the
        ' form closes, does not start the auto sequence a second time.
        RunAutoUpdate = False
    End Sub
End Class
