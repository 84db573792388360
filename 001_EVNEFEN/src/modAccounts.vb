' Rebuilds per-child weekly account figures from payment data and posts matching Transactions
' rows. UpdatePayments picks one of two near-identical routines by ProgramConverted. Each loads
' that week's CCBSummary rows into a DataSet, resets their payment columns, and deletes the week's
' estimate transactions once. It then walks the ListView rows dated in that week, posts
' transactions per child/attendance pair through UpdateTransactionsFeeRelief, and adds each
' payment into the column group chosen by the approval ID, saving everything in one adapter Update
' at the end. UpdateAllUnUpdatedPayments, UpdateChildWeekPayment and UpdateSummaryPaymentChildWeek
' redo single child-weeks directly in SQL. CancelAttendanceUpdateSummary clears a child-week's
' received flag and attendance link.
Imports System.Data.OleDb
Imports EVNEFEN.clsCentreDetails
Imports EVNEFEN.clsYearWeekDates

Module modAccounts
    Dim RecordsProcessed As Integer

    ''' <summary>
    ''' Each of these is a SubItems index into one row of the payments ListView, so the caller must
    ''' fill the columns in exactly this order; every in-week row is read up to index 18
    ''' (colFamilyID), so each row needs at least 19 subitems.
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
    ''' Entry point for a week's payment update. An empty ProgramConverted selects the routine that
    ''' writes the Before/After column names; any other value selects the routine that writes the
    ''' BSC/ASC names and sums instead of flags.
    ''' </summary>
    Public Sub UpdatePayments(ByVal YearWeek As String, ByVal lvPayments As System.Windows.Forms.ListView, ByVal lblRecordsProcessed As System.Windows.Forms.Label)
        '----------------------------------------------------------------------------------------
        'Function: Update CCBSummary Table (Monthly Accounts from Current Payment Details Table
        'Created : 8/6/2008
        '----------------------------------------------------------------------------------------
        If ProgramConverted = "" Then
            UpdatePaymentsFromCCMS_Old(YearWeek, lvPayments, lblRecordsProcessed)
        Else
            UpdatePaymentsFromCCMS(YearWeek, lvPayments, lblRecordsProcessed)
        End If

    End Sub

    ''' <summary>
    ''' Works in three passes over one in-memory CCBSummary table for the week: reset every row,
    ''' accumulate the in-week ListView payments into the matching row, then save all modified rows
    ''' with one adapter Update. Rows are only changed in memory until that final Update, so an
    ''' early Exit Sub leaves CCBSummary untouched. The estimate deletion and the transaction
    ''' inserts go straight to the database and are not rolled back.
    ''' </summary>
    Private Sub UpdatePaymentsFromCCMS(ByVal YearWeek As String, ByVal lvPayments As System.Windows.Forms.ListView, ByVal lblRecordsProcessed As System.Windows.Forms.Label)
        Dim CCMS_Version As Decimal = CDec(My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & My.Application.Info.Version.MinorRevision)

        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        Dim cb As New OleDbCommandBuilder
        ' Counts the ListView rows that were matched to a CCBSummary row; it is shown in the
        ' progress label.
        Dim RecordsProcessed As Integer = 0


        '********************************************************************
        '   Load DataSet & DataAdapter Objects
        '********************************************************************

        Try

            ' FillSchema runs before Fill so the DataTable gets the table's key information. Only
            ' rows whose YearWeek equals the parameter are loaded, so only this week's summaries
            ' can be changed.
            da = New OleDbDataAdapter("Select * from CCBSummary where YearWeek = ?", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@YearWeek", If(YearWeek, ""))
            da.FillSchema(ds, SchemaType.Source, "CCBSummary")
            da.Fill(ds, "CCBSummary")

            ' This second adapter's unfiltered SELECT is never executed here. It only gives the
            ' command builder a source to generate INSERT/UPDATE/DELETE commands from, and those
            ' commands need CCBSummary to have a primary key or unique column; otherwise
            ' GetUpdateCommand throws and the Catch below abandons the update.
            da = New OleDbDataAdapter("Select * from CCBSummary", gblConnectionString)

            cb = New OleDbCommandBuilder(da)

            ' With OverwriteChanges the generated UPDATE matches rows on the key alone. Edits made
            ' to other columns by someone else since the load are overwritten instead of raising a
            ' concurrency error.
            cb.ConflictOption = ConflictOption.OverwriteChanges

            da.InsertCommand = cb.GetInsertCommand()
            da.UpdateCommand = cb.GetUpdateCommand()
            da.DeleteCommand = cb.GetDeleteCommand()

        Catch ex As Exception
            ' Any failure while loading or building commands ends the routine before anything is
            ' reset or deleted.
            MsgBox(ex.Message, , "Unable to open CCBSummary table from the Database ")
            Exit Sub
        End Try

        Dim drCCBSummary1 As DataRow


        '*********************************************************************
        '   Clear / Recalculate Values in the CCBSummary Table
        '*********************************************************************

        For Each drCCBSummary1 In ds.Tables("CCBSummary").Rows

            ' Zeroing every received-amount column first lets the loop below rebuild the totals
            ' purely by addition, so running the update twice for a week does not double the
            ' amounts. A row that receives no payment keeps these zeros.
            drCCBSummary1("CCBAmount") = 0
            drCCBSummary1("CCBAmountBSC") = 0
            drCCBSummary1("CCBAmountASC") = 0
            drCCBSummary1("CCBAmountVac") = 0
            drCCBSummary1("CCRAmount") = 0
            drCCBSummary1("CCRAmountBSC") = 0
            drCCBSummary1("CCRAmountASC") = 0
            drCCBSummary1("CCRAmountVac") = 0
            drCCBSummary1("JetAmount") = 0
            drCCBSummary1("JetAmountBSC") = 0
            drCCBSummary1("JetAmountASC") = 0
            drCCBSummary1("JetAmountVac") = 0

            drCCBSummary1("CCBSpecial") = 0
            drCCBSummary1("CCBSpecialBSC") = 0
            drCCBSummary1("CCBSpecialASC") = 0
            drCCBSummary1("CCBSpecialVac") = 0

            ' Neither of these two columns is set again in this routine, so they stay 0 for every
            ' row of the week.
            drCCBSummary1("CCBPercentage") = 0
            drCCBSummary1("PartTimeLoading") = 0

            ' With no deductions yet, AmountDue is just the sum of the fee columns, with credits
            ' added like the other terms. For example, WeeklyFee 300, SurchargesCCBYes 10,
            ' ExcursionsCCBYes 5, CreditsCCBYes 20 and the rest 0 gives 335.
            drCCBSummary1("AmountDue") = DecCheck(drCCBSummary1("WeeklyFee")) + DecCheck(drCCBSummary1("SurchargesCCBYes")) + DecCheck(drCCBSummary1("SurchargesCCBNo")) + DecCheck(drCCBSummary1("ExcursionsCCBYes")) + DecCheck(drCCBSummary1("CreditsCCBYes")) + DecCheck(drCCBSummary1("CreditsCCBNo"))  ' CCBandJet
            drCCBSummary1("AmountDueBSC") = DecCheck(drCCBSummary1("WeeklyFeeBSC")) + DecCheck(drCCBSummary1("SurchargesCCBYesBSC")) + DecCheck(drCCBSummary1("SurchargesCCBNoBSC")) + DecCheck(drCCBSummary1("ExcursionsCCBYesBSC")) + DecCheck(drCCBSummary1("CreditsCCBYesBSC")) + DecCheck(drCCBSummary1("CreditsCCBNoBSC"))
            drCCBSummary1("AmountDueASC") = DecCheck(drCCBSummary1("WeeklyFeeASC")) + DecCheck(drCCBSummary1("SurchargesCCBYesASC")) + DecCheck(drCCBSummary1("SurchargesCCBNoASC")) + DecCheck(drCCBSummary1("ExcursionsCCBYesASC")) + DecCheck(drCCBSummary1("CreditsCCBYesASC")) + DecCheck(drCCBSummary1("CreditsCCBNoASC"))
            drCCBSummary1("AmountDueVac") = DecCheck(drCCBSummary1("WeeklyFeeVac")) + DecCheck(drCCBSummary1("SurchargesCCBYesVAC")) + DecCheck(drCCBSummary1("SurchargesCCBNoVAC")) + DecCheck(drCCBSummary1("ExcursionsCCBYesVac")) + DecCheck(drCCBSummary1("CreditsCCBYesVAC")) + DecCheck(drCCBSummary1("CreditsCCBNoVAC"))
        Next

        '********************************************************************
        '   Variables required for processing CCMS Data
        '********************************************************************

        Dim Children As New Hashtable
        ' Children caches the CCBSummary DataRow per ChildID so later payments for the same child
        ' reuse it without another Select. Weeks holds the ChildID & AttendanceID keys already
        ' passed to UpdateTransactionsFeeRelief, so each pair is posted once per run.
        Dim Weeks As New Hashtable

        Dim i As Integer = 0

        Dim TransDate As Date
        Dim YW As String = ""
        Dim ChildID As Integer = 0
        Dim FamilyID As Integer = 0
        Dim EnrolmentID As String = ""
        Dim AttendanceID As String = ""
        Dim ApprovalID As String = ""

        Dim CCBAmount As Decimal = 0
        Dim JetAmount As Decimal = 0
        Dim CCBSpecial As Decimal = 0
        Dim CCRAmount As Decimal = 0

        Dim PaymentType As String


        ' Stays False until the first ListView row dated in the requested week. That row triggers
        ' the estimate deletion and the leftover check exactly once; if no row falls in the week,
        ' the estimates are left in place.
        Dim AttendanceIfonLine As Boolean = False

        With lvPayments

            ' With an empty list the adapter Update below is never reached, so the zeroed values
            ' from the reset loop are discarded rather than saved.
            If lvPayments.Items.Count > 0 Then

                For i = 0 To .Items.Count - 1


                    '*********************************************************************
                    '   Ensure that the payments are in the specified year / week
                    '   Read Details of Children / Enrolment / Approval / Attendance
                    '*********************************************************************

                    TransDate = CDate(.Items(i).SubItems(colWeekEnding).Text)  ' Previously coulmn 3 instead of week ending
                    ' CDate parses the week-ending text with the current culture; text that does
                    ' not parse throws out of this routine uncaught, before any summary change is
                    ' saved.
                    YW = GetYWFromDate(TransDate)

                    ' Rows from other weeks are skipped, but the progress label below is still
                    ' refreshed for them.
                    If YW = YearWeek Then

                        If AttendanceIfonLine = False Then

                            '********************************************************************
                            '   For the first attendance record.  Clear the estimates for the week
                            '********************************************************************

                            lblRecordsProcessed.Text = "Clearing Estimates "
                            ' DoEvents lets the label repaint while this long loop runs on the UI
                            ' thread; it also lets other queued UI input be processed in the
                            ' meantime.
                            Application.DoEvents()

                            ' Deletes every Transactions row for the week with EntryType 4, 8, 5
                            ' or 9. UpdateChildWeekPayment deletes the same four types for a
                            ' single child, and both clear these rows before new rows are posted
                            ' through UpdateTransactionsFeeRelief.
                            Dim Sql As String = "Delete * From Transactions Where YearWeek = ?  and (EntryType = 4 or EntryType = 8 or EntryType = 5 or EntryType = 9)"

                            Dim dbCmd1 As New OleDbCommand

                            Try
                                dbCmd1.Connection = New OleDbConnection(gblConnectionString)
                                With dbCmd1
                                    .Connection.Open()
                                    .CommandType = CommandType.Text
                                    .CommandText = Sql
                                    .Parameters.AddWithValue("@YearWeek", If(YearWeek, ""))
                                    .ExecuteNonQuery()
                                End With

                            Catch ex As Exception
                                MsgBox(ex.Message, , "Error While Deleting transactions")
                                ' A failed delete stops the routine before any summary row is
                                ' saved; the Finally still closes the connection.
                                Exit Sub
                            Finally
                                dbCmd1.Connection.Close()
                            End Try

                            ' Set only after the delete succeeds, so later in-week rows skip this
                            ' block.
                            AttendanceIfonLine = True

                            Dim ErrorMessage As String = ""


                            Dim dbCmd4 As New OleDbCommand


                            Try


                                dbCmd4.Connection = New OleDbConnection(gblConnectionString)
                                dbCmd4.Connection.Open()
                                ' Verification step: any remaining row for the week whose
                                ' Description starts with two spaces followed by "Estimated CCB"
                                ' means estimates survived the delete. The leading spaces in the
                                ' pattern must match how those descriptions are stored.
                                dbCmd4.CommandText = "Select * from Transactions where Description Like '  Estimated CCB%' and YearWeek = ?"
                                dbCmd4.Parameters.AddWithValue("@YearWeek", If(YearWeek, ""))

                                Dim dbRead4 As OleDbDataReader

                                dbRead4 = dbCmd4.ExecuteReader()

                                If dbRead4.Read Then

                                    ErrorMessage = "Please run update accounts again. Estimated records not deleted"

                                End If

                                ' Exit Try leaves the Try block with ErrorMessage unchanged; the
                                ' Finally still closes the connection.
                                Exit Try


                            Catch ex As Exception
                                ErrorMessage = ex.Message


                            Finally
                                dbCmd4.Connection.Close()
                            End Try
                            ' Either a query error or leftover estimates stops the routine here,
                            ' before any transactions are posted or summary rows saved; the delete
                            ' above has already been committed.
                            If Trim(ErrorMessage) <> "" Then
                                MsgBox(ErrorMessage)
                                Exit Sub
                            End If


                        End If

                        ' Rows flagged "N" skip both transaction posting and summary accumulation.
                        Dim OffsetIndictor As String = .Items(i).SubItems(colOffsetIndicator).Text

                        ChildID = NumCheck(.Items(i).SubItems(colChildID).Text)
                        FamilyID = NumCheck(.Items(i).SubItems(colFamilyID).Text)
                        EnrolmentID = dbNullCheck(.Items(i).SubItems(colEnrolmentId).Text)
                        AttendanceID = dbNullCheck(.Items(i).SubItems(colAttendanceId).Text)
                        ApprovalID = dbNullCheck(.Items(i).SubItems(colCCBApprovalId).Text)

                        Dim Eoweekdate As String = Format(TransDate, "MM\/dd\/yyyy")
                        If OffsetIndictor <> "N" Then


                            ' UpdateTransactionsFeeRelief sums every payment for the
                            ' child/attendance pair in one query, so only the first ListView row
                            ' for a pair triggers it. It runs even when the child has no
                            ' CCBSummary row for the week.
                            If Not Weeks.ContainsKey(ChildID & AttendanceID) Then
                                Weeks.Add(ChildID & AttendanceID, AttendanceID)
                                UpdateTransactionsFeeRelief(ChildID, FamilyID, YW, ApprovalID, TransDate, AttendanceID, EnrolmentID)
                            End If

                            Dim drCCBSummary As DataRow = Nothing

                            ' When several summary rows share a ChildID, only the first returned
                            ' by Select is used and cached.
                            If Children.ContainsKey(ChildID) Then
                                drCCBSummary = Children.Item(ChildID)
                            Else
                                Dim drSelect As DataRow() = ds.Tables("CCBSummary").Select("ChildID = " & ChildID)
                                If drSelect.Length > 0 Then
                                    drCCBSummary = drSelect(0)
                                    Children.Add(ChildID, drCCBSummary)
                                End If
                            End If

                            If Not drCCBSummary Is Nothing Then

                                ' Reset per row so that, after the Select Case below, at most one
                                ' of the four amounts is non-zero.
                                CCBAmount = 0
                                CCBSpecial = 0
                                JetAmount = 0
                                PaymentType = ""
                                CCRAmount = 0

                                PaymentType = lvPayments.Items(i).SubItems(colPaymentType).Text

                                If lvPayments.Items(i).SubItems(colOffsetIndicator).Text = "N" Then

                                    MsgBox("PaymentOffsetIndicator = N")
                                End If


                                ' SCCB, SCCB Service Level and GCCB all feed CCBSpecial. An
                                ' unrecognised type shows a message and leaves all four amounts at
                                ' 0, so the row still counts as processed but adds nothing.
                                Select Case PaymentType

                                    Case "CCB Fee Reduction"
                                        CCBAmount = DecCheck(lvPayments.Items(i).SubItems(colCCBAmount).Text)

                                    Case "SCCB", "SCCB Service Level"
                                        CCBSpecial = DecCheck(.Items(i).SubItems(colCCBAmount).Text)

                                    Case "JETCCFA"
                                        JetAmount = DecCheck(.Items(i).SubItems(colCCBAmount).Text)

                                    Case "GCCB"
                                        CCBSpecial = DecCheck(.Items(i).SubItems(colCCBAmount).Text)

                                    Case "CCR Payment"
                                        CCRAmount = DecCheck(lvPayments.Items(i).SubItems(colCCBAmount).Text)

                                    Case Else
                                        MsgBox("Different Payment Type")

                                End Select

                                ' The approval ID picks the column group. LDC, OCC and FDC share
                                ' the unsuffixed columns, while BSC, ASC and VAC each have their
                                ' own. The service IDs are trimmed but ApprovalID is not, and an
                                ' ID matching none leaves the row unchanged while still being
                                ' counted.
                                Select Case ApprovalID

                                    Case Trim(ServiceCCBApprovalIDLDC), Trim(ServiceCCBApprovalIDOCC), Trim(ServiceCCBApprovalIDFDC)

                                        With drCCBSummary
                                            ' The reset loop set these columns to 0, so the
                                            ' late-bound += adds to a number rather than to
                                            ' DBNull.
                                            .Item("CCBAmount") += CCBAmount
                                        End With

                                        drCCBSummary("CCRAmount") = DecCheck(drCCBSummary("CCRAmount")) + CCRAmount
                                        With drCCBSummary
                                            .Item("CCBSpecial") += CCBSpecial
                                        End With
                                        With drCCBSummary
                                            .Item("JetAmount") += JetAmount
                                        End With

                                        ' Recomputed after every payment from the fee columns
                                        ' minus all four accumulated amounts. For example, fees
                                        ' totalling 335 with CCBAmount 200 and CCRAmount 50 give
                                        ' AmountDue 85.
                                        drCCBSummary("AmountDue") = DecCheck(drCCBSummary("WeeklyFee")) + DecCheck(drCCBSummary("SurchargesCCBYes")) + DecCheck(drCCBSummary("SurchargesCCBNo")) + DecCheck(drCCBSummary("ExcursionsCCBYes")) + DecCheck(drCCBSummary("ExcursionsCCBNo")) + DecCheck(drCCBSummary("CreditsCCBYes")) + DecCheck(drCCBSummary("CreditsCCBNo")) - DecCheck(drCCBSummary("CCBAmount")) - DecCheck(drCCBSummary("JetAmount")) - DecCheck(drCCBSummary("CCBSpecial")) - DecCheck(drCCBSummary("CCRAmount"))
                                        ' In this layout CCMSPaymentReceived holds the total
                                        ' received for the group, e.g. 200 + 50 + 0 + 0 = 250,
                                        ' rather than a flag.
                                        drCCBSummary("CCMSPaymentReceived") = (drCCBSummary("CCBAmount") + drCCBSummary("CCRAmount") + drCCBSummary("CCBSpecial") + drCCBSummary("JetAmount"))

                                    Case Trim(ServiceCCBApprovalIDBSC)

                                        With drCCBSummary
                                            .Item("CCBAmountBSC") += CCBAmount
                                        End With
                                        drCCBSummary("CCRAmountBSC") = DecCheck(drCCBSummary("CCRAmountBSC")) + CCRAmount
                                        With drCCBSummary
                                            .Item("CCBSpecialBSC") += CCBSpecial
                                        End With
                                        With drCCBSummary
                                            .Item("JetAmountBSC") += JetAmount
                                        End With
                                        drCCBSummary("AmountDueBSC") = DecCheck(drCCBSummary("WeeklyFeeBSC")) + DecCheck(drCCBSummary("SurchargesCCBYesBSC")) + DecCheck(drCCBSummary("SurchargesCCBNoBSC")) + DecCheck(drCCBSummary("ExcursionsCCBYesBSC")) + DecCheck(drCCBSummary("ExcursionsCCBNoBSC")) + DecCheck(drCCBSummary("CreditsCCBYesBSC")) + DecCheck(drCCBSummary("CreditsCCBNoBSC")) - DecCheck(drCCBSummary("CCBAmountBSC")) - DecCheck(drCCBSummary("JetAmountBSC")) - DecCheck(drCCBSummary("CCBSpecialBSC")) - DecCheck(drCCBSummary("CCRAmountBSC"))
                                        ' The BSC group's total is written to
                                        ' CCMSPaymentReceivedBefore.
                                        drCCBSummary("CCMSPaymentReceivedBefore") = (drCCBSummary("CCBAmountBSC") + drCCBSummary("CCRAmountBSC") + drCCBSummary("CCBSpecialBSC") + drCCBSummary("JetAmountBSC"))

                                    Case Trim(ServiceCCBApprovalIDASC)

                                        With drCCBSummary
                                            .Item("CCBAmountASC") += CCBAmount
                                        End With
                                        drCCBSummary("CCRAmountASC") = DecCheck(drCCBSummary("CCRAmountASC")) + CCRAmount
                                        With drCCBSummary
                                            .Item("CCBSpecialASC") += CCBSpecial
                                        End With
                                        With drCCBSummary
                                            .Item("JetAmountASC") += JetAmount
                                        End With
                                        drCCBSummary("AmountDueASC") = DecCheck(drCCBSummary("WeeklyFeeASC")) + DecCheck(drCCBSummary("SurchargesCCBYesASC")) + DecCheck(drCCBSummary("SurchargesCCBNoASC")) + DecCheck(drCCBSummary("ExcursionsCCBYesASC")) + DecCheck(drCCBSummary("ExcursionsCCBNoASC")) + DecCheck(drCCBSummary("CreditsCCBYesASC")) + DecCheck(drCCBSummary("CreditsCCBNoASC")) - DecCheck(drCCBSummary("CCBAmountASC")) - DecCheck(drCCBSummary("JetAmountASC")) - DecCheck(drCCBSummary("CCBSpecialASC")) - DecCheck(drCCBSummary("CCRAmountASC"))
                                        ' The ASC group's total is written to
                                        ' CCMSPaymentReceivedAfter.
                                        drCCBSummary("CCMSPaymentReceivedAfter") = (drCCBSummary("CCBAmountASC") + drCCBSummary("CCRAmountASC") + drCCBSummary("CCBSpecialASC") + drCCBSummary("JetAmountASC"))

                                    Case Trim(ServiceCCBApprovalIDVAC)

                                        With drCCBSummary
                                            .Item("CCBAmountVac") += CCBAmount
                                        End With
                                        drCCBSummary("CCRAmountVac") = DecCheck(drCCBSummary("CCRAmountVac")) + CCRAmount
                                        With drCCBSummary
                                            .Item("CCBSpecialVac") += CCBSpecial
                                        End With
                                        With drCCBSummary
                                            .Item("JetAmountVac") += JetAmount
                                        End With
                                        drCCBSummary("AmountDueVac") = DecCheck(drCCBSummary("WeeklyFeeVac")) + DecCheck(drCCBSummary("SurchargesCCBYesVAC")) + DecCheck(drCCBSummary("SurchargesCCBNoVAC")) + DecCheck(drCCBSummary("ExcursionsCCBYesVac")) + DecCheck(drCCBSummary("ExcursionsCCBNoVac")) + DecCheck(drCCBSummary("CreditsCCBYesVac")) + DecCheck(drCCBSummary("CreditsCCBNoVac")) - DecCheck(drCCBSummary("CCBAmountVac")) - DecCheck(drCCBSummary("JetAmountVac")) - DecCheck(drCCBSummary("CCBSpecialVac")) - DecCheck(drCCBSummary("CCRAmountVac"))
                                        drCCBSummary("CCMSPaymentReceivedVac") = (drCCBSummary("CCBAmountVac") + drCCBSummary("CCRAmountVac") + drCCBSummary("CCBSpecialVac") + drCCBSummary("JetAmountVac"))

                                End Select

                                ' Counts only rows that reached a summary row, whatever their
                                ' payment type or approval ID.
                                RecordsProcessed += 1

                            End If
                        End If

                    End If

                    lblRecordsProcessed.Text = "Week No: " & YearWeek & " Records Updated " & Str(RecordsProcessed)
                    Application.DoEvents()

                Next

                ' Only existing rows were modified, so Update sends the generated UPDATE once per
                ' changed row. A failure here propagates to the caller after the transactions have
                ' already been posted.
                da.Update(ds.Tables("CCBSummary"))
                ds.Tables("CCBSummary").AcceptChanges()
            End If
        End With

    End Sub
    ''' <summary>
    ''' Same flow as UpdatePaymentsFromCCMS but for the column layout with Before/After suffixes and
    ''' single Surcharges, Excursions and Credits columns. Credits are subtracted in this layout,
    ''' and each CCMSPaymentReceived column is set to True instead of a total.
    ''' </summary>
    Private Sub UpdatePaymentsFromCCMS_Old(ByVal YearWeek As String, ByVal lvPayments As System.Windows.Forms.ListView, ByVal lblRecordsProcessed As System.Windows.Forms.Label)

        '----------------------------------------------------------------------------------------
        'Function: Update CCBSummary Table (Monthly Accounts from Current Payment Details Table
        'Created : 8/6/2008
        '----------------------------------------------------------------------------------------

        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        Dim cb As New OleDbCommandBuilder
        Dim RecordsProcessed As Integer = 0


        '********************************************************************
        '   Load DataSet & DataAdapter Objects
        '********************************************************************

        Try

            da = New OleDbDataAdapter("Select * from CCBSummary where YearWeek = ?", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@YearWeek", If(YearWeek, ""))
            da.FillSchema(ds, SchemaType.Source, "CCBSummary")
            da.Fill(ds, "CCBSummary")

            da = New OleDbDataAdapter("Select * from CCBSummary", gblConnectionString)

            cb = New OleDbCommandBuilder(da)

            cb.ConflictOption = ConflictOption.OverwriteChanges

            da.InsertCommand = cb.GetInsertCommand()
            da.UpdateCommand = cb.GetUpdateCommand()
            da.DeleteCommand = cb.GetDeleteCommand()


        Catch ex As Exception
            MsgBox(ex.Message, , "Unable to open CCBSummary table from the Database ")
            Exit Sub
        End Try

        ' UpdatePayments calls this routine only when ProgramConverted is empty, so on that path
        ' the reset always runs.
        Select Case ProgramConverted
            Case ""
                Dim drCCBSummary1 As DataRow
                '*********************************************************************
                '   Clear / Recalculate Values in the CCBSummary Table
                '*********************************************************************

                For Each drCCBSummary1 In ds.Tables("CCBSummary").Rows

                    ' Zeroes the received amounts and the CCBPercent columns before the loop
                    ' re-adds the amounts.
                    drCCBSummary1("CCBAmount") = 0
                    drCCBSummary1("CCBAmountBefore") = 0
                    drCCBSummary1("CCBAmountAfter") = 0
                    drCCBSummary1("CCBAmountVac") = 0
                    drCCBSummary1("CCRAmount") = 0
                    drCCBSummary1("CCRAmountBefore") = 0
                    drCCBSummary1("CCRAmountAfter") = 0
                    drCCBSummary1("CCRAmountVac") = 0
                    drCCBSummary1("JetAmount") = 0
                    drCCBSummary1("JetAmountBefore") = 0
                    drCCBSummary1("JetAmountAfter") = 0
                    drCCBSummary1("JetAmountVac") = 0

                    drCCBSummary1("CCBSpecial") = 0
                    drCCBSummary1("CCBSpecialBefore") = 0
                    drCCBSummary1("CCBSpecialAfter") = 0
                    drCCBSummary1("CCBSpecialVac") = 0

                    drCCBSummary1("PartTimeLoading") = 0
                    drCCBSummary1("CCBPercent") = 0
                    drCCBSummary1("CCBPercentBefore") = 0
                    drCCBSummary1("CCBPercentAfter") = 0
                    drCCBSummary1("CCBPercentVac") = 0

                    ' The deduction columns were just zeroed, so this reduces to WeeklyFee +
                    ' Surcharges + Excursions - Credits; for example 300 + 10 + 5 - 20 = 295.
                    drCCBSummary1("AmountDue") = DecCheck(drCCBSummary1("WeeklyFee")) + DecCheck(drCCBSummary1("Surcharges")) + DecCheck(drCCBSummary1("Excursions")) - DecCheck(drCCBSummary1("Credits")) - DecCheck(drCCBSummary1("CCBAmount")) - DecCheck(drCCBSummary1("JetAmount")) - DecCheck(drCCBSummary1("CCBSpecial"))
                    drCCBSummary1("AmountDueBefore") = DecCheck(drCCBSummary1("WeeklyFeeBefore")) + DecCheck(drCCBSummary1("SurchargesBefore")) + DecCheck(drCCBSummary1("ExcursionsBefore")) - DecCheck(drCCBSummary1("CreditsBefore")) - DecCheck(drCCBSummary1("CCBAmountBefore")) - DecCheck(drCCBSummary1("JetAmountBefore")) - DecCheck(drCCBSummary1("CCBSpecialBefore"))
                    drCCBSummary1("AmountDueAfter") = DecCheck(drCCBSummary1("WeeklyFeeAfter")) + DecCheck(drCCBSummary1("SurchargesAfter")) + DecCheck(drCCBSummary1("ExcursionsAfter")) - DecCheck(drCCBSummary1("CreditsAfter")) - DecCheck(drCCBSummary1("CCBAmountAfter")) - DecCheck(drCCBSummary1("JetAmountAfter")) - DecCheck(drCCBSummary1("CCBSpecialAfter"))
                    drCCBSummary1("AmountDueVac") = DecCheck(drCCBSummary1("WeeklyFeeVac")) + DecCheck(drCCBSummary1("SurchargesVac")) + DecCheck(drCCBSummary1("ExcursionsVac")) - DecCheck(drCCBSummary1("CreditsVac")) - DecCheck(drCCBSummary1("CCBAmountVac")) - DecCheck(drCCBSummary1("JetAmountVac")) - DecCheck(drCCBSummary1("CCBSpecialVac"))
                Next
            Case Else
        End Select


        '********************************************************************
        '   Variables required for processing CCMS Data
        '********************************************************************

        Dim Children As New Hashtable
        ' Same caches as in the converted routine: one DataRow per ChildID, and one transaction
        ' posting per ChildID & AttendanceID key.
        Dim Weeks As New Hashtable

        Dim i As Integer = 0

        Dim TransDate As Date
        Dim YW As String = ""
        Dim ChildID As Integer = 0
        Dim FamilyID As Integer = 0
        Dim EnrolmentID As String = ""
        Dim AttendanceID As String = ""
        Dim ApprovalID As String = ""

        Dim CCBAmount As Decimal = 0
        Dim JetAmount As Decimal = 0
        Dim CCBSpecial As Decimal = 0
        Dim CCRAmount As Decimal = 0

        Dim PaymentType As String


        ' Guards the one-time estimate deletion and leftover check for the first in-week row.
        Dim AttendanceIfonLine As Boolean = False

        With lvPayments

            If lvPayments.Items.Count > 0 Then

                For i = 0 To .Items.Count - 1


                    '*********************************************************************
                    '   Ensure that the payments are in the specified year / week
                    '   Read Details of Children / Enrolment / Approval / Attendance
                    '*********************************************************************

                    TransDate = CDate(.Items(i).SubItems(colWeekEnding).Text)  ' Previously coulmn 3 instead of week ending
                    ' Only rows whose week-ending date maps to the requested YearWeek are
                    ' processed; unparsable dates throw uncaught.
                    YW = GetYWFromDate(TransDate)

                    If YW = YearWeek Then

                        If AttendanceIfonLine = False Then

                            '********************************************************************
                            '   For the first attendance record.  Clear the estimates for the week
                            '********************************************************************

                            lblRecordsProcessed.Text = "Clearing Estimates "
                            Application.DoEvents()

                            ' Same bulk removal of EntryType 4, 8, 5 and 9 rows for the week as in
                            ' the converted routine.
                            Dim Sql As String = "Delete * From Transactions Where YearWeek = ?  and (EntryType = 4 or EntryType = 8 or EntryType = 5 or EntryType = 9)"

                            Dim dbCmd1 As New OleDbCommand

                            Try
                                dbCmd1.Connection = New OleDbConnection(gblConnectionString)
                                With dbCmd1
                                    .Connection.Open()
                                    .CommandType = CommandType.Text
                                    .CommandText = Sql
                                    .Parameters.AddWithValue("@YearWeek", If(YearWeek, ""))
                                    .ExecuteNonQuery()
                                End With

                            Catch ex As Exception
                                MsgBox(ex.Message, , "Error While Deleting transactions")
                                Exit Sub
                            Finally
                                dbCmd1.Connection.Close()
                            End Try

                            AttendanceIfonLine = True

                            Dim ErrorMessage As String = ""


                            Dim dbCmd4 As New OleDbCommand


                            Try


                                dbCmd4.Connection = New OleDbConnection(gblConnectionString)
                                dbCmd4.Connection.Open()
                                ' Any surviving "  Estimated CCB" row for the week aborts the
                                ' update before posting or saving.
                                dbCmd4.CommandText = "Select * from Transactions where Description Like '  Estimated CCB%' and YearWeek = ?"
                                dbCmd4.Parameters.AddWithValue("@YearWeek", If(YearWeek, ""))

                                Dim dbRead4 As OleDbDataReader

                                dbRead4 = dbCmd4.ExecuteReader()

                                If dbRead4.Read Then

                                    ErrorMessage = "Please run update accounts again. Estimated records not deleted"

                                End If

                                Exit Try


                            Catch ex As Exception
                                ErrorMessage = ex.Message


                            Finally
                                dbCmd4.Connection.Close()
                            End Try
                            If Trim(ErrorMessage) <> "" Then
                                MsgBox(ErrorMessage)
                                Exit Sub
                            End If


                        End If

                        Dim OffsetIndictor As String = .Items(i).SubItems(colOffsetIndicator).Text

                        ChildID = NumCheck(.Items(i).SubItems(colChildID).Text)
                        FamilyID = NumCheck(.Items(i).SubItems(colFamilyID).Text)
                        EnrolmentID = dbNullCheck(.Items(i).SubItems(colEnrolmentId).Text)
                        AttendanceID = dbNullCheck(.Items(i).SubItems(colAttendanceId).Text)
                        ApprovalID = dbNullCheck(.Items(i).SubItems(colCCBApprovalId).Text)

                        Dim Eoweekdate As String = Format(TransDate, "MM\/dd\/yyyy")
                        ' Rows flagged "N" are skipped entirely.
                        If OffsetIndictor <> "N" Then


                            If Not Weeks.ContainsKey(ChildID & AttendanceID) Then
                                Weeks.Add(ChildID & AttendanceID, AttendanceID)
                                ' Transactions for each child/attendance pair are posted once,
                                ' from all its payments together.
                                UpdateTransactionsFeeRelief(ChildID, FamilyID, YW, ApprovalID, TransDate, AttendanceID, EnrolmentID)
                            End If

                            Dim drCCBSummary As DataRow = Nothing

                            If Children.ContainsKey(ChildID) Then
                                drCCBSummary = Children.Item(ChildID)
                            Else
                                Dim drSelect As DataRow() = ds.Tables("CCBSummary").Select("ChildID = " & ChildID)
                                If drSelect.Length > 0 Then
                                    drCCBSummary = drSelect(0)
                                    Children.Add(ChildID, drCCBSummary)
                                End If
                            End If

                            ' Payments for children without a CCBSummary row for the week are not
                            ' accumulated or counted.
                            If Not drCCBSummary Is Nothing Then

                                CCBAmount = 0
                                CCBSpecial = 0
                                JetAmount = 0
                                PaymentType = ""
                                CCRAmount = 0

                                PaymentType = lvPayments.Items(i).SubItems(colPaymentType).Text

                                If lvPayments.Items(i).SubItems(colOffsetIndicator).Text = "N" Then

                                    MsgBox("PaymentOffsetIndicator = N")
                                End If

                                ' Mapping of payment type to amount is the same as in the
                                ' converted routine; unknown types add nothing.
                                Select Case PaymentType

                                    Case "CCB Fee Reduction"
                                        CCBAmount = DecCheck(lvPayments.Items(i).SubItems(colCCBAmount).Text)

                                    Case "SCCB", "SCCB Service Level"
                                        CCBSpecial = DecCheck(.Items(i).SubItems(colCCBAmount).Text)

                                    Case "JETCCFA"
                                        JetAmount = DecCheck(.Items(i).SubItems(colCCBAmount).Text)

                                    Case "GCCB"
                                        CCBSpecial = DecCheck(.Items(i).SubItems(colCCBAmount).Text)

                                    Case "CCR Payment"
                                        CCRAmount = DecCheck(.Items(i).SubItems(colCCBAmount).Text)

                                    Case Else
                                        MsgBox("Different Payment Type")

                                End Select

                                Select Case ApprovalID

                                    Case Trim(ServiceCCBApprovalIDLDC), Trim(ServiceCCBApprovalIDOCC), Trim(ServiceCCBApprovalIDFDC)

                                        With drCCBSummary
                                            .Item("CCBAmount") += CCBAmount
                                        End With

                                        drCCBSummary("CCRAmount") = DecCheck(drCCBSummary("CCRAmount")) + CCRAmount
                                        With drCCBSummary
                                            .Item("CCBSpecial") += CCBSpecial
                                        End With
                                        With drCCBSummary
                                            .Item("JetAmount") += JetAmount
                                        End With

                                        ' CCRAmount is also deducted here. For example, WeeklyFee
                                        ' 300, Surcharges 10, Excursions 5, Credits 20, CCBAmount
                                        ' 200 and CCRAmount 50 give 300 + 10 + 5 - 20 - 200 - 50 =
                                        ' 45.
                                        drCCBSummary("AmountDue") = DecCheck(drCCBSummary("WeeklyFee")) + DecCheck(drCCBSummary("Surcharges")) + DecCheck(drCCBSummary("Excursions")) - DecCheck(drCCBSummary("Credits")) - DecCheck(drCCBSummary("CCBAmount")) - DecCheck(drCCBSummary("JetAmount")) - DecCheck(drCCBSummary("CCBSpecial")) - DecCheck(drCCBSummary("CCRAmount"))
                                        ' In this layout the column is only marked True once any
                                        ' payment reaches the group.
                                        drCCBSummary("CCMSPaymentReceived") = True

                                    Case Trim(ServiceCCBApprovalIDBSC)

                                        With drCCBSummary
                                            .Item("CCBAmountBefore") += CCBAmount
                                        End With
                                        drCCBSummary("CCRAmountBefore") = DecCheck(drCCBSummary("CCRAmountBefore")) + CCRAmount
                                        With drCCBSummary
                                            .Item("CCBSpecialBefore") += CCBSpecial
                                        End With
                                        With drCCBSummary
                                            .Item("JetAmountBefore") += JetAmount
                                        End With
                                        ' Same calculation applied to the Before columns, which
                                        ' the BSC approval ID selects.
                                        drCCBSummary("AmountDueBefore") = DecCheck(drCCBSummary("WeeklyFeeBefore")) + DecCheck(drCCBSummary("SurchargesBefore")) + DecCheck(drCCBSummary("ExcursionsBefore")) - DecCheck(drCCBSummary("CreditsBefore")) - DecCheck(drCCBSummary("CCBAmountBefore")) - DecCheck(drCCBSummary("JetAmountBefore")) - DecCheck(drCCBSummary("CCBSpecialBefore")) - DecCheck(drCCBSummary("CCRAmountBefore"))
                                        drCCBSummary("CCMSPaymentReceivedBefore") = True

                                    Case Trim(ServiceCCBApprovalIDASC)

                                        With drCCBSummary
                                            .Item("CCBAmountAfter") += CCBAmount
                                        End With
                                        drCCBSummary("CCRAmountAfter") = DecCheck(drCCBSummary("CCRAmountAfter")) + CCRAmount
                                        With drCCBSummary
                                            .Item("CCBSpecialAfter") += CCBSpecial
                                        End With
                                        With drCCBSummary
                                            .Item("JetAmountAfter") += JetAmount
                                        End With
                                        ' Same calculation applied to the After columns, which the
                                        ' ASC approval ID selects.
                                        drCCBSummary("AmountDueAfter") = DecCheck(drCCBSummary("WeeklyFeeAfter")) + DecCheck(drCCBSummary("SurchargesAfter")) + DecCheck(drCCBSummary("ExcursionsAfter")) - DecCheck(drCCBSummary("CreditsAfter")) - DecCheck(drCCBSummary("CCBAmountAfter")) - DecCheck(drCCBSummary("JetAmountAfter")) - DecCheck(drCCBSummary("CCBSpecialAfter")) - DecCheck(drCCBSummary("CCRAmountAfter"))
                                        drCCBSummary("CCMSPaymentReceivedAfter") = True

                                    Case Trim(ServiceCCBApprovalIDVAC)

                                        With drCCBSummary
                                            .Item("CCBAmountVac") += CCBAmount
                                        End With
                                        drCCBSummary("CCRAmountVac") = DecCheck(drCCBSummary("CCRAmountVac")) + CCRAmount
                                        With drCCBSummary
                                            .Item("CCBSpecialVac") += CCBSpecial
                                        End With
                                        With drCCBSummary
                                            .Item("JetAmountVac") += JetAmount
                                        End With
                                        drCCBSummary("AmountDueVac") = DecCheck(drCCBSummary("WeeklyFeeVac")) + DecCheck(drCCBSummary("SurchargesVac")) + DecCheck(drCCBSummary("ExcursionsVac")) - DecCheck(drCCBSummary("CreditsVac")) - DecCheck(drCCBSummary("CCBAmountVac")) - DecCheck(drCCBSummary("JetAmountVac")) - DecCheck(drCCBSummary("CCBSpecialVac")) - DecCheck(drCCBSummary("CCRAmountVac"))
                                        drCCBSummary("CCMSPaymentReceivedVac") = True

                                End Select

                                RecordsProcessed += 1

                            End If
                        End If

                    End If

                    lblRecordsProcessed.Text = "Week No: " & YearWeek & " Records Updated " & Str(RecordsProcessed)
                    Application.DoEvents()

                Next

                ' All accumulated rows are written in one pass; errors propagate to the caller.
                da.Update(ds.Tables("CCBSummary"))
                ds.Tables("CCBSummary").AcceptChanges()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Posts one Transactions row per payment group for a child/approval/attendance combination,
    ''' then stamps CCMSPaymentsLastTransfered on that child's payments for the week. It inserts
    ''' only and deletes nothing, so callers remove the earlier rows first: both UpdatePayments
    ''' routines for the whole week, and UpdateChildWeekPayment for one child.
    ''' </summary>
    Sub UpdateTransactionsFeeRelief(ByVal ChildID As Integer, ByVal FamilyID As Integer, ByVal YearWeekNo As String, ByVal CCBApprovalID As String, ByVal EOWDate As Date, ByVal AttendanceID As String, ByVal EnrolmentID As String)

        Dim Sql As String
        Dim errAdded As Boolean = False
        ' Grouping includes ProcessingDate and DatePaid, so same-type payments processed on
        ' different dates become separate rows. For example, 100 and 20 on two dates give two
        ' transactions, while the same dates give one of 120. The two ? placeholders bind by
        ' position to the approval ID and then the attendance ID, in the order the parameters are
        ' added.
        Sql = " Select Sum(CCMSPayments.GSTExclusiveAmount) AS SumOfGSTExclusiveAmount, CCMSPayments.PaymentType, CCMSPayments.ProcessingDate, CCMSPayments.DatePaid " & _
         " FROM ((CCMSPayments INNER JOIN CCMSAttendance ON CCMSPayments.AttendanceID = CCMSAttendance.FaCSIAAttendanceID) INNER JOIN CCMSEnrolments ON CCMSPayments.EnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID " & _
         " WHERE (Children.ID = " & ChildID & ")  AND (CCMSPayments.CCBApprovalId= ?) AND (CCMSPayments.AttendanceID = ?) GROUP BY Children.ID, CCMSPayments.PaymentType, CCMSAttendance.WeekEnding, CCMSPayments.CCBApprovalId, CCMSPayments.AttendanceID, CCMSPayments.ProcessingDate, CCMSPayments.DatePaid  "


        Dim dbCmd1 As New OleDbCommand

        dbCmd1.Connection = New OleDbConnection(gblConnectionString)

        Dim dbRead1 As OleDbDataReader

        Dim EntryAmount As Decimal = 0

        Dim dbConnection As OleDbConnection = Nothing

        Try

            dbCmd1.Connection.Open()
            dbCmd1.CommandText = Sql
            dbCmd1.Parameters.AddWithValue("@CCBApprovalID", If(CCBApprovalID, ""))
            dbCmd1.Parameters.AddWithValue("@AttendanceID", If(AttendanceID, ""))

            dbRead1 = dbCmd1.ExecuteReader()
            EntryAmount = 0
            Dim EntryID As Integer = 0
            Dim EntryType As Integer = 0
            Dim Description As String = ""
            Dim approvalId As Integer = 0
            ' Nothing here is the Date minimum value, used until a row is read.
            Dim ProcessingDate As Date = Nothing
            Dim DatePaid As Date = Nothing


            While dbRead1.Read()

                DatePaid = DateCheck(dbRead1("DatePaid").ToString)
                ProcessingDate = DateCheck(dbRead1("ProcessingDate").ToString)
                ' Both CCB Fee Reduction and GCCB post as EntryTypes.CCB and are told apart only
                ' by EntryID 1 versus 4. An unknown type sets EntryAmount to 0, so no row is
                ' inserted for it.
                Select Case dbRead1("PaymentType").ToString

                    Case "CCB Fee Reduction"
                        EntryType = EntryTypes.CCB
                        EntryID = 1
                        EntryAmount = DecCheck(dbRead1("SumOfGSTExclusiveAmount"))
                        Description = "Weekly CCB"

                    Case "CCR Payment"
                        EntryType = EntryTypes.CCR
                        EntryID = 1
                        EntryAmount = DecCheck(dbRead1("SumOfGSTExclusiveAmount"))
                        Description = "Weekly CCR"

                    Case "SCCB", "SCCB Service Level"
                        EntryType = EntryTypes.CCBSpecial
                        EntryID = 1
                        EntryAmount = DecCheck(dbRead1("SumOfGSTExclusiveAmount"))
                        Description = "Special CCB"

                    Case "JETCCFA"
                        EntryType = EntryTypes.CCBJet
                        EntryID = 1
                        EntryAmount = DecCheck(dbRead1("SumOfGSTExclusiveAmount"))
                        Description = "JET "

                    Case "GCCB"
                        EntryType = EntryTypes.CCB
                        EntryID = 4
                        EntryAmount = DecCheck(dbRead1("SumOfGSTExclusiveAmount"))
                        Description = "Grandparent Allowance"

                    Case Else
                        EntryAmount = 0
                        MsgBox("Different Payment Type")

                End Select


                ' Converts the approval ID into the small integer written to the TOC column,
                ' comparing against the untrimmed service IDs. An ID matching none keeps
                ' approvalId's previous value, which starts at 0.
                Select Case CCBApprovalID

                    Case ServiceCCBApprovalIDLDC
                        approvalId = 0
                    Case ServiceCCBApprovalIDFDC
                        approvalId = 8
                    Case ServiceCCBApprovalIDBSC
                        approvalId = 1
                    Case ServiceCCBApprovalIDASC
                        approvalId = 2
                    Case ServiceCCBApprovalIDVAC
                        approvalId = 3
                    Case ServiceCCBApprovalIDOCC
                        approvalId = 5
                End Select

                Dim dbCmd As New OleDbCommand

                Try

                    ' Zero totals are not posted; negative totals are.
                    If EntryAmount <> 0 Then

                        ' The four ? placeholders bind to YearWeek, CCBApprovalID, EnrolmentID and
                        ' AttendanceID in that order, matching the AddWithValue calls below.
                        ' ChgDate is filled by Now inside the statement.
                        Dim sqlCmd As String = "INSERT INTO Transactions " & _
                        "(ChildID, FamilyID, YearWeek, EntryID, EntryType, Amount, TransDate, Description, ChgDate, CCBApprovalID, EnrolmentID, AttendanceID, TOC, CCSProcessingDate, CCSDatePaid  ) " & _
                         " VALUES (" & ChildID & "," & FamilyID & ",?," & EntryID & "," & EntryType & "," & EntryAmount & "," & SqlDate(EOWDate) & ",'" & Description & "',Now, ?, ?, ?," & approvalId & ",  " & SqlDate(ProcessingDate) & ", " & SqlDate(DatePaid) & ")"

                        dbCmd.Connection = New OleDbConnection(gblConnectionString)
                        With dbCmd
                            .Connection.Open()
                            .CommandType = CommandType.Text
                            .CommandText = sqlCmd
                            .Parameters.AddWithValue("@YearWeek", If(YearWeekNo, ""))
                            .Parameters.AddWithValue("@CCBApprovalID", If(CCBApprovalID, ""))
                            .Parameters.AddWithValue("@EnrolmentID", If(EnrolmentID, ""))
                            .Parameters.AddWithValue("@AttendanceID", If(AttendanceID, ""))
                            .ExecuteNonQuery()

                            ' Each insert opens and closes its own connection while the reader's
                            ' connection stays open.
                            .Connection.Close()
                            .Connection.Dispose()
                        End With
                    End If


                Catch ex As Exception
                    ' OK moves on to the next payment group. Cancel sets errAdded and rethrows to
                    ' the outer Catch, which then skips a second message, and the
                    ' CCMSPaymentsLastTransfered stamp below is not written.
                    dbCmd.Connection.Close()
                    dbCmd.Connection.Dispose()
                    If MsgBox(ex.Message, MsgBoxStyle.OkCancel, "Updating Transaction File") = MsgBoxResult.Cancel Then
                        errAdded = True
                        Throw ex
                    End If

                End Try

            End While
            ' Runs after all groups are posted. Its own Catch shows a fixed message and keeps any
            ' error away from the outer handler.
            Try


                ' Marks the child's payments for this week and attendance as transferred today.
                ' UpdateAllUnUpdatedPayments picks only payments whose stamp is null or older than
                ' ChgDate, so these are skipped until they change again.
                Dim sqlCCMSPayments As String = "update (((CCMSPayments inner join CCMSAttendance on (CCMSAttendance.FaCSIAAttendanceID = CCMSPayments.AttendanceID)) INNER JOIN CCMSEnrolments ON CCMSPayments.EnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID) Set CCMSPayments.CCMSPaymentsLastTransfered = '{0}' where Children.ID = {1} AND CCMSAttendance.WeekEnding = #{2}# and CCMSPayments.AttendanceID = ?"

                ' The escaped slashes keep "/" as the separator whatever the culture, so {0}
                ' becomes year/month/day text and {2} a month/day/year # date literal.
                sqlCCMSPayments = String.Format(sqlCCMSPayments, Today.ToString("yyyy\/MM\/dd"), ChildID, EOWDate.ToString("MM\/dd\/yyyy"))
                dbConnection = New OleDbConnection(gblConnectionString)
                dbConnection.Open()

                Dim dbCmd3 As New OleDbCommand
                dbCmd3.Connection = dbConnection
                dbCmd3.CommandText = sqlCCMSPayments
                dbCmd3.Parameters.AddWithValue("@AttendanceID", If(AttendanceID, ""))
                dbCmd3.ExecuteNonQuery()

                dbConnection.Close()
                dbConnection = Nothing

            Catch ex As Exception
                MsgBox("Updating CCMSPayments", , "CCMSPayment Table")
            End Try


        Catch ex As Exception
            ' Reports errors from the reader or a rethrown insert failure unless the user already
            ' chose Cancel.
            If errAdded = False Then MsgBox(ex.Message)

            If Not dbConnection Is Nothing Then
                Try
                    dbConnection.Close()
                Catch
                End Try
            End If

        Finally
            ' Always closes the reader's connection and disposes the command, ignoring any error
            ' while doing so.
            Try
                dbCmd1.Connection.Close()
                dbCmd1.Dispose()
            Catch ex As Exception
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Catches up payments changed since they were last transferred by rebuilding each affected
    ''' child-week: first the transactions, then the summary row. The query returns one row per
    ''' payment, so a child/attendance with several changed payments is rebuilt once per payment.
    ''' </summary>
    Sub UpdateAllUnUpdatedPayments()

        Dim Sql As String

        ' A payment qualifies when its ChgDate is set and its transfer stamp is missing or earlier
        ' than ChgDate.
        Sql = "select CCMSAttendance.WeekEnding,CCMSEnrolments.ChildID,CCMSPayments.AttendanceID,CCMSPayments.CCBApprovalID,CCMSPayments.EnrolmentID, Children.FamilyID from CCMSPayments,CCMSAttendance,CCMSEnrolments, Children  where Children.ID = CCMSEnrolments.ChildID and CCMSPayments.AttendanceID = CCMSAttendance.FaCSIAAttendanceID and CCMSPayments.EnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID and  CCMSPayments.ChgDate is not null and (CCMSPaymentsLastTransfered < CCMSPayments.ChgDate or CCMSPaymentsLastTransfered is null)"
        Dim dbAdapter As OleDbDataAdapter
        dbAdapter = New OleDbDataAdapter
        ' Fill opens and closes its own connection from the connection string.
        dbAdapter = New OleDbDataAdapter(Sql, gblConnectionString)

        Dim dtb As DataTable
        dtb = New DataTable

        dbAdapter.Fill(dtb)

        Dim dr As DataRow
        Dim YW As String

        For Each dr In dtb.Rows

            ' CDate and the CStr calls below throw on a null column, which ends the loop uncaught;
            ' earlier rows have already been committed.
            YW = GetYWFromDate(CDate(dr("WeekEnding")))

            ' Transactions are rebuilt before the summary because UpdateChildWeekPayment also
            ' writes the transfer stamp that takes the payment out of the next query.
            UpdateChildWeekPayment(CInt(dr("ChildID")), CInt(dr("FamilyID")), GetYWFromDate(CDate(dr("WeekEnding"))), CStr(dr("CCBApprovalID")), CDate(dr("WeekEnding")), CStr(dr("AttendanceID")), CStr(dr("EnrolmentID")))
            UpdateSummaryPaymentChildWeek(CInt(dr("ChildID")), CDate(dr("WeekEnding")), YW, CStr(dr("CCBApprovalID")))

        Next


    End Sub

    ''' <summary>
    ''' Writes one child-week summary straight to CCBSummary with a single UPDATE. It totals the
    ''' week's payments per type for one approval ID and uses the Before/After/VAC suffix scheme of
    ''' UpdatePaymentsFromCCMS_Old. Any error is shown as a message and not rethrown.
    ''' </summary>
    Sub UpdateSummaryPaymentChildWeek(ByVal childID As Integer, ByVal EOWDate As Date, ByVal YW As String, ByVal CCBApprovalID As String)
        'Update CCBSummary Table From CCMSPayments
        'Used In General Accounts

        Dim strSql As String
        ' Grouped only by PaymentType, so every processing date for the week falls into one total
        ' per type. The single ? binds the approval ID.
        strSql = "select SUM(GSTExclusiveAmount) as Amt,PaymentType from CCMSPayments,CCMSAttendance,CCMSEnrolments  where CCMSEnrolments.ChildID = " & childID & " and CCMSPayments.AttendanceID = CCMSAttendance.FaCSIAAttendanceID and CCMSPayments.EnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID and  CCMSPayments.CCBApprovalID = ? and CCMSAttendance.WeekEnding = #" & EOWDate.ToString("MM\/dd\/yyyy") & "# GROUP BY PaymentType"

        Dim CCBWeek As Decimal = 0
        Dim CCBSpecialWeek As Decimal = 0
        Dim CCBJetWeek As Decimal = 0
        Dim CCRWeek As Decimal = 0

        Dim suffix As String = ""
        Dim Paymenttype As String

        Dim dbReader As OleDbDataReader
        Dim dbCon As New OleDbConnection(gblConnectionString)
        Try
            Dim dbCmdTemp As New OleDbCommand(strSql, dbCon)
            dbCmdTemp.Parameters.AddWithValue("@CCBApprovalID", If(CCBApprovalID, ""))
            dbCon.Open()

            dbReader = dbCmdTemp.ExecuteReader()

            ' The totals use += because SCCB and GCCB both add into CCBSpecialWeek.
            While dbReader.Read()

                Paymenttype = CStr(dbReader("PaymentType"))

                Select Case Paymenttype

                    Case "CCB Fee Reduction"
                        CCBWeek += DecCheck(dbReader("Amt"))

                    Case "SCCB", "SCCB Service Level"
                        CCBSpecialWeek += DecCheck(dbReader("Amt"))

                    Case "JETCCFA"
                        CCBJetWeek += DecCheck(dbReader("Amt"))

                    Case "GCCB"
                        CCBSpecialWeek += DecCheck(dbReader("Amt"))

                    Case "CCR Payment"
                        CCRWeek += DecCheck(dbReader("Amt"))

                    Case Else
                        MsgBox("Different Payment Type")

                End Select

            End While

            dbReader.Close()

            ' An approval ID matching none leaves suffix empty, so the unsuffixed columns are
            ' updated.
            Select Case CCBApprovalID

                Case Trim(ServiceCCBApprovalIDLDC), Trim(ServiceCCBApprovalIDOCC), Trim(ServiceCCBApprovalIDFDC)
                    suffix = ""

                Case Trim(ServiceCCBApprovalIDBSC)
                    suffix = "Before"

                Case Trim(ServiceCCBApprovalIDASC)
                    suffix = "After"

                Case Trim(ServiceCCBApprovalIDVAC)
                    suffix = "VAC"

            End Select

            ' For example, suffix Before with CCBWeek 200 and CCRWeek 50 sets CCBAmountBefore=200
            ' and CCRAmountBefore=50. It sets AmountDueBefore to WeeklyFeeBefore +
            ' SurchargesBefore + ExcursionsBefore - CreditsBefore - 200 - 0 - 0 - 50 and the
            ' received flag to -1. A Null fee column makes that AmountDue Null in SQL.
            strSql = "Update CCBSummary Set  CCBAmount" & suffix & "=" & CCBWeek & " ,CCBSpecial" & suffix & "=" & CCBSpecialWeek & " ,JetAmount" & suffix & "=" & CCBJetWeek & " ,AmountDue" & suffix & "= WeeklyFee" & suffix & " + Surcharges" & suffix & " + Excursions" & suffix & " - Credits" & suffix & " - " & CCBWeek & " - " & CCBJetWeek & " - " & CCBSpecialWeek & " - " & CCRWeek & " ,CCMSPaymentReceived" & suffix & "= -1 ,CCRAmount" & suffix & "=" & CCRWeek & " where ChildID = " & childID & " and YearWeek = ?"


            Dim dbCmd As New OleDbCommand(strSql, dbCon)
            dbCmd.Parameters.AddWithValue("@YearWeek", If(YW, ""))

            dbCmd.ExecuteNonQuery()
            ' Clearing dbCon after closing stops the Finally from using it again; on an exception
            ' the Finally closes it instead.
            dbCon.Close()
            dbCon = Nothing

        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If Not dbCon Is Nothing Then dbCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds one child's transactions for one attendance in a week: it deletes that child's
    ''' EntryType 4, 8, 5 and 9 rows, then reposts them from the payments. A child ID of 0 or below,
    ''' an unset date, or a blank attendance or approval ID returns without changes.
    ''' </summary>
    Public Sub UpdateChildWeekPayment(ByVal ChildID As Integer, ByVal FamilyID As Integer, ByVal YearWeekNo As String, ByVal CCBApprovalID As String, ByVal EOWDate As Date, ByVal AttendanceID As String, ByVal EnrolmentID As String)
        Dim Sql As String

        If ChildID <= 0 Then
            Exit Sub
        End If
        ' Comparing a Date with Nothing checks for the Date minimum value.
        If EOWDate = Nothing Then
            Exit Sub
        End If
        If Trim(AttendanceID) = "" Then
            Exit Sub
        End If
        If Trim(CCBApprovalID) = "" Then
            Exit Sub
        End If

        ' The placeholders bind by position: YearWeek first, then AttendanceID.
        Sql = "Delete * From Transactions Where YearWeek = ? " & _
              " and ChildID = " & ChildID & " and AttendanceID = ? and (EntryType = 4 or EntryType = 8 or EntryType = 5 or EntryType = 9)"

        Dim dbCon As New OleDbConnection(gblConnectionString)
        Dim dbComm As New OleDbCommand(Sql, dbCon)
        dbComm.Parameters.AddWithValue("@YearWeek", If(YearWeekNo, ""))
        dbComm.Parameters.AddWithValue("@AttendanceID", AttendanceID)


        ' There is no Catch, so a failed delete propagates to the caller after the connection
        ' closes, and no transactions are reposted.
        Try
            dbCon.Open()

            dbComm.ExecuteNonQuery()

        Finally
            dbCon.Close()
        End Try
        dbCon = Nothing

        UpdateTransactionsFeeRelief(ChildID, FamilyID, YearWeekNo, CCBApprovalID, EOWDate, AttendanceID, EnrolmentID)

    End Sub

    ''' <summary>
    ''' Undoes an attendance in a child-week summary. It finds the child from the enrolment ID, sets
    ''' the approval group's received column to 0 and its attendance column to null, and removes the
    ''' AttendanceID from that child-week's EntryType 2 transactions. Database errors are rethrown
    ''' after the connection closes.
    ''' </summary>
    Sub CancelAttendanceUpdateSummary(ByVal CCBApprovalID As String, ByVal FaCSIAEnrolmentID As String, ByVal WeekEndingDate As Date)

        'Used In General Accounts
        Dim cmd1 As New OleDbCommand
        Dim con1 As OleDbConnection
        Dim ChildID As Integer
        Dim Sql As String
        Sql = "select CHildID from CCMSEnrolments where FaCSIAEnrolmentID = ?"
        con1 = New OleDbConnection(gblConnectionString)
        cmd1.Connection = con1
        cmd1.CommandText = Sql
        cmd1.Parameters.AddWithValue("@FaCSIAEnrolmentID", If(FaCSIAEnrolmentID, ""))
        Try

            con1.Open()
            Dim dbreader As OleDbDataReader
            dbreader = cmd1.ExecuteReader
            ' With no matching enrolment ChildID stays 0 and nothing below runs.
            If dbreader.Read Then
                ChildID = dbreader.Item(0)
            End If
        Catch ex As Exception
            Throw
        Finally
            con1.Close()
        End Try

        If ChildID > 0 Then
            Dim suffix As String = ""
            Dim CCMSPaymentReceived As String = ""
            Dim AttendanceID As String = ""
            Dim YW As String
            YW = GetYWFromDate(WeekEndingDate)

            ' The approval IDs are compared untrimmed. ASC and BSC pick their attendance column by
            ' layout, while VAC and the shared LDC/OCC/FDC group use the same names in both
            ' layouts. An unmatched ID leaves CCMSPaymentReceived empty and skips the update.
            Select Case CCBApprovalID

                Case clsCentreDetails.ServiceCCBApprovalIDASC
                    CCMSPaymentReceived = "CCMSPaymentReceivedAfter"
                    If clsCentreDetails.ProgramConverted = "" Then
                        AttendanceID = "AttendanceIDAfter"
                    Else
                        AttendanceID = "AttendanceIDASC"
                    End If

                Case clsCentreDetails.ServiceCCBApprovalIDBSC
                    CCMSPaymentReceived = "CCMSPaymentReceivedBefore"
                    If clsCentreDetails.ProgramConverted = "" Then
                        AttendanceID = "AttendanceIDBefore"
                    Else
                        AttendanceID = "AttendanceIDBSC"
                    End If

                Case clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDOCC, clsCentreDetails.ServiceCCBApprovalIDFDC
                    CCMSPaymentReceived = "CCMSPaymentReceived"
                    AttendanceID = "AttendanceID"

                Case clsCentreDetails.ServiceCCBApprovalIDVAC
                    CCMSPaymentReceived = "CCMSPaymentReceivedVac"
                    AttendanceID = "AttendanceIDVac"

                Case Else
            End Select

            If CCMSPaymentReceived <> "" Then
                ' For example, a BSC approval in the converted layout for child 42 gives "update
                ' CCBSummary Set CCMSPaymentReceivedBefore = 0, AttendanceIDBSC = null where
                ' YearWeek = ? and ChildID = 42".
                Sql = "update CCBSummary Set " & CCMSPaymentReceived & " = 0, " & AttendanceID & " = null where YearWeek  = ? and ChildID = " & ChildID
                cmd1 = New OleDbCommand
                con1 = New OleDbConnection(gblConnectionString)
                cmd1.Connection = con1
                Try
                    con1.Open()
                    cmd1.CommandText = Sql
                    cmd1.Parameters.AddWithValue("@YearWeek", If(YW, ""))
                    cmd1.ExecuteNonQuery()
                    ' Changing CommandText keeps the Parameters collection, so the YearWeek value
                    ' added above also binds to this statement's single ?.
                    cmd1.CommandText = "Update Transactions Set AttendanceID = null Where YearWeek  = ? and ChildID = " & ChildID & " and EntryType = 2"
                    cmd1.ExecuteNonQuery()
                    ' Lets the UI process pending messages after both updates finish.
                    System.Windows.Forms.Application.DoEvents()
                Catch ex As Exception
                    Throw
                Finally

                    con1.Close()
                End Try

            End If

        End If

    End Sub

End Module
