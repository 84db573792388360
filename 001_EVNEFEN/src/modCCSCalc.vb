''' <summary>
''' Builds the weekly figures for each child that are kept in the AccountSummary table, and reads
''' the estimate inputs for a child's week. RefreshAccountSummaryTable loads one week's summary
''' rows, optionally narrowed to a family or a child. It passes each row to
''' SummariseAccountTransactions, which zeroes the row's totals and re-adds them from that week's
''' AccountTransactions, and then writes the rows back through an OleDb adapter.
''' CalculateAccountPaymentDue runs last on each row and derives AmountDue from the totals just
''' summed, so those columns must be filled first. GetEstimatedAccountValues stands apart: it copies
''' either the week's CCBSummary row or the Children row into a clsEstimatedCCBFields.
''' </summary>
Module modCCSCalc

    ''' <summary>
    ''' Returns the estimate inputs for one child and week. When CentreType is 7 nothing is read and
    ''' the returned object keeps its defaults, and the same happens when neither source has a
    ''' matching row.
    ''' </summary>
    Public Function GetEstimatedAccountValues(inYearWeek As String, ByVal inChildID As Long, ByVal inFamilyID As Long) As modCCBCalc.clsEstimatedCCBFields
        ''''' Updated 09/10/2016 To use new Account Schema
        ''''' Called from Children Screen
        '''' Should only be called from Current Week when generating the current week statistics

        Dim mEstimatedCCBFields As New modCCBCalc.clsEstimatedCCBFields

        Dim mTableToUse As String = ""
        If clsCentreDetails.CentreType <> 7 Then
            Dim oConnection As System.Data.IDbConnection = gblDBConnector.GetDbConnection
            Dim mdrSummary As System.Data.IDataReader = gblDBConnector.GetDataReader("Select * From CCBSummary Where ChildID = " & inChildID & " and YearWeek = '" & inYearWeek & "'", oConnection)
            If mdrSummary.Read Then        '' If CCBSummaryRecord Exists Then check if it contains Live Data
                ' A summary row counts as live only when at least one of its four weekly hour
                ' columns is nonzero. For example, WeeklyHours 0, BSC 0, ASC 0 and VAC 7.5 selects
                ' the summary row, while all four at zero falls back to the child's record as if
                ' no summary row existed.
                If DecCheck(mdrSummary("WeeklyHours")) = 0 And DecCheck(mdrSummary("WeeklyHoursASC")) = 0 And DecCheck(mdrSummary("WeeklyHoursBSC")) = 0 And DecCheck(mdrSummary("WeeklyHoursVAC")) = 0 Then
                    mTableToUse = "ChildsFile"
                Else
                    mTableToUse = "SummaryFile"
                End If
            Else
                mTableToUse = "ChildsFile"
            End If

            If mTableToUse = "ChildsFile" Then
                ''''''Use Child's File
                Dim mdrChildRecord As System.Data.IDataReader = gblDBConnector.GetDataReader("Select * From Children Where ID = " & inChildID, oConnection)
                ' If no child row matches the ID, every field keeps its default.
                If mdrChildRecord.Read Then
                    With mEstimatedCCBFields
                        .CCBPerentage = DecCheck(mdrChildRecord("EstimatedCCBPercentage"))
                        .MaxEligleHours = DecCheck(mdrChildRecord("NominatedCCBHours"))
                        .EstimateGCCB = CBool(DecCheck(mdrChildRecord("EstimateGCCB")))
                        .HigherJetRate = BoolCheck(mdrChildRecord("HigherJetRate"))
                        .ExtendedHoursReason = DecCheck(mdrChildRecord("ExtendedHoursReason"))
                        .CCBSpecialReason = DecCheck(mdrChildRecord("CCBSpecialReason"))
                        .CCRRebate = BoolCheck(mdrChildRecord("EstimateCCR"))
                        .CCRRebate50 = BoolCheck(mdrChildRecord("EstimateCCR50"))
                        .SchoolAge = BoolCheck(mdrChildRecord("SchoolAge"))
                        .SiblingInOtherCare = CInt(NumCheck(mdrChildRecord("SiblingsInOtherCare")))
                        ' The child record carries no attendance IDs, so all four are set to empty
                        ' strings rather than left as defaults.
                        .AttendanceID = ""
                        .AttendanceIDBSC = ""
                        .AttendanceIDASC = ""
                        .AttendanceIDVAC = ""
                    End With
                End If
                mdrChildRecord.Close()
            Else
                '''''Use Summary Record
                With mEstimatedCCBFields
                    ' The summary branch reads from mdrSummary, which is still positioned on the
                    ' row found above; this is why the reader is closed only after both branches.
                    .CCBPerentage = DecCheck(mdrSummary("CCBPercentage"))
                    .MaxEligleHours = DecCheck(mdrSummary("NominatedCCBHours"))
                    .EstimateGCCB = CBool(DecCheck(mdrSummary("EstimateGCCB")))
                    .HigherJetRate = BoolCheck(mdrSummary("HigherJetRate"))
                    .ExtendedHoursReason = DecCheck(mdrSummary("ExtendedHoursReason"))
                    .CCBSpecialReason = DecCheck(mdrSummary("CCBSpecialReason"))
                    .CCRRebate = BoolCheck(mdrSummary("EstimateCCR"))
                    .CCRRebate50 = BoolCheck(mdrSummary("EstimateCCR50"))
                    .SchoolAge = BoolCheck(mdrSummary("SchoolAge"))
                    .SiblingInOtherCare = CInt(NumCheck(mdrSummary("SiblingsInOtherCare")))
                    .AttendanceID = dbNullCheck(mdrSummary("AttendanceID"))
                    .AttendanceIDBSC = dbNullCheck(mdrSummary("AttendanceIDBSC"))
                    .AttendanceIDASC = dbNullCheck(mdrSummary("AttendanceIDASC"))
                    .AttendanceIDVAC = dbNullCheck(mdrSummary("AttendanceIDVAC"))
                End With
            End If
            mdrSummary.Close()
            oConnection.Close()

        End If
        Return mEstimatedCCBFields

    End Function
    ''' <summary>
    ''' Rebuilds the totals on SummaryRecord from every AccountTransactions row for the given child
    ''' and week. Each total it sums is first set to zero, so a rerun replaces the stored figures
    ''' instead of adding to them.
    ''' </summary>
    Sub SummariseAccountTransactions(inYearWeek As String, childGuid As Guid, familyGuid As Guid, ByVal SummaryRecord As DataRow)
        ' Holds the Guid of the last bond invoice or bond refund row met so far in the loop. It
        ' stays Guid.Empty until one is seen, so only payment rows that come after a bond row in
        ' the table's order can pick it up.
        Dim mBondInvoiceID As Guid = Guid.Empty
        SummaryRecord("AmountPaid") = 0
        SummaryRecord("RefundGiven") = 0
        SummaryRecord("WeeklySessionHoursCBC") = 0
        SummaryRecord("WeeklySessionHoursBSC") = 0
        SummaryRecord("WeeklySessionHoursASC") = 0
        SummaryRecord("WeeklySessionHoursVAC") = 0
        SummaryRecord("WeeklyFee") = 0
        SummaryRecord("CCSAmount") = 0
        SummaryRecord("SurchargesCCSYes") = 0
        SummaryRecord("SurchargesCCSNo") = 0
        SummaryRecord("CreditsCCSYes") = 0
        SummaryRecord("CreditsCCSNo") = 0

        SummaryRecord("KFundingSchemeAmount") = 0
        SummaryRecord("KFundingSchemeHours") = 0

        SummaryRecord("AmountDue") = 0
        SummaryRecord("ExcursionsCCSYes") = 0
        SummaryRecord("ExcursionsCCSNo") = 0
        SummaryRecord("ISSRecordPresent") = 0
        SummaryRecord("ThirdPartyAmount") = 0
        SummaryRecord("WeeklyISHours") = 0
        Dim dtThisWeeksTrans As DataTable = gblDBConnector.GetDataTable("Select TransDate, YearWeek, Amount, SessionHours, EntryType, EntryGuid, KFundingScheme, FeeGenerated,TypeOfCare, ExcursionCost, EligibleForFeeRelief, ISCaseID,  Description, ThirdPartyAmount, LatestAttendanceUploadToGovDate, LatestPaymentReceivedFromGovDate, ISHours, GeneralReference, AdditionalFeeAmount from AccountTransactions where YearWeek = '" & inYearWeek & "' and ChildGuid = '" & childGuid.ToString & "'")
        Dim CCSAttendanceStatus As String = ""
        ' The later check wins. A week with both uploaded fee rows and a nonzero sum of type 4
        ' rows carrying a GeneralReference is marked PaymentReceived, and a week with neither gets
        ' an empty string.
        If dtThisWeeksTrans.Select("EntryType = 2 And FeeGenerated = True And LatestAttendanceUploadToGovDate Is Not Null").Count > 0 Then CCSAttendanceStatus = "AttendancesUploaded"
        If DecCheck(dtThisWeeksTrans.Compute("SUM(Amount)", "EntryType = 4 And GeneralReference Is Not Null")) <> 0 Then CCSAttendanceStatus = "PaymentReceived"
        SummaryRecord("CCSAttendancesStatus") = CCSAttendanceStatus
        For Each dr As DataRow In dtThisWeeksTrans.Rows
            If Not IsDBNull(dr("EntryType")) Then
                Select Case dr("EntryType")
                    Case EntryTypes.Payment
                        ''' Updated 25/03/2014 Sometimes the payment screen gets into a messed state so just in case
                        Dim oDataTable = gblDBConnector.GetDataTable("Select * From Receipt Where ReceiptGuid = '" & dr("EntryGuid").ToString & "'")
                        Dim mReceiptID As Long = 0
                        Dim mTotalAmountFromReceiptHeader As Decimal = Nothing
                        Dim mTransDateFromReceiptHeader As Date = Nothing
                        Dim mYearWeekFromReceiptHeader As String = ""
                        Dim mReceiptNo As Long = 0
                        ' When no receipt matches, the locals keep their starting values, so
                        ' mReceiptID stays 0 and the bond path below is taken.
                        If oDataTable.Rows.Count > 0 Then
                            mReceiptID = oDataTable.Rows(0)("ID")
                            mTotalAmountFromReceiptHeader = DecCheck(oDataTable.Rows(0)("TotalAmount"))
                            mTransDateFromReceiptHeader = DateCheck(oDataTable.Rows(0)("ReceiptDate"))
                            mYearWeekFromReceiptHeader = dbNullCheck(oDataTable.Rows(0)("YearWeek"))
                            mReceiptNo = NumCheck(oDataTable.Rows(0)("ReceiptNo"))
                        End If
                        If mReceiptID = 0 Then
                            ' With no receipt, the row's EntryGuid is replaced in the in-memory
                            ' table by the latest bond Guid, and nothing is added to AmountPaid.
                            dr("EntryGuid") = mBondInvoiceID
                        Else
                            ' The header total is reconciled against the sum of every payment
                            ' transaction that shares this EntryGuid, across all weeks, so a
                            ' receipt split over several rows keeps its full total. For example,
                            ' rows of 50 and 30 make TotalAmount 80.
                            Dim SumAmount As Decimal = DecCheck(gblDBConnector.GetSQLValue("Select Sum(Amount) as SumAmount From AccountTransactions Where EntryGuid = '" & dr("EntryGuid").ToString & "' and EntryType = " & CType(modPublicVars.EntryTypes.Payment, Integer)))
                            If mTotalAmountFromReceiptHeader <> SumAmount Then
                                gblDBConnector.ExecuteNonQuery("Update Receipt Set TotalAmount = " & SumAmount & " Where ReceiptGuid = '" & dr("EntryGuid").ToString & "'")
                            End If
                            SummaryRecord("AmountPaid") += dr("Amount")
                            ' When several payments fall in one week, the receipt number of the
                            ' last one processed is the one kept.
                            SummaryRecord("ReceiptNo") = mReceiptNo
                        End If
                        ' '' check Date and Year Week are in sync
                        If mTransDateFromReceiptHeader <> dr("TransDate") Or mYearWeekFromReceiptHeader <> dr("YearWeek") Then
                            '''' This is required to handle an old bug which was fixed a couple of years ago where the updating the payment date in the receipt did not work
                            gblDBConnector.ExecuteNonQuery("Update Receipt Set ReceiptDate = " & SqlDate(dr("TransDate")) & ", YearWeek = '" & dr("YearWeek") & "' Where ReceiptGuid = '" & dr("EntryGuid").ToString & "'")
                        End If
                    Case EntryTypes.PaymentRefund
                        ' Refunds are summed on their own and have no part in AmountDue.
                        SummaryRecord("RefundGiven") += DecCheck(dr("Amount"))
                    Case EntryTypes.Fees
                        ' Only fee rows with FeeGenerated set are counted. Rows where it is false
                        ' or null add nothing to hours, fee, IS hours or excursions.
                        If Not IsDBNull(dr("FeeGenerated")) Then
                            If dr("FeeGenerated") Then
                                Dim mSessionHours As Decimal
                                Dim mAdditionalFee As Decimal

                                ' Care types 0, 5 and 7 all add to the CBC hours, while 1, 2 and 3
                                ' go to BSC, ASC and VAC. Any other value adds no hours, but the
                                ' row's fee and other amounts are still summed below.
                                Select Case NumCheck(dr("TypeOfCare"))
                                    Case 0, 7
                                        SummaryRecord("WeeklySessionHoursCBC") += DecCheck(dr("SessionHours"))
                                    Case 1
                                        SummaryRecord("WeeklySessionHoursBSC") += DecCheck(dr("SessionHours"))
                                    Case 2
                                        SummaryRecord("WeeklySessionHoursASC") += DecCheck(dr("SessionHours"))
                                    Case 3
                                        SummaryRecord("WeeklySessionHoursVAC") += DecCheck(dr("SessionHours"))
                                    Case 5
                                        ''' This only happens if we are manually loading the data which occurs when they have a notice attached to the entry
                                        SummaryRecord("WeeklySessionHoursCBC") += DecCheck(dr("SessionHours"))
                                End Select
                                ' The weekly fee takes the row's Amount plus its
                                ' AdditionalFeeAmount. For example, 80 and 12.50 add 92.50 to
                                ' WeeklyFee.
                                mSessionHours = DecCheck(dr("Amount"))
                                mAdditionalFee = DecCheck(dr("AdditionalFeeAmount"))
                                SummaryRecord("WeeklyFee") += mSessionHours + mAdditionalFee
                                SummaryRecord("WeeklyISHours") += DecCheck(dr("ISHours"))

                                ' -1 is the value VB uses for True. Once any fee row has a
                                ' non-blank ISCaseID, the flag stays set for the week.
                                If Not IsDBNull(dr("ISCaseID")) AndAlso Trim(dr("ISCaseID")) <> "" Then SummaryRecord("ISSRecordPresent") = -1
                                SummaryRecord("ThirdPartyAmount") += DecCheck(dr("ThirdPartyAmount"))
                                ' A null EligibleForFeeRelief counts as not eligible, so that
                                ' excursion cost goes to ExcursionsCCSNo.
                                If Not IsDBNull(dr("EligibleForFeeRelief")) AndAlso dr("EligibleForFeeRelief") Then
                                    SummaryRecord("ExcursionsCCSYes") += DecCheck(dr("ExcursionCost"))
                                Else
                                    SummaryRecord("ExcursionsCCSNo") += DecCheck(dr("ExcursionCost"))
                                End If
                            End If
                        End If
                    Case EntryTypes.Surcharge
                        ' Surcharges are split on the same eligibility rule, with null treated as
                        ' not eligible.
                        If Not IsDBNull(dr("EligibleForFeeRelief")) AndAlso dr("EligibleForFeeRelief") Then
                            SummaryRecord("SurchargesCCSYes") += DecCheck(dr("Amount"))
                        Else
                            SummaryRecord("SurchargesCCSNo") += DecCheck(dr("Amount"))
                        End If
                    Case EntryTypes.SurchargeRefund
                        ' Surcharge refunds land in the credit totals, which
                        ' CalculateAccountPaymentDue subtracts rather than adds.
                        If Not IsDBNull(dr("EligibleForFeeRelief")) AndAlso dr("EligibleForFeeRelief") Then
                            SummaryRecord("CreditsCCSYes") += DecCheck(dr("Amount"))
                        Else
                            SummaryRecord("CreditsCCSNo") += DecCheck(dr("Amount"))
                        End If
                    Case EntryTypes.CCB
                        SummaryRecord("CCSAmount") += DecCheck(dr("Amount"))
                    Case EntryTypes.CCBSpecial
                        SummaryRecord("CCBSpecial") += DecCheck(dr("Amount"))
                    Case EntryTypes.KFS

                    Case EntryTypes.BondInvoice
                        ' TryParse leaves Guid.Empty in mBondInvoiceID when EntryGuid does not
                        ' parse, so a bad value also clears any earlier bond Guid.
                        Guid.TryParse(dr("EntryGuid"), mBondInvoiceID)
                    Case EntryTypes.BondRefund
                        Guid.TryParse(dr("EntryGuid"), mBondInvoiceID)

                End Select
            Else
                ' A row with no EntryType is reported and skipped, and the loop carries on with
                ' the remaining rows.
                MsgBox("No Entry Type Recorded", vbOKOnly, "Child ID = " & childGuid.ToString & "  Week No = '" & inYearWeek & "'")
            End If
        Next

        ' AmountDue is derived only after every row has been added in.
        CalculateAccountPaymentDue(SummaryRecord)

    End Sub

    ''' <summary>
    ''' Recomputes and saves one week's AccountSummary rows. A family or child Guid left at its
    ''' default Nothing equals Guid.Empty and adds no filter, while giving both narrows the result
    ''' to rows that match both.
    ''' </summary>
    Sub RefreshAccountSummaryTable(mYearWeek As String, Optional FamilyGUID As Guid = Nothing, Optional ChildGUID As Guid = Nothing)
        Try
            Dim mAccountsFields As String = GetAccountSummaryFields()
            ' The ? is an OleDb positional placeholder filled by the parameter added below. OleDb
            ' ignores the name @YearWeek and binds by order, so this must remain the only ? in the
            ' text.
            Dim mSQL As String = "Select " & mAccountsFields & " From AccountSummary Where YearWeek = ?"
            If FamilyGUID <> Nothing Then
                mSQL &= " and FamilyGUID = '" & FamilyGUID.ToString & "' "
            End If
            If ChildGUID <> Nothing Then
                mSQL &= " and ChildGUID = '" & ChildGUID.ToString & "' "
            End If

            Using oConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection(gblConnectionString)
                oConnection.Open()
                Using oDataset As DataSet = New DataSet()
                    Using oDataAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(mSQL, oConnection)
                        ' A Nothing week is sent as an empty string rather than null, which
                        ' matches only rows stored with an empty week.
                        oDataAdapter.SelectCommand.Parameters.AddWithValue("@YearWeek", If(mYearWeek, ""))
                        ' The command builder derives the UPDATE from the select, which requires
                        ' the selected fields to include the table's primary key. The adapter then
                        ' writes back only the rows whose values changed.
                        Using oCommandBuilder As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(oDataAdapter)
                            oDataAdapter.Fill(oDataset, "SummaryTable")
                            For Each row As DataRow In oDataset.Tables("SummaryTable").Rows
                                ' A failing row shows a message and the loop moves on. Its totals
                                ' may already be zeroed or partly summed, so they are put back as
                                ' they were read, and the Update below leaves the row as stored.
                                Try
                                    ' Each row is summarised with its own YearWeek, which equals
                                    ' mYearWeek because of the filter above.
                                    SummariseAccountTransactions(row("YearWeek"), Guid.Parse(row("ChildGUID")), Guid.Parse(row("FamilyGuid")), row)
                                    CalculateAccountPaymentDue(row)
                                Catch ex As Exception
                                    row.RejectChanges()
                                    MsgBox(ex.Message)
                                End Try
                            Next
                            ' A single Update writes all changed rows, and rows rejected in the
                            ' loop are not sent.
                            oDataAdapter.Update(oDataset, "SummaryTable")
                        End Using
                    End Using

                End Using
            End Using


        Catch ex As Exception
            ' Any failure outside the per-row handling, including one in Update, is only shown.
            ' Rows already summarised but not yet written are lost along with the dataset.
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' AmountDue is the charges minus the reductions: WeeklyFee, both surcharge totals and both
    ''' excursion totals, less CCSAmount, both credit totals and ThirdPartyAmount. For example, a
    ''' fee of 100, surcharges of 10 and 5 and excursions of 0 and 20 give 135; subtracting CCS 60,
    ''' credits 5 and 0 and third party 10 leaves 60. Payments and refunds take no part in it. The
    ''' columns are used as read, so they must hold numbers, which SummariseAccountTransactions
    ''' ensures by zeroing them first.
    ''' </summary>
    Sub CalculateAccountPaymentDue(ByRef SummaryRecord As DataRow)
        Dim AmountDue As Decimal = SummaryRecord("WeeklyFee") + SummaryRecord("SurchargesCCSYes") + SummaryRecord("SurchargesCCSNo") + SummaryRecord("ExcursionsCCSYes") + SummaryRecord("ExcursionsCCSNo")
        AmountDue -= SummaryRecord("CCSAmount") + SummaryRecord("CreditsCCSYes") + SummaryRecord("CreditsCCSNo") + SummaryRecord("ThirdPartyAmount")
        SummaryRecord("AmountDue") = AmountDue
    End Sub


End Module
