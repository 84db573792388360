' Maintains weekly CCB summary data for a child and supplies values used in CCB calculations. It
' deletes summary rows whose amounts, hours and fees are all zero, and sums fee-generated
' transaction hours for a week. It also tests whether a week holds fee transactions with an
' ISCaseID, and maps a year-week code or a weekly hour count to fixed values from lookup tables.
' Every database call goes through gblDBConnector with SQL built by string concatenation, and
' string inputs have their single quotes doubled. A TOC argument of 99 drops the TOC filter in
' both transaction queries, and the nested class is a plain field holder with no logic.
Partial Module modCCBCalc
    Public Sub CheckforEmptyCCBSummaryRecord(lngChildID As Long, strYearWeek As String)

        ' Set per row and reset at the bottom of the loop, so a zero result for one row never
        ' causes a delete for the next.
        Dim blnDelete As Boolean = False

        ' Doubling single quotes keeps the week text inside its SQL literal; the child ID is
        ' numeric and is appended directly.
        Dim tblCheck As DataTable = gblDBConnector.GetDataTable("select * from CCBSummary where ChildID = " & lngChildID & " and YearWeek = '" & Replace(strYearWeek, "'", "''") &
                                                          "'")
        ' An empty result means the loop body never runs, so nothing is deleted.
        For Each drwRow As DataRow In tblCheck.Rows

            ' Non-OSHC centres keep single totals per column, while OSHC centres split each figure
            ' into BSC, ASC and VAC columns, so each branch tests its own column set.
            If clsCentreDetails.CentreType <> TypeOfCentre.OSHC Then
                ' Each column goes through DecCheck before being compared with zero, and AndAlso
                ' stops at the first non-zero value, so one non-zero figure keeps the row.
                If DecCheck(drwRow("AmountPaid")) = 0 AndAlso
                    DecCheck(drwRow("RefundGiven")) = 0 AndAlso
                    DecCheck(drwRow("WeeklyHours")) = 0 AndAlso
                    DecCheck(drwRow("WeeklyFee")) = 0 AndAlso
                    DecCheck(drwRow("CCBAmount")) = 0 AndAlso
                    DecCheck(drwRow("CCRAmount")) = 0 AndAlso
                    DecCheck(drwRow("JetHours")) = 0 AndAlso
                    DecCheck(drwRow("JetFees")) = 0 AndAlso
                    DecCheck(drwRow("JetAmount")) = 0 AndAlso
                    DecCheck(drwRow("SurchargesCCBYes")) = 0 AndAlso
                    DecCheck(drwRow("SurchargesCCBNo")) = 0 AndAlso
                    DecCheck(drwRow("CreditsCCBYes")) = 0 AndAlso
                    DecCheck(drwRow("CreditsCCBNo")) = 0 AndAlso
                    DecCheck(drwRow("AmountDue")) = 0 Then

                    blnDelete = True

                End If
            Else
                ' Each split column must be zero for the row to count as empty, and the AmountPaid
                ' and RefundGiven totals are checked here too.
                If DecCheck(drwRow("AmountPaid")) = 0 AndAlso
                    DecCheck(drwRow("RefundGiven")) = 0 AndAlso
                    DecCheck(drwRow("WeeklyHoursBSC")) = 0 AndAlso
                    DecCheck(drwRow("WeeklyHoursASC")) = 0 AndAlso
                    DecCheck(drwRow("WeeklyHoursVAC")) = 0 AndAlso
                    DecCheck(drwRow("WeeklyFeeBSC")) = 0 AndAlso
                    DecCheck(drwRow("WeeklyFeeASC")) = 0 AndAlso
                    DecCheck(drwRow("WeeklyFeeVAC")) = 0 AndAlso
                    DecCheck(drwRow("CCBAmountBSC")) = 0 AndAlso
                    DecCheck(drwRow("CCBAmountASC")) = 0 AndAlso
                    DecCheck(drwRow("CCBAmountVAC")) = 0 AndAlso
                    DecCheck(drwRow("CCRAmountBSC")) = 0 AndAlso
                    DecCheck(drwRow("CCRAmountASC")) = 0 AndAlso
                    DecCheck(drwRow("CCRAmountVAC")) = 0 AndAlso
                    DecCheck(drwRow("JetHoursBSC")) = 0 AndAlso
                    DecCheck(drwRow("JetHoursASC")) = 0 AndAlso
                    DecCheck(drwRow("JetHoursVAC")) = 0 AndAlso
                    DecCheck(drwRow("JetFeesASC")) = 0 AndAlso
                    DecCheck(drwRow("JetFeesBSC")) = 0 AndAlso
                    DecCheck(drwRow("JetFeesVAC")) = 0 AndAlso
                    DecCheck(drwRow("JetAmountBSC")) = 0 AndAlso
                    DecCheck(drwRow("JetAmountASC")) = 0 AndAlso
                    DecCheck(drwRow("JetAmountVAC")) = 0 AndAlso
                    DecCheck(drwRow("SurchargesCCBYesBSC")) = 0 AndAlso
                    DecCheck(drwRow("SurchargesCCBNoBSC")) = 0 AndAlso
                    DecCheck(drwRow("SurchargesCCBYesASC")) = 0 AndAlso
                    DecCheck(drwRow("SurchargesCCBNoASC")) = 0 AndAlso
                    DecCheck(drwRow("SurchargesCCBYesVAC")) = 0 AndAlso
                    DecCheck(drwRow("SurchargesCCBNoVAC")) = 0 AndAlso
                    DecCheck(drwRow("CreditsCCBYesBSC")) = 0 AndAlso
                    DecCheck(drwRow("CreditsCCBNoBSC")) = 0 AndAlso
                    DecCheck(drwRow("CreditsCCBYesASC")) = 0 AndAlso
                    DecCheck(drwRow("CreditsCCBNoASC")) = 0 AndAlso
                    DecCheck(drwRow("CreditsCCBYesVAC")) = 0 AndAlso
                    DecCheck(drwRow("CreditsCCBNoVAC")) = 0 AndAlso
                    DecCheck(drwRow("AmountDueBSC")) = 0 AndAlso
                    DecCheck(drwRow("AmountDueASC")) = 0 AndAlso
                    DecCheck(drwRow("AmountDueVAC")) = 0 Then

                    blnDelete = True

                End If
            End If

            If blnDelete Then
                ' The delete uses only ChildID and YearWeek taken from the row, so it removes
                ' every CCBSummary row with that pair, not just the one tested.
                gblDBConnector.ExecuteNonQuery(" Delete From CCBSummary Where ChildID = " & drwRow("ChildID") & " and YearWeek = '" & Replace(drwRow("YearWeek").ToString(), "'", "''") & "'")
            End If

            blnDelete = False
        Next

    End Sub

    ''' <summary>
    ''' Returns the total hours of fee transactions for one child and week, leaving out the session
    ''' types listed in the query.
    ''' </summary>
    Public Function getCCBHoursFromTransactions(inChildID As Long, inYearWeek As String, inTOC As Integer) As Decimal

        Dim decShift As Decimal

        ' Only rows with EntryType Fees and FeeGenerated true are summed, and each excluded
        ' SessionType gets its own inequality clause. With inTOC = 99 the TOC clause is omitted,
        ' so every TOC is summed; any other value limits the sum to that TOC.
        decShift = DecCheck(gblDBConnector.GetSQLValue("select sum(Hours) from Transactions where YearWeek = '" & Replace(inYearWeek, "'", "''") & "' and ChildID = " & inChildID _
                                                       & " and EntryType = " & EntryTypes.Fees &
                                                       IIf(inTOC = 99, "", " and TOC = " & inTOC) &
                                                      " and SessionType <> " & "'" & "Make Up Day" & "'" &
                                                      " and SessionType <> " & "'" & "ISS T1 Hrs" & "'" &
                                                      " and SessionType <> " & "'" & "ISS T2 Hrs" & "'" &
                                                      " and SessionType <> " & "'" & "ISS Regular Hrs" & "'" &
                                                      " and SessionType <> " & "'" & "ISS Pupil Free Day Hrs" & "'" &
                                                       " and SessionType <> " & "'" & "ISS Absence" & "'" &
                                                       " and SessionType <> " & "'" & "FSF Hrs" & "'" &
                                                     " and FeeGenerated = " & gblDBConnector.GetBool(True)))

        getCCBHoursFromTransactions = decShift

    End Function

    ''' <summary>
    ''' Reports whether the child's week has at least one fee transaction that passes the ISCaseID
    ''' comparison, using the same TOC rule as getCCBHoursFromTransactions.
    ''' </summary>
    Public Function ISSRecordPresent(inChildID As Long, inYearWeek As String, inTOC As Integer) As Boolean

        Dim booISSHoursPresent As Boolean

        ' Only the row count matters here; the result is True when NumCheck of that count is above
        ' zero.
        booISSHoursPresent = NumCheck(gblDBConnector.GetSQLValue("select Count(ID) from Transactions where " _
                                                                      & "     YearWeek = '" & Replace(inYearWeek, "'", "''") & "' and ChildID = " & inChildID _
                                                                      & " and EntryType = " & EntryTypes.Fees &
                                                                       IIf(inTOC = 99, "", " and TOC = " & inTOC) &
                                                                      " and ISCaseID > " & "'" & "" & "'")) > 0
        Return booISSHoursPresent

    End Function

    ''' <summary>
    ''' Maps a year-week string to a value from a fixed table, where each Case bound is the last
    ''' code that gets that value.
    ''' </summary>
    Public Function GetSTD(inYearWeek As String) As String

        ' The comparisons are string comparisons, and Select Case takes the first bound not below
        ' the input. For example, "0300" is above "0126" and "0225" but not above "0326", so it
        ' gets 2.66. Codes past "1726" fall to Case Else.
        Select Case inYearWeek
            Case Is <= "0126"
                ' The numeric literals are converted to String because that is the function's
                ' declared return type.
                GetSTD = 2.44
            Case Is <= "0225"
                GetSTD = 2.58
            Case Is <= "0326"
                GetSTD = 2.66
            Case Is <= "0426"
                GetSTD = 2.74
            Case Is <= "0526"
                GetSTD = 2.81
            Case Is <= "0626"
                GetSTD = 2.88
            Case Is <= "0726"
                GetSTD = 2.96
            Case Is <= "0826"
                GetSTD = 3.37
            Case Is <= "0926"
                GetSTD = 3.47
            Case Is <= "1026"
                GetSTD = 3.6
            Case Is <= "1126"
                GetSTD = 3.68
            Case Is <= "1226"
                GetSTD = 3.78
            Case Is <= "1326"
                GetSTD = 3.9
            Case Is <= "1426"
                GetSTD = 3.99
            Case Is <= "1526"
                GetSTD = 4.1
            Case Is <= "1627"
                GetSTD = 4.17
            Case Is <= "1726"
                GetSTD = 4.24
            Case Else
                GetSTD = 4.3
        End Select

    End Function

    ''' <summary>
    ''' Maps weekly hours to a percentage-style loading that falls by 2 for each whole hour from 34
    ''' up to 38.
    ''' </summary>
    Public Function CalculateParttimeLoading(inHours As Decimal) As Decimal

        ' Zero or negative hours return 0 before the inner table is reached.
        Select Case inHours
            Case Is > 0
                Select Case inHours
                    ' The bounds are checked from the top down, so 35.5 hours skips 38, 37 and 36,
                    ' stops at 35 and returns 106.
                    Case Is >= 38
                        Return 100
                    Case Is >= 37
                        Return 102
                    Case Is >= 36
                        Return 104
                    Case Is >= 35
                        Return 106
                    Case Is >= 34
                        Return 108
                    ' Any positive value under 34, such as 10 hours, gets the highest loading of
                    ' 110.
                    Case Else
                        Return 110
                End Select
            Case Else
                Return 0
        End Select

    End Function

    ''' <summary>
    ''' Carries estimated CCB settings as public fields with no behaviour. The single AttendanceID
    ''' and the BSC, ASC and VAC variants match the non-OSHC and OSHC column split used in
    ''' CheckforEmptyCCBSummaryRecord.
    ''' </summary>
    Class clsEstimatedCCBFields

        Public CCBPerentage As Decimal
        Public MaxEligleHours As Decimal
        Public CCRRebate As Boolean
        Public CCRRebate50 As Boolean
        Public EstimateGCCB As Boolean
        Public MaxJetHours As Decimal
        Public HigherJetRate As Boolean
        Public EstimatedJetHours As Decimal
        Public ExtendedHoursReason As String
        Public CCBSpecialReason As String
        Public AttendanceID As String
        Public AttendanceIDBSC As String
        Public AttendanceIDASC As String
        Public AttendanceIDVAC As String
        Public SchoolAge As Boolean
        Public SiblingInOtherCare As Integer

    End Class

End Module
