' Builds one child's totals for one week by reading that week's Transactions rows and adding each
' amount into named columns of a DataRow the caller supplies, split by care type and by entry
' type. SummariseTransactions first zeroes the counters, then makes one pass over the rows. During
' the pass it checks Payment and PaymentRefund rows against the Receipt and Refunds tables, and it
' rewrites Receipt when the two disagree. Rows with a missing source record, and bond rows, are
' queued as (EntryID, EntryType) pairs and deleted from Transactions only after the pass ends. The
' caller reads the results back from the same DataRow, so that row must already have every column
' named here.
Partial Module modCCBCalc
    ''' <summary>
    ''' SummaryRecord is both input and output: the method writes its totals into it and returns
    ''' nothing. inYearWeek is matched as text against Transactions.YearWeek, and inChildID is
    ''' matched against ChildID.
    ''' </summary>
    Public Sub SummariseTransactions(inYearWeek As String, inChildID As Long, inFamilyID As Long, SummaryRecord As DataRow)
        '******************************************************************************************************************************
        '
        'Function: CCMS_Core_Library: SummariseTransactions                     Date last modified: 11/10/2010
        '
        'Parameters Passed: inYearWeek     - Week within Financial Year to calculate CCB for
        '                   inChildID      - ID of the Child
        '                   inFamilyID     - ID of the Family
        '
        '
        'Returns:           Return Record  - The Summary Record for the Child in the Week
        '
        'Calls :
        '
        'Description: This function sequences through all valid transactions and summarises
        '             them. The summary totals are stored in XSUMMARY working table.
        '******************************************************************************************************************************

        '
        ' Delete any transactions that should not be kept
        '
        Dim DeleteEntryID As Long = 0
        Dim DeleteEntryType As Long = 0
        ' Entries queued for deletion, keyed by EntryID with the EntryType code as value; a List
        ' of pairs rather than a dictionary, so the same EntryID can be queued under two different
        ' types.
        Dim DeleteEntries As New List(Of KeyValuePair(Of Long, Long))

        Dim DT As DataTable
        Dim TOC As String = ""

        '
        ' Initialise the summary record with basic totals
        SummaryRecord("AmountPaid") = 0
        ' Every total this method adds to is set to zero first, because the accumulations below
        ' use += on the row's current value, and a figure left over from an earlier use of the row
        ' would be carried into the result.
        SummaryRecord("RefundGiven") = 0
        SummaryRecord("WeeklyHours") = 0
        SummaryRecord("WeeklyFee") = 0
        SummaryRecord("CCBAmount") = 0
        SummaryRecord("CCRAmount") = 0
        SummaryRecord("CCBSpecial") = 0
        SummaryRecord("JetHours") = 0
        SummaryRecord("JetFees") = 0
        SummaryRecord("JetAmount") = 0
        'KM5-567
        SummaryRecord("SurchargesCCBYes") = 0
        SummaryRecord("SurchargesCCBNo") = 0
        SummaryRecord("CreditsCCBYes") = 0
        SummaryRecord("CreditsCCBNo") = 0
        '
        ' Kinder Hours
        '
        SummaryRecord("WeeklyHoursBSC") = 0
        SummaryRecord("WeeklyFeeBSC") = 0
        SummaryRecord("CCBAmountBSC") = 0
        SummaryRecord("CCRAmountBSC") = 0
        SummaryRecord("CCBSpecialBSC") = 0
        SummaryRecord("JetHoursBSC") = 0
        SummaryRecord("JetFeesBSC") = 0
        SummaryRecord("JetAmountBSC") = 0
        SummaryRecord("SurchargesCCBYesBSC") = 0
        SummaryRecord("SurchargesCCBNoBSC") = 0
        SummaryRecord("CreditsCCBYesBSC") = 0
        SummaryRecord("CreditsCCBNoBSC") = 0

        SummaryRecord("WeeklyHoursASC") = 0
        SummaryRecord("WeeklyFeeASC") = 0
        SummaryRecord("CCBAmountASC") = 0
        SummaryRecord("CCRAmountASC") = 0
        SummaryRecord("CCBSpecialASC") = 0
        SummaryRecord("JetHoursASC") = 0
        SummaryRecord("JetFeesASC") = 0
        SummaryRecord("JetAmountASC") = 0
        SummaryRecord("SurchargesCCBYesASC") = 0
        SummaryRecord("SurchargesCCBNoASC") = 0
        SummaryRecord("CreditsCCBYesASC") = 0
        SummaryRecord("CreditsCCBNoASC") = 0
        '
        ' Kinder Hours
        '
        SummaryRecord("WeeklyHoursVAC") = 0
        SummaryRecord("WeeklyFeeVAC") = 0
        SummaryRecord("CCBAmountVAC") = 0
        SummaryRecord("CCRAmountVAC") = 0
        SummaryRecord("CCBSpecialVAC") = 0
        SummaryRecord("JetHoursVAC") = 0
        SummaryRecord("JetFeesVAC") = 0
        SummaryRecord("JetAmountVAC") = 0
        SummaryRecord("SurchargesCCBYesVAC") = 0
        SummaryRecord("SurchargesCCBNoVAC") = 0
        SummaryRecord("CreditsCCBYesVAC") = 0
        SummaryRecord("CreditsCCBNoVAC") = 0
        '-----------------------------------------------------------
        ' KM5-567 SIT Feedback 12/05/2010 - Changes below...
        SummaryRecord("SurchargesCCBYesVAC") = 0
        SummaryRecord("SurchargesCCBNoVAC") = 0
        ' end of changes
        '-----------------------------------------------------------
        SummaryRecord("KFundingSchemeAmount") = 0
        SummaryRecord("KFundingSchemeHours") = 0
        SummaryRecord("AmountDue") = 0
        ' WarningCodes starts empty, and each later assignment replaces the whole string rather
        ' than appending to it, so the last warning raised during the pass is the one that
        ' remains.
        SummaryRecord("WarningCodes") = ""

        SummaryRecord("ExcursionsCCBYes") = 0
        SummaryRecord("ExcursionsCCBNo") = 0
        '
        ' Kinder Hours
        '
        SummaryRecord("ExcursionsCCBYesBSC") = 0
        SummaryRecord("ExcursionsCCBNoBSC") = 0
        SummaryRecord("ExcursionsCCBYesASC") = 0
        SummaryRecord("ExcursionsCCBNoASC") = 0
        SummaryRecord("ExcursionsCCBYesVAC") = 0
        SummaryRecord("ExcursionsCCBNoVAC") = 0

        ' The four AttendanceID columns start as "" because the loop fills each one only while it
        ' is still empty, which keeps the first attendance ID seen for that care type.
        SummaryRecord("AttendanceID") = ""
        SummaryRecord("AttendanceIDBSC") = ""
        SummaryRecord("AttendanceIDASC") = ""
        SummaryRecord("AttendanceIDVAC") = ""

        ' ISSRecordPresent uses -1 for true, the integer value of True in VB, and only fee rows
        ' that carry an ISCaseID set it.
        SummaryRecord("ISSRecordPresent") = 0

        SummaryRecord("AmountPaid") = 0
        SummaryRecord("RefundGiven") = 0

        ' One query fetches every transaction for the child in the week, with single quotes in the
        ' week string doubled before it is embedded. There is no ORDER BY, so rows arrive in
        ' database order; that order decides the first-seen AttendanceID and which row's ReceiptNo
        ' and WarningCodes win.
        DT = gblDBConnector.GetDataTable("Select TransDate, YearWeek, Amount, Hours, EntryType, EntryID, TOC, Jet, KFundingScheme, FeeGenerated, ExcursionCost, CCB, ISCaseID, SessionType, AttendanceID, Description  from Transactions where YearWeek = '" & Replace(inYearWeek, "'", "''") & "' and ChildID = " & inChildID)
        For Each TranRow As DataRow In DT.Rows
            ' A null TOC becomes "" so the care-type Select Case statements compare a string
            ' instead of a DBNull value.
            If IsDBNull(TranRow("TOC")) = False Then
                TOC = TranRow("TOC").ToString
            Else
                TOC = ""
            End If

            ' This runs for every row whatever its entry type, so an attendance ID can come from a
            ' payment or surcharge row as well as from a fee row.
            Select Case TOC
                Case TypeOfCare.BSC
                    If SummaryRecord("AttendanceIDBSC") = "" Then
                        SummaryRecord("AttendanceIDBSC") = dbNullCheck(TranRow("AttendanceID"))
                    End If
                Case TypeOfCare.ASC
                    If SummaryRecord("AttendanceIDASC") = "" Then
                        SummaryRecord("AttendanceIDASC") = dbNullCheck(TranRow("AttendanceID"))
                    End If
                Case TypeOfCare.VAC
                    If SummaryRecord("AttendanceIDVAC") = "" Then
                        SummaryRecord("AttendanceIDVAC") = dbNullCheck(TranRow("AttendanceID"))
                    End If
                Case Else
                    If SummaryRecord("AttendanceID") = "" Then
                        SummaryRecord("AttendanceID") = dbNullCheck(TranRow("AttendanceID"))
                    End If
            End Select
            ' Rows with a null EntryType add nothing to any total and only raise the message box
            ' in the Else branch below.
            If IsDBNull(TranRow("EntryType")) = False Then
                Select Case TranRow("EntryType")
                    Case EntryTypes.Payment
                        Dim tempDT As DataTable
                        Dim tempID As Long = 0
                        Dim tempTotalAmount As Decimal = 0
                        Dim tempDate As Date = Nothing
                        Dim tempYearWeek As String = ""
                        Dim tempReceiptNo As Long = 0

                        ' Looks up the receipt the payment row points to. When no receipt row
                        ' comes back, tempID stays 0, tempDate stays Nothing and tempYearWeek
                        ' stays "", and those defaults drive the tests that follow.
                        tempDT = gblDBConnector.GetDataTable("Select * From Receipt Where ID = " & TranRow("EntryID"))
                        If tempDT.Rows.Count > 0 Then
                            tempID = tempDT.Rows(0)("ID")
                            tempTotalAmount = DecCheck(tempDT.Rows(0)("TotalAmount"))
                            tempDate = DateCheck(tempDT.Rows(0)("ReceiptDate"))
                            tempYearWeek = dbNullCheck(tempDT.Rows(0)("YearWeek"))
                            tempReceiptNo = NumCheck(tempDT.Rows(0)("ReceiptNo"))
                        End If
                        ' A payment whose receipt is missing, or whose EntryID is -9, adds nothing
                        ' to AmountPaid, sets the week's warning to red and marks the entry for
                        ' deletion.
                        If tempID = 0 Or TranRow("EntryID") = -9 Then 'Not found in Receipt table
                            DeleteEntryID = TranRow("EntryID")
                            DeleteEntryType = EntryTypes.Payment
                            SummaryRecord("WarningCodes") = "AmountDue=Red"
                        Else
                            ' The check sums every payment transaction for this receipt across all
                            ' weeks and children, not just this week's rows. Example: a receipt
                            ' with TotalAmount 100 and transactions of 60 and 30 gives chkAmount
                            ' 90, so the warning becomes gray and Receipt.TotalAmount is rewritten
                            ' to 90.
                            Dim chkAmount As Decimal = DecCheck(gblDBConnector.GetSQLValue("Select Sum(Amount) as SumAmount From Transactions Where EntryID = " & TranRow("EntryID") & " and EntryType = " & EntryTypes.Payment))
                            If tempTotalAmount <> chkAmount Then
                                SummaryRecord("WarningCodes") = "AmountDue=Gray"
                                gblDBConnector.ExecuteNonQuery("Update Receipt Set TotalAmount = " & chkAmount & " Where ID = " & TranRow("EntryID"))
                            End If
                            ' Only this row's own amount is added. ReceiptNo is overwritten by
                            ' each payment that is found, so when the week has several payments it
                            ' ends with the last one processed.
                            SummaryRecord("AmountPaid") += TranRow("Amount")
                            SummaryRecord("ReceiptNo") = tempReceiptNo
                        End If
                        ' This comparison runs whether or not the receipt was found, and it moves
                        ' the receipt's date and week to match the transaction row.
                        If tempDate <> TranRow("TransDate") Or tempYearWeek <> TranRow("YearWeek") Then
                            gblDBConnector.ExecuteNonQuery("Update Receipt Set ReceiptDate = " & SqlDate(TranRow("TransDate")) & ", YearWeek = '" & TranRow("YearWeek") & "' Where ID = " & TranRow("EntryID"))
                        End If
                    Case EntryTypes.PaymentRefund
                        ' Refund rows follow the payment pattern: a missing Refunds row, or
                        ' EntryID -8, marks the entry for deletion and adds nothing to
                        ' RefundGiven, but unlike payments it sets no warning.
                        If NumCheck(gblDBConnector.GetSQLValue("Select ID From Refunds Where ID = " & TranRow("EntryID"))) = 0 Or TranRow("EntryID") = -8 Then 'Not found in Refunds Table
                            DeleteEntryID = TranRow("EntryID")
                            DeleteEntryType = EntryTypes.PaymentRefund
                        Else
                            ' Refund totals are compared the same way as receipt totals, summing
                            ' every PaymentRefund transaction for the entry. A mismatch only sets
                            ' the gray warning, and the Refunds table is left unchanged.
                            Dim sTotalAmount As Decimal = DecCheck(gblDBConnector.GetSQLValue("Select TotalAmount From Refunds Where ID = " & TranRow("EntryID")))
                            Dim sChkAmount As Decimal = DecCheck(gblDBConnector.GetSQLValue("Select sum(Amount) As SumAmount From Transactions Where EntryID = " & TranRow("EntryID") & " And EntryType = " & EntryTypes.PaymentRefund))
                            If sTotalAmount <> sChkAmount Then
                                SummaryRecord("WarningCodes") = "AmountDue=Gray"
                            End If
                            SummaryRecord("RefundGiven") += DecCheck(TranRow("Amount"))
                        End If

                    Case EntryTypes.Fees
                        ' Only fee rows with FeeGenerated set to True are counted; rows where it
                        ' is null or False fall into the empty branch and contribute nothing.
                        If Not (IsDBNull(TranRow("FeeGenerated")) = False AndAlso TranRow("FeeGenerated") = True) Then
                            '
                            ' Should only have been one System Generated Fee record per Day
                            '
                        Else
                            ' A fee row with a null TOC adds nothing, not even to the Case Else
                            ' totals, and cannot set ISSRecordPresent.
                            If IsDBNull(TranRow("TOC")) = False Then
                                If IsDBNull(TranRow("SessionType")) Then
                                    ' A null SessionType is treated as "Hrs" so the comparisons
                                    ' below never meet DBNull. This writes only to the in-memory
                                    ' row of DT, and nothing here saves it back.
                                    TranRow("SessionType") = "Hrs"
                                End If
                                ' Fee rows with any of these eight session types add no hours or
                                ' fees. They still reach the ISCaseID check below, so an excluded
                                ' ISS session can still set ISSRecordPresent.
                                If TranRow("SessionType") <> "Make Up Day" AndAlso TranRow("SessionType") <> "Zero Fee Session" AndAlso TranRow("SessionType") <> "ISS T1 Hrs" AndAlso TranRow("SessionType") <> "ISS T2 Hrs" AndAlso TranRow("SessionType") <> "ISS Regular Hrs" AndAlso TranRow("SessionType") <> "ISS Pupil Free Day Hrs" AndAlso TranRow("SessionType") <> "ISS Absence" AndAlso TranRow("SessionType") <> "FSF Hrs" Then
                                    Select Case TOC
                                        Case TypeOfCare.BSC
                                            SummaryRecord("WeeklyHoursBSC") += DecCheck(TranRow("Hours"))
                                            SummaryRecord("WeeklyFeeBSC") += DecCheck(TranRow("Amount"))
                                            ' Every counted fee row adds its ExcursionCost to the
                                            ' CCB Yes excursion total for its care type. The Case
                                            ' Else branch adds none, and no line in this method
                                            ' adds to any ExcursionsCCBNo column, so those stay at
                                            ' zero.
                                            SummaryRecord("ExcursionsCCBYesBSC") += DecCheck(TranRow("ExcursionCost"))

                                            ' Jet fee rows are counted twice, once in the weekly
                                            ' totals above and again in the Jet totals, so the Jet
                                            ' figures are a subset of the weekly ones.
                                            If IsDBNull(TranRow("Jet")) = False AndAlso TranRow("Jet") = True Then
                                                SummaryRecord("JetFeesBSC") += DecCheck(TranRow("Amount"))
                                                SummaryRecord("JetHoursBSC") += DecCheck(TranRow("Hours"))
                                            End If
                                        Case TypeOfCare.ASC
                                            SummaryRecord("WeeklyHoursASC") += DecCheck(TranRow("Hours"))
                                            SummaryRecord("WeeklyFeeASC") += DecCheck(TranRow("Amount"))
                                            SummaryRecord("ExcursionsCCBYesASC") += DecCheck(TranRow("ExcursionCost"))

                                            If IsDBNull(TranRow("Jet")) = False AndAlso TranRow("Jet") = True Then
                                                SummaryRecord("JetFeesASC") += DecCheck(TranRow("Amount"))
                                                SummaryRecord("JetHoursASC") += DecCheck(TranRow("Hours"))
                                            End If
                                        Case TypeOfCare.VAC
                                            ' DataRow lookup by column name ignores case when no
                                            ' two columns differ only by case, so "WeeklyHoursVac"
                                            ' refers to the WeeklyHoursVAC column zeroed above.
                                            SummaryRecord("WeeklyHoursVac") += DecCheck(TranRow("Hours"))
                                            SummaryRecord("WeeklyFeeVac") += DecCheck(TranRow("Amount"))
                                            SummaryRecord("ExcursionsCCBYesVAC") += DecCheck(TranRow("ExcursionCost"))
                                            If IsDBNull(TranRow("Jet")) = False AndAlso TranRow("Jet") = True Then
                                                SummaryRecord("JetHoursVac") += DecCheck(TranRow("Hours"))
                                                SummaryRecord("JetFeesVAC") += DecCheck(TranRow("Amount"))
                                            End If
                                        Case Else
                                            ' For KFundingScheme sessions, the per-session
                                            ' allocation from clsCentreDetails is moved out of the
                                            ' fee. Example: a 50.00 session with a 10.00
                                            ' allocation adds 40.00 to WeeklyFee and 10.00 to
                                            ' KFundingSchemeAmount, and its hours go into both
                                            ' WeeklyHours and KFundingSchemeHours.
                                            If IsDBNull(TranRow("KFundingScheme")) = False AndAlso TranRow("KFundingScheme") = True Then
                                                SummaryRecord("WeeklyHours") += DecCheck(TranRow("Hours"))
                                                SummaryRecord("WeeklyFee") += DecCheck(TranRow("Amount") - clsCentreDetails.KFundingAmountAllocatedPerSession)
                                                SummaryRecord("KFundingSchemeHours") += DecCheck(TranRow("Hours"))
                                                SummaryRecord("KFundingSchemeAmount") += clsCentreDetails.KFundingAmountAllocatedPerSession
                                            Else
                                                SummaryRecord("WeeklyHours") += DecCheck(TranRow("Hours"))
                                                SummaryRecord("WeeklyFee") += DecCheck(TranRow("Amount"))
                                            End If
                                            ' The Jet fee here is the full row Amount, taken
                                            ' before any KFundingScheme allocation is removed.
                                            If IsDBNull(TranRow("Jet")) = False AndAlso TranRow("Jet") = True Then
                                                SummaryRecord("JetFees") += DecCheck(TranRow("Amount"))
                                                SummaryRecord("JetHours") += DecCheck(TranRow("Hours"))
                                            End If
                                    End Select
                                End If

                                ' Trim makes an ISCaseID made only of spaces count as absent.
                                If IsDBNull(TranRow("ISCaseID")) = False AndAlso Trim(TranRow("ISCaseID")) <> "" Then
                                    SummaryRecord("ISSRecordPresent") = -1
                                End If
                            End If
                        End If
                    ' Surcharge rows are split first by care type and then by the CCB flag; a null
                    ' CCB is counted as No.
                    Case EntryTypes.Surcharge
                        Select Case TOC
                            Case TypeOfCare.BSC
                                If IsDBNull(TranRow("CCB")) = False AndAlso TranRow("CCB") = True Then
                                    SummaryRecord("SurchargesCCBYesBSC") += DecCheck(TranRow("Amount"))
                                Else
                                    SummaryRecord("SurchargesCCBNoBSC") += DecCheck(TranRow("Amount"))
                                End If
                            Case TypeOfCare.ASC
                                If IsDBNull(TranRow("CCB")) = False AndAlso TranRow("CCB") = True Then
                                    SummaryRecord("SurchargesCCBYesASC") += DecCheck(TranRow("Amount"))
                                Else
                                    SummaryRecord("SurchargesCCBNoASC") += DecCheck(TranRow("Amount"))
                                End If
                            Case TypeOfCare.VAC
                                If IsDBNull(TranRow("CCB")) = False AndAlso TranRow("CCB") = True Then
                                    SummaryRecord("SurchargesCCBYesVAC") += DecCheck(TranRow("Amount"))
                                Else
                                    SummaryRecord("SurchargesCCBNoVAC") += DecCheck(TranRow("Amount"))
                                End If
                            Case Else
                                If IsDBNull(TranRow("CCB")) = False AndAlso TranRow("CCB") = True Then
                                    SummaryRecord("SurchargesCCBYes") += DecCheck(TranRow("Amount"))
                                Else
                                    SummaryRecord("SurchargesCCBNo") += DecCheck(TranRow("Amount"))
                                End If
                        End Select
                    ' Surcharge refunds use the same split, into the Credits columns. Amounts are
                    ' added exactly as stored, so their sign is whatever the transaction row
                    ' holds.
                    Case EntryTypes.SurchargeRefund
                        Select Case TOC
                            Case TypeOfCare.BSC
                                If IsDBNull(TranRow("CCB")) = False AndAlso TranRow("CCB") = True Then
                                    SummaryRecord("CreditsCCBYesBSC") += DecCheck(TranRow("Amount"))
                                Else
                                    SummaryRecord("CreditsCCBNoBSC") += DecCheck(TranRow("Amount"))
                                End If
                            Case TypeOfCare.ASC
                                If IsDBNull(TranRow("CCB")) = False AndAlso TranRow("CCB") = True Then
                                    SummaryRecord("CreditsCCBYesASC") += DecCheck(TranRow("Amount"))
                                Else
                                    SummaryRecord("CreditsCCBNoASC") += DecCheck(TranRow("Amount"))
                                End If
                            Case TypeOfCare.VAC
                                If IsDBNull(TranRow("CCB")) = False AndAlso TranRow("CCB") = True Then
                                    SummaryRecord("CreditsCCBYesVAC") += DecCheck(TranRow("Amount"))
                                Else
                                    SummaryRecord("CreditsCCBNoVAC") += DecCheck(TranRow("Amount"))
                                End If
                            Case Else
                                If IsDBNull(TranRow("CCB")) = False AndAlso TranRow("CCB") = True Then
                                    SummaryRecord("CreditsCCBYes") += DecCheck(TranRow("Amount"))
                                Else
                                    SummaryRecord("CreditsCCBNo") += DecCheck(TranRow("Amount"))
                                End If
                        End Select
                    ' CCR amounts are summed per care type, and a "Weekly CCR" description also
                    ' sets that care type's CCMSPaymentReceived flag to TriState.True. These flags
                    ' are not zeroed at the top, so they keep the caller's existing value unless a
                    ' matching row sets them.
                    Case EntryTypes.CCR
                        Select Case TOC
                            Case TypeOfCare.BSC
                                SummaryRecord("CCRAmountBSC") += DecCheck(TranRow("Amount"))
                                If TranRow("Description") = "Weekly CCR" Then
                                    SummaryRecord("CCMSPaymentReceivedBefore") = TriState.True
                                End If
                            Case TypeOfCare.ASC
                                SummaryRecord("CCRAmountASC") += DecCheck(TranRow("Amount"))
                                If TranRow("Description") = "Weekly CCR" Then
                                    SummaryRecord("CCMSPaymentReceivedAfter") = TriState.True
                                End If
                            Case TypeOfCare.VAC
                                SummaryRecord("CCRAmountVAC") += DecCheck(TranRow("Amount"))
                                If TranRow("Description") = "Weekly CCR" Then
                                    SummaryRecord("CCMSPaymentReceivedVac") = TriState.True
                                End If
                            Case Else
                                SummaryRecord("CCRAmount") += DecCheck(TranRow("Amount"))
                                If TranRow("Description") = "Weekly CCR" Then
                                    SummaryRecord("CCMSPaymentReceived") = TriState.True
                                End If
                        End Select
                    ' CCBSpecial, CCBJet and CCB rows only add their Amount to the column for
                    ' their care type. Unlike fees they have no null-TOC guard, so a null TOC,
                    ' already turned into "", lands in Case Else.
                    Case EntryTypes.CCBSpecial
                        Select Case TOC
                            Case TypeOfCare.BSC
                                SummaryRecord("CCBSpecialBSC") += DecCheck(TranRow("Amount"))
                            Case TypeOfCare.ASC
                                SummaryRecord("CCBSpecialASC") += DecCheck(TranRow("Amount"))
                            Case TypeOfCare.VAC
                                SummaryRecord("CCBSpecialVAC") += DecCheck(TranRow("Amount"))
                            Case Else
                                SummaryRecord("CCBSpecial") += DecCheck(TranRow("Amount"))
                        End Select
                    Case EntryTypes.CCBJet
                        Select Case TOC
                            Case TypeOfCare.BSC
                                SummaryRecord("JetAmountBSC") += DecCheck(TranRow("Amount"))
                            Case TypeOfCare.ASC
                                SummaryRecord("JetAmountASC") += DecCheck(TranRow("Amount"))
                            Case TypeOfCare.VAC
                                SummaryRecord("JetAmountVAC") += DecCheck(TranRow("Amount"))
                            Case Else
                                SummaryRecord("JetAmount") += DecCheck(TranRow("Amount"))
                        End Select
                    Case EntryTypes.CCB
                        Select Case TOC
                            Case TypeOfCare.BSC
                                SummaryRecord("CCBAmountBSC") += DecCheck(TranRow("Amount"))
                            Case TypeOfCare.ASC
                                SummaryRecord("CCBAmountASC") += DecCheck(TranRow("Amount"))
                            Case TypeOfCare.VAC
                                SummaryRecord("CCBAmountVAC") += DecCheck(TranRow("Amount"))
                            Case Else
                                SummaryRecord("CCBAmount") += DecCheck(TranRow("Amount"))
                        End Select
                    ' KFS rows match this empty case and are neither totalled nor deleted. Select
                    ' Case in VB does not fall through, so they do not reach the BondInvoice case.
                    Case EntryTypes.KFS
                    ' Bond invoice and bond refund rows are always marked for deletion, and no
                    ' totals are taken from them.
                    Case EntryTypes.BondInvoice
                        DeleteEntryID = TranRow("EntryID")
                        DeleteEntryType = EntryTypes.BondInvoice
                    Case EntryTypes.BondRefund
                        DeleteEntryID = TranRow("EntryID")
                        DeleteEntryType = EntryTypes.BondRefund
                End Select
            Else
                ' The message box is modal and appears once for each such row, so the pass stops
                ' on every one until it is dismissed.
                MsgBox("No Entry Type Recorded", MsgBoxStyle.OkOnly, "Child ID = " & inChildID & "  Week No = '" & inYearWeek & "'")
            End If
            ' A pair is queued only when the ID is positive and only once. KeyValuePair equality
            ' compares both Key and Value, so the same EntryID with a different type is queued as
            ' a separate pair.
            If DeleteEntryID > 0 AndAlso Not DeleteEntries.Contains(New KeyValuePair(Of Long, Long)(DeleteEntryID, DeleteEntryType)) Then
                DeleteEntries.Add(New KeyValuePair(Of Long, Long)(DeleteEntryID, DeleteEntryType))
            End If
        Next
        ' Deletions run only after the whole week has been read, so every Receipt and Refunds
        ' check above sees the Transactions table as it was at the start of the pass.
        For Each DeleteEntry As KeyValuePair(Of Long, Long) In DeleteEntries
            DeleteEntryID = DeleteEntry.Key
            DeleteEntryType = DeleteEntry.Value
        If DeleteEntryID > 0 Then
            ' This deletes by EntryID and type only, so every row of that entry goes, in any week
            ' and for any child. The type is the code set in the branch that marked the
            ' entry.
            gblDBConnector.ExecuteNonQuery("Delete From Transactions Where EntryID = " & DeleteEntryID & " and EntryType = " & DeleteEntryType)
            DeleteEntryID = 0
            DeleteEntryType = 0
        End If
        Next
    End Sub
End Module
