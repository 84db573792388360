Imports System.Data.OleDb
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.Entities.Payments

''' <summary>
''' Downloads the payments CCS made to the service into CCSPayments, one row per payment line, and
''' reconciles the subsidy lines to the children's accounts: each becomes a fee relief transaction
''' (entry type 4) of the week it pays, in place of that week's estimate, and the week is
''' summarised again.
''' </summary>
Public Class frmCCSPayments

    Private Sub frmCCSPayments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The last 28 days are shown by default, from lines already saved; nothing is downloaded
        ' until asked.
        dtpDateFrom.Value = Date.Today.AddDays(-28)
        dtpDateTo.Value = Date.Today
        LoadPayments()
    End Sub

    ''' <summary>
    ''' Parameters are positional, as in Execute. Values must follow the order of the ? marks.
    ''' </summary>
    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using da As New OleDbDataAdapter(sql, gblDBConnector.GetConnectionString())
            For Each value In values
                da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
            Next
            da.Fill(table)
        End Using
        Return table
    End Function

    Private Shared Sub Execute(sql As String, ParamArray values As Object())
        Using cn As New OleDbConnection(gblDBConnector.GetConnectionString()), cmd As New OleDbCommand(sql, cn)
            For Each value In values
                ' Nothing becomes DBNull.Value, so a line without a child or a fiscal year is
                ' stored as Null.
                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, If(value, DBNull.Value))
            Next
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' The payment lines paid in the chosen dates.
    ''' </summary>
    Private Sub LoadPayments()
        ' The left join keeps lines with no child, which show a blank name. Both dates are
        ' inclusive, and DatePaid holds the clearing document date.
        Dim dt = QueryTable("Select p.DatePaid, p.ClearingDocumentNumber, c.Surname + ', ' + c.FirstName as ChildName, p.EnrolmentId, p.SessionStartDate,
                                    p.MainTransactionCode, p.SubTransactionCode, p.Amount, p.PaymentStatus, p.FiscalYear
                             From CCSPayments as p Left Join Children as c On p.ChildGuid = c.ChildrenGuid
                             Where p.DatePaid >= ? And p.DatePaid <= ?
                             Order By p.DatePaid, p.ClearingDocumentNumber, p.LineItemNumber", dtpDateFrom.Value.Date, dtpDateTo.Value.Date)
        ' Description is worked out here from the two transaction codes. It is not stored.
        dt.Columns.Add("Description", GetType(String))
        For Each row As DataRow In dt.Rows
            row("Description") = CCSConstants.PaymentsSubTransactionCodes.GetDescription($"{row("MainTransactionCode")}", $"{row("SubTransactionCode")}")
        Next
        dt.AcceptChanges()
        grdPayments.DataSource = dt
        ' The total covers only the lines listed for the chosen dates, shown as currency.
        lblTotal.Text = $"Total: {dt.AsEnumerable().Sum(Function(r) DecCheck(r("Amount"))):c2}"
    End Sub

    Private Sub btnList_Click(sender As Object, e As EventArgs) Handles btnList.Click
        LoadPayments()
    End Sub

    Private Async Sub btnDownloadPayments_Click(sender As Object, e As EventArgs) Handles btnDownloadPayments.Click
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            lblStatus.Text = "Downloading the payments from CCS..."
            ' All payments are downloaded. The date range is applied here, on each payment's
            ' clearing document date, with both ends inclusive.
            Dim payments = Await Bootstrap.Container.Resolve(Of PaymentsClient)().GetPaymentsAsync()
            Dim inRange = payments.Where(Function(p) p.ClearingDocumentDate.Date >= dtpDateFrom.Value.Date AndAlso p.ClearingDocumentDate.Date <= dtpDateTo.Value.Date).ToList()
            Dim added As Integer = SavePayments(inRange)
            lblStatus.Text = $"{inRange.Count} payment(s) found, {added} new payment line(s) saved."
            LoadPayments()
        Catch ex As Exception
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Saves the lines not saved before (a line is its clearing document, document and line item)
    ''' and gives how many were new. Lines of an enrolment unknown here are saved without a child.
    ''' </summary>
    Private Function SavePayments(payments As IList(Of Payment)) As Integer
        ' A saved line is keyed as "clearing|document|line". HashSet.Add returns False for a key
        ' it already holds, so lines saved earlier, and repeats within the same download, are
        ' skipped.
        Dim saved As New HashSet(Of String)(gblDBConnector.GetDataTable("Select ClearingDocumentNumber, DocumentNumber, LineItemNumber From CCSPayments").AsEnumerable().
                                                Select(Function(r) $"{r("ClearingDocumentNumber")}|{r("DocumentNumber")}|{r("LineItemNumber")}"))
        ' Used to map each line's enrolment id to its child and family.
        Dim enrolments = gblDBConnector.GetDataTable("Select e.EnrolmentId, e.ChildGuid, c.FamilyGuid From CCSEnrolments as e Inner Join Children as c On e.ChildGuid = c.ChildrenGuid Where e.EnrolmentId Is Not Null")
        ' Tuples compare by value, so a child's week paid by several lines is summarised once.
        Dim weeksToSummarise As New HashSet(Of Tuple(Of String, String, String))
        Dim added As Integer = 0

        For Each payment In payments
            For Each item In payment.Items
                If Not saved.Add($"{payment.ClearingDocumentNumber}|{item.DocumentNumber}|{item.LineItemNumber}") Then Continue For
                Dim enrolment As DataRow = enrolments.AsEnumerable().FirstOrDefault(Function(r) $"{r("EnrolmentId")}" = item.EnrolmentId)
                Dim childGuid As String = If(enrolment Is Nothing, Nothing, $"{enrolment("ChildGuid")}")
                ' The fiscal year comes from the line when present, otherwise from the payment.
                ' The reference joins the three keys with dashes. Every line is saved with
                ' IgnorePayment False.
                Execute("Insert Into CCSPayments (CCSPaymentsGuid, ClearingDocumentNumber, ClearingDocumentDate, FiscalYear, AccountBSB, AccountNumber, AccountName,
                                                  EnrolmentId, SessionStartDate, DocumentNumber, LineItemNumber, ReferenceNumber, DatePaid, MainTransactionCode,
                                                  SubTransactionCode, GSTCode, Amount, ChildGuid, IgnorePayment, ClearingReason, PaymentStatus)
                         Values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                        Guid.NewGuid().ToString(), payment.ClearingDocumentNumber, payment.ClearingDocumentDate, If(item.FiscalYearPaymentRequested, payment.PaymentFiscalYear),
                        payment.PaymentBSB, payment.PaymentAccountNumber, payment.PaymentAccountName, item.EnrolmentId, item.SessionReportStartDate,
                        item.DocumentNumber, item.LineItemNumber, $"{payment.ClearingDocumentNumber}-{item.DocumentNumber}-{item.LineItemNumber}",
                        payment.ClearingDocumentDate, item.MainTransactionCode, item.SubTransactionCode, item.GSTcode, item.Amount, childGuid, False,
                        payment.ClearingReason, item.Status)
                added += 1

                ' Lines of enrolments not known here, and lines that are not subsidy payments, are
                ' saved but never reach an account.
                If enrolment Is Nothing OrElse Not CCSConstants.PaymentsMainTransactionCodes.IsSubsidyPayment(item.MainTransactionCode) Then Continue For
                Dim familyGuid As String = $"{enrolment("FamilyGuid")}"
                ' The week comes from the session report the line pays for, not from the date
                ' paid.
                Dim yearWeek As String = clsYearWeekDates.GetYWFromDate(item.SessionReportStartDate)
                ' The paid amount replaces the week's estimate.
                Execute("Delete From AccountTransactions Where EntryType = 4 And IsEstimatedFeeRelief = True And ChildGuid = ? And YearWeek = ?", childGuid, yearWeek)
                ' The payment is stored as an actual fee relief with IsEstimatedFeeRelief False.
                ' Its description is cut to 75 characters, and GeneralReference holds the same
                ' reference as the payment line.
                Execute("Insert Into AccountTransactions (AccountTransactionsGuid, ChildGuid, FamilyGuid, CentreGuid, YearWeek, TransDate, EntryType, Amount, Description,
                                                          GeneralReference, IsEstimatedFeeRelief, LatestPaymentReceivedFromGovDate, ModifiedOn, ModifiedBy)
                         Values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)",
                        Guid.NewGuid().ToString(), childGuid, familyGuid, clsCentreDetails.CentreGUID, yearWeek, payment.ClearingDocumentDate, CInt(EntryTypes.CCB), item.Amount,
                        Mid(CCSConstants.PaymentsSubTransactionCodes.GetDescription(item.MainTransactionCode, item.SubTransactionCode), 1, 75),
                        $"{payment.ClearingDocumentNumber}-{item.DocumentNumber}-{item.LineItemNumber}", False, payment.ClearingDocumentDate, Date.Now, clsCentreDetails.KMLoginFullName)
                weeksToSummarise.Add(Tuple.Create(childGuid, familyGuid, yearWeek))
            Next
        Next

        ' Summarising waits until all lines are inserted, so each week is summarised once with all
        ' its lines included.
        Dim generator As New AccountFeeGenerator
        For Each week In weeksToSummarise
            lblStatus.Text = $"Summarising the account of week {week.Item3}..."
            ' DoEvents lets the status label repaint during this synchronous loop.
            Application.DoEvents()
            generator.SummariseAccount(week.Item1, week.Item2, week.Item3)
        Next
        Return added
    End Function

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub
End Class
