' Works out CCS fee relief for a child across a fortnight of year-weeks and stores it as rows in
' AccountTransactions. GetWeeksCycle fixes the two weeks of the fortnight.
' SetChildEntitlementForWeek takes the percentage, hour cap and withholding either from
' AccountSummary or from the Children record. CalculateFeeRelief then shares the hour cap out over
' the fee transactions of both weeks, priced at the lower of the fee per hour and
' GetMaxHourlyRate, and creates, updates or deletes estimated rows through an OleDb data adapter
' while leaving rows entered by hand in place. AddRecordToNotEstimateFeeRelief and
' DeleteOldEstimatedTransactions replace estimated rows with zero-amount non-estimated rows and
' can rerun the calculation.
Imports System.Data.OleDb

Public Class clsCCSCalculator

    ''' <summary>
    ''' Shared hourly caps keyed by the string DateTimeUtils.GetFinancialYearPeriodString gives for
    ''' a week's Monday. GetMaxHourlyRate only reads it, and uses fixed rates when a key is missing.
    ''' </summary>
    Public Shared CCSHourlyRateCaps As New Dictionary(Of String, AdminCCSHourlyRateCap)
    ''' <summary>
    ''' Returns the CCS for one week of a fortnight: FamilyPercentage percent of the counted hours
    ''' times the session charge. All five rate and total inputs must be above zero, or the result
    ''' is 0. WeekCycleNumber = 1 marks the first week; any other value is handled as the second
    ''' week, where hours used in the first week reduce the cap.
    ''' </summary>
    Public Shared Function GetCCSAmount(ByVal FamilyPercentage As Decimal, ByVal MaxHourlyRate As Decimal, ByVal MaxHoursAllowed As Decimal, ByVal FortnighlyHours As Decimal, ByVal FortnightlyCost As Decimal, ByVal HoursForSelectedWeek As Decimal, ByVal WeekCycleNumber As Integer) As Decimal

        Dim Amount As Decimal
        Dim EffectiveHours As Decimal

        Amount = 0
        EffectiveHours = 0

        If FamilyPercentage > 0 AndAlso MaxHourlyRate > 0 AndAlso MaxHoursAllowed > 0 AndAlso FortnighlyHours > 0 AndAlso FortnightlyCost > 0 Then

            ' The charge per hour is the fortnight's average cost, capped at MaxHourlyRate.
            ' Example: cost 240 over 20 hours gives 12, below a cap of 12.2, so 12 is used; cost
            ' 260 over 20 hours gives 13, so 12.2 is used.
            Dim SessionCharge = IIf(FortnightlyCost / FortnighlyHours < MaxHourlyRate, FortnightlyCost / FortnighlyHours, MaxHourlyRate)

            ' The split between the weeks only matters when the fortnight exceeds the cap;
            ' otherwise every hour of the selected week counts.
            If FortnighlyHours > MaxHoursAllowed Then
                ' In the first week EffectiveHours is set only when that week alone exceeds the
                ' cap, and then to the cap itself; otherwise it stays 0 and so does the amount.
                If WeekCycleNumber = 1 Then
                    If HoursForSelectedWeek > MaxHoursAllowed Then
                        EffectiveHours = MaxHoursAllowed
                    End If
                Else
                    If FortnighlyHours > MaxHoursAllowed Then
                        ' The other week's hours, taken as what the fortnight total holds beyond
                        ' the selected week.
                        Dim PreviousWeekHours = FortnighlyHours - HoursForSelectedWeek
                        ' The second week gets what the first week left of the cap, never below 0.
                        ' Example: cap 100, fortnight 120, this week 70: the previous week had 50,
                        ' so 50 hours count. With this week at 10, the previous week had 110 and 0
                        ' hours count.
                        EffectiveHours = Math.Max(MaxHoursAllowed - PreviousWeekHours, 0D)
                        ' Keeps the result at the cap when HoursForSelectedWeek is greater than
                        ' FortnighlyHours, which makes PreviousWeekHours negative.
                        If MaxHoursAllowed <= EffectiveHours Then
                            EffectiveHours = MaxHoursAllowed
                        End If
                    End If
                End If

                ' FamilyPercentage is a whole percentage, so 85 becomes 0.85.
                Amount = (FamilyPercentage / 100) * (EffectiveHours) * SessionCharge

            Else

                ' Example: 85 percent, 10 hours this week and a charge of 12 give 0.85 × 10 × 12 =
                ' 102.
                Amount = (FamilyPercentage / 100) * HoursForSelectedWeek * SessionCharge

            End If

        End If

        Return Amount

    End Function

    ''' <summary>
    ''' Always returns two year-weeks in order: the odd week that opens the fortnight first, then
    ''' the even week after it.
    ''' </summary>
    Public Shared Function GetWeeksCycle(yearWeek As String) As List(Of String)
        Dim MonDate = clsYearWeekDates.GetMondayDateFromYW(yearWeek)

        ' Parity comes from the weeks counted on from the CCS start, Monday 2 July 2018 (an odd
        ' week), so fortnights run on across year ends. Neither the digits of yearWeek nor the week
        ' of the year can give it, as both start again at 1 each year. The count starts at
        ' Date.MinValue, a Monday an even number of weeks before, so it is never negative.
        Dim weekNumber As Integer = CInt((MonDate - Date.MinValue).TotalDays) \ 7 + 1

        Dim CycleYWs As New List(Of String)

        ' Either branch yields exactly two entries, and the given yearWeek is always one of them.
        Dim WeekCycleNumber = weekNumber Mod 2
        If WeekCycleNumber = 1 Then
            CycleYWs.Add(yearWeek)
            CycleYWs.Add(clsYearWeekDates.AddToYearWeek(yearWeek, 1))
        Else
            CycleYWs.Add(clsYearWeekDates.AddToYearWeek(yearWeek, -1))
            CycleYWs.Add(yearWeek)
        End If

        Return CycleYWs
    End Function

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL string literal; for
    ''' example it's becomes it''s.
    ''' </summary>
    Private Shared Function SqlText(value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Shared Function SqlInList(values As IEnumerable(Of String)) As String
        ' Escapes each value and joins them with ',' so the caller's surrounding (' and ') form an
        ' IN list: {"2401","2402"} gives 2401','2402, used as ('2401','2402'). An empty sequence
        ' gives an empty string, so the list becomes ('').
        Return String.Join("','", values.Select(Function(value) SqlText(value)))
    End Function

    ''' <summary>
    ''' Sums fee-generated session hours and fees (EntryType 2) plus surcharges eligible for fee
    ''' relief (EntryType 6) for the part of the fortnight up to strYearWeek, returning them through
    ''' the ByRef arguments. WeekCycleNumber comes back as 1 when strYearWeek opens its fortnight
    ''' and 0 when it closes it. The function always returns True.
    ''' </summary>
    Public Shared Function GetRemainingEligible_Hours(ByRef FortnightlyHours As Decimal, ByRef FortnightlyFees As Decimal, ByVal strYearWeek As String, ByVal ChildGUID As String, ByRef WeekCycleNumber As Integer) As Boolean

        Dim PayCycleType As Integer
        Dim StartYW, EndYW As String

        ' PayCycleType is only ever 1: the first Case assigns 1 again and the second assigns
        ' nothing, so the shift added below is always 0.
        PayCycleType = 1

        Select Case strYearWeek

            Case Is < "1927"
                PayCycleType = 1

            Case Is >= "2027", Is >= "2127", Is >= "2227"

        End Select

        '=================================================================================================
        Dim WeekCycleNumber_1_2 = If(GetWeeksCycle(strYearWeek)(0) = strYearWeek, 1, 0)

        'if the PayCycleType is set to EARLY then we need to add 1 to the week cycle because payments are made early

        WeekCycleNumber_1_2 += IIf(PayCycleType = 1, 0, 1) 'late down for early (late 17) the payment comes in 17 (not 18)

        ' A year-week that opens its fortnight (GetWeeksCycle) sums only itself. One that closes
        ' it also sums the week before. Example: "2401" covers 2352 to 2401, while "2352" covers
        ' only 2352.
        If WeekCycleNumber_1_2 = 1 Then '(weeks 1 and 3 are together)

            StartYW = strYearWeek
            EndYW = strYearWeek

        Else

            StartYW = clsYearWeekDates.AddToYearWeek(strYearWeek, -1)
            EndYW = strYearWeek

        End If

        ' A Sum over no matching rows still returns one row, holding nulls, so FirstOrDefault
        ' finds a row. FeeGenerated = -1 is the same test as FeeGenerated = True in
        ' CalculateFeeRelief, as Access stores True as -1.
        Dim drHours = Vars.gblDBConnector.GetDataTable(" Select Sum(SessionHours) as SumOfHours, Sum(Amount) as SumOfAmount From AccountTransactions  Where YearWeek Between '" & SqlText(StartYW) & "' and '" & SqlText(EndYW) & "' and EntryType = 2 and ChildGuid = '" & SqlText(ChildGUID) & "' and FeeGenerated = -1").Select().FirstOrDefault
        ' A null sum formats as an empty string, TryParse fails and sets the output to 0, so a
        ' fortnight without fees yields 0 hours and 0 fees rather than an error.
        Decimal.TryParse(String.Format("{0}", drHours("SumOfHours")), FortnightlyHours)
        Decimal.TryParse(String.Format("{0}", drHours("SumOfAmount")), FortnightlyFees)

        'only include Surcharges when calculating fee relief
        Dim drSurcharges = Vars.gblDBConnector.GetDataTable(" Select Sum(Amount) as SumOfSurcharges From AccountTransactions  Where YearWeek Between '" & SqlText(StartYW) & "' and '" & SqlText(EndYW) & "' and EntryType = 6 and ChildGuid = '" & SqlText(ChildGUID) & "' and EligibleForFeeRelief = -1").Select().FirstOrDefault
        Dim SumOfSurcharges As Decimal
        Decimal.TryParse(String.Format("{0}", drSurcharges("SumOfSurcharges")), SumOfSurcharges)
        ' Surcharges raise the fees but not the hours, so any cost per hour worked out from these
        ' two totals goes up.
        FortnightlyFees += SumOfSurcharges

        ' Set after both queries, so this ByRef output always ends as 1 or 0.
        WeekCycleNumber = WeekCycleNumber_1_2

        Return True

    End Function

#Region "Calculate Child CCS Information"


    ''' <summary>
    ''' Fills the three ByRef outputs with the child's CCS percentage, hour cap and withholding
    ''' percentage for the fortnight containing targetYearWeek. They come from the fortnight's
    ''' AccountSummary rows when both weeks are marked PaymentReceived or the fortnight ended long
    ''' enough ago, and otherwise from the child's Children record.
    ''' </summary>
    Public Shared Sub SetChildEntitlementForWeek(childGuid As String, targetYearWeek As String,
                                                 ByRef estimatedPercentage As Decimal, ByRef estimatedHours As Decimal,
                                                 ByRef withholdingPercentage As Decimal)

        ' The payment check and the AccountSummary query both cover the two weeks returned here.
        Dim weekCycleList = GetWeeksCycle(targetYearWeek)

        '--- Unless payments were received for both weeks of the cycle, a cycle ending within the last 5 weeks (35 days)
        '--- uses the entitlement stored on the child.
        If DecCheck(Vars.gblDBConnector.GetSQLValue(String.Format("Select Count(*) From AccountSummary Where CCSAttendancesStatus = '{0}' And ChildGuid = '{1}' And YearWeek In ('{2}')",
                                                                  "PaymentReceived",
                                                                  SqlText(childGuid),
                                                                  SqlInList(weekCycleList)))) <> 2 AndAlso
           Not clsYearWeekDates.IsLessOrEqualsThan(weekCycleList.Last(), Date.Today.AddDays(-35)) Then
            ' Example: with only one of the two weeks marked PaymentReceived and the second week
            ' ending last week, the count is 1 and the fortnight is recent, so the Children
            ' entitlement is used.
            GoTo RetrieveChildCCSInfoFromSubmittedOOSC
        End If


        '=======================================================================================================
        '============================================== Approved OOSC ==========================================
        '=======================================================================================================


        '--- Retrieve CCS info from the account summary of the week cycle.
        '================================================================================================================
        Dim dr = Vars.gblDBConnector.GetDataTable(String.Format("Select Max(FamilyPercentage) as FamilyPercentage, " &
                                                                "       Max(FamilyMaximumHours) as FamilyMaximumHours, " &
                                                                "       Max(IIf(FamilyWithholdingPercentage is null, 5, FamilyWithholdingPercentage)) as FamilyWithholdingPercentage " &
                                                                "From AccountSummary " &
                                                                "Where ChildGuid = '{0}' " &
                                                                "  And YearWeek In ('{1}')",
                                                                SqlText(childGuid),
                                                                SqlInList(weekCycleList))).AsEnumerable.FirstOrDefault()

        ' Max takes the larger figure when the two weeks differ. A null withholding on a row
        ' counts as 5 inside the query, but with no matching rows every aggregate comes back null.
        estimatedPercentage = DecCheck(dr?("FamilyPercentage"))
        estimatedHours = DecCheck(dr?("FamilyMaximumHours"))
        withholdingPercentage = DecCheck(dr?("FamilyWithholdingPercentage"))

        ' Keeps the AccountSummary path from falling through into the Children lookup under the
        ' label.
        Exit Sub


        '=======================================================================================================
        '====================================== CCS Entitlement and Submitted OOSC ==========================================
        '=======================================================================================================

RetrieveChildCCSInfoFromSubmittedOOSC:

        '--- Retrieve CCS info from the CCS Entitlement.
        '================================================================================================================
        Dim drv = Vars.gblDBConnector.GetDataTable(String.Format("Select ChildEstimatedHours, ChildEstimatedPercentage," &
                                                                 " IIf(ChildEntitlementWithholdingPercentage is null, 5, ChildEntitlementWithholdingPercentage) as ChildEntitlementWithholdingPercentage" &
                                                                 " From Children" &
                                                                 " Where Visible = True And ChildrenGuid = '{0}'",
                                                                 SqlText(childGuid))).AsEnumerable.FirstOrDefault()

        ' The query filters on Visible = True, so a hidden or unknown child gives no row and each
        ' output is whatever DecCheck returns for Nothing.
        estimatedPercentage = DecCheck(drv?("ChildEstimatedPercentage"))
        estimatedHours = DecCheck(drv?("ChildEstimatedHours"))
        withholdingPercentage = DecCheck(drv?("ChildEntitlementWithholdingPercentage"))

    End Sub


    ''' <summary>
    ''' Returns the hourly cap for the financial year of the week's Monday, choosing the school-age
    ''' or the non-school-age cap.
    ''' </summary>
    Public Shared Function GetMaxHourlyRate(yearWeek As String, isSchoolAge As Boolean) As Decimal
        Dim mondayDate = clsYearWeekDates.GetMondayDateFromYW(yearWeek)
        Dim finYearString = DateTimeUtils.GetFinancialYearPeriodString(mondayDate)
        If Not CCSHourlyRateCaps.ContainsKey(finYearString) Then
            ' Fixed fallback caps used when CCSHourlyRateCaps has no entry for that financial
            ' year, including when it is empty.
            Return If(isSchoolAge, 10.67, 12.2)
        End If

        Dim rateCap = CCSHourlyRateCaps(finYearString)
        Return If(isSchoolAge, rateCap.SchoolAgeCap, rateCap.NonSchoolAgeCap)
    End Function

    ''' <summary>
    ''' Recalculates and stores estimated fee relief for both weeks of the fortnight containing
    ''' targetYearWeek. The hour cap is shared by both weeks, each fee transaction is priced on its
    ''' own and gets its CCSAmountEstimated written back, and each week's total goes into one
    ''' estimated row. Returns one result per week, first week first, or an empty list with nothing
    ''' written when no visible child matches.
    ''' </summary>
    Public Shared Function CalculateFeeRelief(childGuid As String, targetYearWeek As String) As List(Of FeeReliefCalculationResult)
        Dim estimatedPercentage As Decimal = 0
        Dim estimatedHours As Decimal = 0
        Dim withholdingPercentage As Decimal = 0
        ' Runs first so the percentage, hour cap and withholding are fixed before any row is
        ' priced.
        SetChildEntitlementForWeek(childGuid, targetYearWeek, estimatedPercentage, estimatedHours, withholdingPercentage)

        '--- Check the child accessible.
        '================================================================================================================
        Dim drc = Vars.gblDBConnector.GetDataTable(String.Format("Select FamilyGuid, IsEligibleForPreSchoolHours, DoNotEstimateFeeRelief, IsSchoolAge" &
                                                                 " From Children" &
                                                                 " Where Visible = True And ChildrenGuid = '{0}'",
                                                                 SqlText(childGuid))).AsEnumerable.FirstOrDefault()

        If drc Is Nothing _
        Then Return New List(Of FeeReliefCalculationResult)

        Dim familyGuid As String = $"{drc("FamilyGuid")}"
        Dim isEligibleForPreSchoolHours = BoolCheck(drc("IsEligibleForPreSchoolHours"))
        '--- Do not calculate Fee Relief if DoNotEstimateFeeReliefGlobal is True or DoNotEstimateFeeRelief is True
        Dim canCalculateFeeRelief = Not BoolCheck(drc("DoNotEstimateFeeRelief"))
        Dim isSchoolAge As Boolean = BoolCheck(drc("IsSchoolAge"))

        ' At a preschool centre every child is priced at the school-age cap, whatever the child's
        ' own IsSchoolAge says.
        If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
            isSchoolAge = True
        End If

        Dim maxHourlyRate = GetMaxHourlyRate(targetYearWeek, isSchoolAge)

        Dim cycleWeeks = GetWeeksCycle(targetYearWeek)

        ' One row per fee-generated session transaction, with Id kept so CCSAmountEstimated can be
        ' written back to it. Null third-party and additional fee amounts count as 0, and an
        ' excursion cost counts only when its classification is CCS eligible. Ordering by week and
        ' then date sets which sessions use up the hour cap first.
        Dim getAmountPerHourByWeek_sqlCmdText = String.Format(
                                                 "Select t.Id, t.YearWeek, t.TransDate
                                       ,t.SessionHours as TotalHours
                                       ,t.Amount as TotalSessionAmount
                                       ,IIf(t.ThirdPartyAmount Is Null, 0, t.ThirdPartyAmount) as TotalThirdPartyAmount
                                       ,IIf(t.AdditionalFeeAmount Is Null, 0, t.AdditionalFeeAmount) as TotalAdditionalFeeAmount                                       
                                       ,t.PreSchoolHours as TotalPreSchoolHours
                                       ,t.CCSAmountEstimated
                                       ,(Select IIf(t.ExcursionCost is null, 0, t.ExcursionCost) as ExcursionCost
                                            From Classifications as c
                                            Where c.CCSEligible = True And c.ClassificationsGuid = t.ExcursionGuid) as TotalExcursionAmount
                                From AccountTransactions as t
                                Where t.ChildGuid = '{0}'
                                  And t.YearWeek In ('{1}')
                                  And t.EntryType = 2 
                                  And t.FeeGenerated = True
                                Order By t.YearWeek, t.TransDate", SqlText(childGuid), SqlInList(cycleWeeks))

        Dim dv2 As DataTable = Vars.gblDBConnector.GetDataTable(getAmountPerHourByWeek_sqlCmdText)
        ' A child eligible for preschool hours who has any preschool hours in the fortnight gets a
        ' cap of at least 36 hours; a higher cap is kept.
        If isEligibleForPreSchoolHours AndAlso DecCheck(dv2.Compute("SUM(TotalPreSchoolHours)", Nothing)) > 0 Then
            estimatedHours = Math.Max(estimatedHours, 36)
        End If

        ' Loads every EntryType 4 row of the fortnight, estimated or entered by hand, so rows
        ' added, changed or deleted below are saved by one Update. ID is selected so the command
        ' builder can build update and delete commands.
        Dim estimatedHeaderFieldsSql = String.Format("Select ID, Amount, IsEstimatedFeeRelief, YearWeek,
                                    CCSAmountEstimated, AccountTransactionsGuid, ChildGuid, FamilyGuid, EntryType, CentreGuid,
                                    Description, TransDate, Comments
                                    From AccountTransactions
                                    Where EntryType = 4 
                                        And YearWeek In ('{0}') 
                                        And ChildGuid = '{1}'", SqlInList(cycleWeeks), SqlText(childGuid))
        Using connection As New OleDbConnection(gblConnectionString)
            Using Adt As New OleDbDataAdapter(
                      estimatedHeaderFieldsSql,
                      connection)

                Dim cb As New OleDbCommandBuilder(Adt)
                ' OverwriteChanges makes updates and deletes match rows by key only, so a change
                ' someone else made since the Fill is overwritten.
                cb.ConflictOption = ConflictOption.OverwriteChanges


                Dim ds As New DataSet
                Adt.Fill(ds, "AccountTransactions")
                Dim allTransactions As DataTable = ds.Tables(0)

                For Each row As DataRow In allTransactions.Rows
                    ' Estimated amounts start at 0 on each run. Each week's first EntryType 4 row
                    ' is then overwritten or deleted below, while any further estimated row for
                    ' the same week keeps 0.
                    If BoolCheck(row("IsEstimatedFeeRelief")) Then row("Amount") = 0
                Next

                ' Hours used in the first week are no longer available in the second.
                Dim remainingEstimatedHours As Decimal = estimatedHours
                For Each yearWeek In cycleWeeks
                    Dim weekTransactionRows = dv2.Select($"YearWeek = '{yearWeek}' And TotalHours > 0")
                    ' Only the first EntryType 4 row of the week decides how the week is handled.
                    Dim estimateFeeRow As DataRow = allTransactions.Select($"YearWeek = '{yearWeek}'").FirstOrDefault()
                    ' A row not flagged as estimated is left untouched; the week's hours, up to
                    ' the full cap, just come off the remaining cap. Example: with a cap of 50 and
                    ' a manual row in week one over 30 session hours, 20 hours are left for week
                    ' two.
                    If estimateFeeRow IsNot Nothing AndAlso Not BoolCheck(estimateFeeRow("IsEstimatedFeeRelief")) Then 'exist Fee Relief manually which was entered by the admin.

                        '--- Deduct remaining estimated hours according to the hours in the existing manual fee relief.
                        remainingEstimatedHours -= Math.Min(weekTransactionRows.Sum(Function(row) DecCheck(row("TotalHours"))), estimatedHours)

                    ElseIf weekTransactionRows.Count = 0 OrElse Not clsCentreDetails.EstimateCCS OrElse Not canCalculateFeeRelief Then 'No transactions OR Do Not Estimate CCS for the parent OR Global Do Not Estimate CCS is True OR Do Not Estimate Fee Relief is True => Delete any Estimated CCS
                        ' Only an estimated row is removed; Delete marks it so the adapter's
                        ' Update deletes it from the table.
                        If estimateFeeRow IsNot Nothing AndAlso BoolCheck(estimateFeeRow("IsEstimatedFeeRelief")) _
                        Then estimateFeeRow.Delete()
                    Else 'Have found any transactions

                        Dim totalFeeRelief As Decimal = 0.0
                        Dim totalHoursForWeek As Decimal = 0.0

                        For Each content In weekTransactionRows
                            ' Each fee row counts only the hours the cap still allows, and pricing
                            ' stops at the first row with none left; later rows keep the
                            ' CCSAmountEstimated they were read with. Example: a cap of 36 and two
                            ' rows of 20 hours price 20 and then 16 hours.
                            Dim remainingHoursForTransactionRow = Math.Min(DecCheck(content("TotalHours")), remainingEstimatedHours)
                            If remainingHoursForTransactionRow <= 0 Then Exit For

                            Dim additionalFeeAmount As Decimal = DecCheck(content("TotalAdditionalFeeAmount"))
                            Dim excursionFeeAmount As Decimal = DecCheck(content("TotalExcursionAmount"))
                            Dim thirdPartyFeeAmount As Decimal = DecCheck(content("TotalThirdPartyAmount"))
                            ' The fee per hour adds additional fees and eligible excursion costs,
                            ' takes off the third-party share and divides by the row's full hours.
                            ' Example: 120 session + 10 additional − 10 third party over 10 hours
                            ' gives 12.
                            Dim amountPerHour As Decimal = Math.Round((DecCheck(content("TotalSessionAmount")) + additionalFeeAmount + excursionFeeAmount - thirdPartyFeeAmount) / DecCheck(content("TotalHours")), 4)
                            ' The lower of the cap and the fee per hour, times the percentage and
                            ' rounded to cents, times the counted hours, less the withholding
                            ' share. Example: 12 at 80 percent gives 9.60; over 10 hours that is
                            ' 96; 5 percent withholding leaves 91.2.
                            Dim feeRelief = Math.Round(Math.Round(Math.Round(Math.Min(maxHourlyRate, amountPerHour) * (estimatedPercentage / 100), 2) * remainingHoursForTransactionRow, 4) * (1 - withholdingPercentage / 100), 4)

                            ' Written into dv2 only; that table goes to
                            ' DatabaseUtils.UpdateTableData after the loop.
                            content("CCSAmountEstimated") = feeRelief
                            totalFeeRelief += feeRelief
                            totalHoursForWeek += remainingHoursForTransactionRow
                            remainingEstimatedHours -= remainingHoursForTransactionRow
                        Next

                        ' The week's total is cut, not rounded, to whole cents: 91.2379 becomes
                        ' 91.23.
                        totalFeeRelief = (Math.Truncate(totalFeeRelief * 100) / 100)

                        ' When the cap ran out in an earlier week the loop prices nothing, and an
                        ' estimated row with Amount 0 is still created or kept.
                        If estimateFeeRow Is Nothing Then
                            estimateFeeRow = allTransactions.NewRow()
                            estimateFeeRow("AccountTransactionsGuid") = Guid.NewGuid.ToString()
                            estimateFeeRow("YearWeek") = yearWeek
                            estimateFeeRow("ChildGuid") = childGuid
                            estimateFeeRow("FamilyGuid") = familyGuid
                            estimateFeeRow("EntryType") = CInt(EntryTypes.CCB)
                            estimateFeeRow("CentreGuid") = clsCentreDetails.CentreGUID
                            estimateFeeRow("Description") = " ** Estimated Fee Relief"
                            estimateFeeRow("IsEstimatedFeeRelief") = True
                            ' Dated on the Sunday, six days after the week's Monday.
                            estimateFeeRow("TransDate") = clsYearWeekDates.GetMondayDateFromYW(yearWeek).AddDays(6)

                            allTransactions.Rows.Add(estimateFeeRow)
                        End If

                        estimateFeeRow("Amount") = totalFeeRelief
                        estimateFeeRow("Description") = " ** Estimated Fee Relief"
                        ' Mid keeps the first 50 characters of this text, which records the hours
                        ' priced this week, the cap still left, the percentage, the full cap and
                        ' the week.
                        estimateFeeRow("Comments") = Mid($"HrEstm{totalHoursForWeek} WkHr{remainingEstimatedHours} C%{estimatedPercentage} CHr{estimatedHours} W{yearWeek}", 1, 50)
                    End If
                Next

                ' Saves inserts, amount changes and deletions in one call. AcceptChanges then
                ' drops deleted rows from the table, so the result lookup below no longer finds
                ' them.
                Adt.Update(ds, "AccountTransactions")
                allTransactions.AcceptChanges()

                ' Removes the computed columns, leaving only Id, YearWeek, TransDate and
                ' CCSAmountEstimated in the table passed to DatabaseUtils.UpdateTableData.
                dv2.Columns.Remove("TotalHours")
                dv2.Columns.Remove("TotalSessionAmount")
                dv2.Columns.Remove("TotalThirdPartyAmount")
                dv2.Columns.Remove("TotalAdditionalFeeAmount")
                dv2.Columns.Remove("TotalPreSchoolHours")
                dv2.Columns.Remove("TotalExcursionAmount")

                DatabaseUtils.UpdateTableData(dv2, "AccountTransactions", Nothing)

                ' Always two results in GetWeeksCycle order. A week whose first row was entered by
                ' hand reports that row's Amount, and a week with no row left reports DecCheck of
                ' Nothing.
                Return cycleWeeks.Select(
                    Function(yearWeek)
                        Dim row = allTransactions.Select($"YearWeek = '{yearWeek}'").FirstOrDefault()
                        Dim result As New FeeReliefCalculationResult() With {.YearWeek = yearWeek, .ChildGuid = childGuid, .FamilyGuid = familyGuid, .Amount = DecCheck(row?("Amount"))}
                        Return result
                    End Function).ToList()

            End Using
        End Using
    End Function
    ''' <summary>
    ''' Private variant that groups fee rows by week and transaction date and prices each group,
    ''' adding surcharges and taking off credits that are eligible for fee relief. It writes no
    ''' CCSAmountEstimated back to fee rows and, unlike CalculateFeeRelief, keeps the child's own
    ''' IsSchoolAge at a preschool centre.
    ''' </summary>
    Private Shared Function CalculateFeeRelief_v1(childGuid As String, targetYearWeek As String) As List(Of FeeReliefCalculationResult)
        Dim estimatedPercentage As Decimal = 0
        Dim estimatedHours As Decimal = 0
        Dim withholdingPercentage As Decimal = 0
        SetChildEntitlementForWeek(childGuid, targetYearWeek, estimatedPercentage, estimatedHours, withholdingPercentage)

        '--- Check the child accessible.
        '================================================================================================================
        Dim drc = Vars.gblDBConnector.GetDataTable(String.Format("Select FamilyGuid, IsEligibleForPreSchoolHours, DoNotEstimateFeeRelief, IsSchoolAge" &
                                                                 " From Children" &
                                                                 " Where Visible = True And ChildrenGuid = '{0}'",
                                                                 SqlText(childGuid))).AsEnumerable.FirstOrDefault()

        If drc Is Nothing _
        Then Return New List(Of FeeReliefCalculationResult)

        Dim familyGuid As String = $"{drc("FamilyGuid")}"
        Dim isEligibleForPreSchoolHours = BoolCheck(drc("IsEligibleForPreSchoolHours"))
        '--- Do not calculate Fee Relief if DoNotEstimateFeeReliefGlobal is True or DoNotEstimateFeeRelief is True
        Dim canCalculateFeeRelief = Not BoolCheck(drc("DoNotEstimateFeeRelief"))
        Dim isSchoolAge As Boolean = BoolCheck(drc("IsSchoolAge"))
        Dim maxHourlyRate = GetMaxHourlyRate(targetYearWeek, isSchoolAge)

        Dim cycleWeeks = GetWeeksCycle(targetYearWeek)

        '--- Get all Fee Transactions.
        Dim getAmountPerHourByWeek_sqlCmdText = String.Format(
                                                 "Select t.YearWeek, t.TransDate
                                       ,SUM(t.SessionHours) as TotalHours
                                       ,SUM(IIf(t.EntryType = 2, t.Amount, 0)) as TotalSessionAmount
                                       ,SUM(IIf(t.EntryType = 2, t.ThirdPartyAmount, 0)) as TotalThirdPartyAmount
                                       ,SUM(IIf(t.EntryType = 6 And t.EligibleForFeeRelief = True, t.Amount, 0)) as TotalSurchargeAmount
                                       ,SUM(IIf(t.EntryType = 7 And t.EligibleForFeeRelief = True, t.Amount, 0)) as TotalCreditAmount
                                       ,SUM(IIf(exc.ExcursionCost Is Null, 0, exc.ExcursionCost)) as TotalExcursionAmount
                                       ,SUM(IIf(t.EntryType = 2, t.PreSchoolHours, 0)) as TotalPreSchoolHours
                                From AccountTransactions as t
                                Left Join (Select t.AccountTransactionsGuid, t.ExcursionCost
                                        From Classifications as c
                                            Inner Join AccountTransactions as t On c.ClassificationsGuid = t.ExcursionGuid
                                        Where c.CCSEligible = True) as exc On exc.AccountTransactionsGuid = t.AccountTransactionsGuid
                                Where t.ChildGuid = '{0}'
                                  And t.YearWeek In ('{1}')
                                  And ((t.EntryType = 2 And t.FeeGenerated = True) Or t.EntryType In (6, 7))
                                Group By t.YearWeek, t.TransDate", SqlText(childGuid), SqlInList(cycleWeeks))

        Dim dv2 As DataTable = Vars.gblDBConnector.GetDataTable(getAmountPerHourByWeek_sqlCmdText)
        ' Same minimum of 36 hours as in CalculateFeeRelief.
        If isEligibleForPreSchoolHours AndAlso DecCheck(dv2.Compute("SUM(TotalPreSchoolHours)", Nothing)) > 0 Then
            estimatedHours = Math.Max(estimatedHours, 36)
        End If

        Using connection As New OleDbConnection(gblConnectionString)
            ' Select * loads every column of the fortnight's EntryType 4 rows, from which the
            ' command builder builds insert, update and delete commands.
            Using Adt As New OleDbDataAdapter(
                          $"Select * From AccountTransactions Where EntryType = 4 And YearWeek In ('{SqlInList(cycleWeeks)}') And ChildGuid = '{SqlText(childGuid)}'",
                          connection)

                Dim cb As New OleDbCommandBuilder(Adt)
                cb.ConflictOption = ConflictOption.OverwriteChanges


                Dim ds As New DataSet
                Adt.Fill(ds, "AccountTransactions")
                Dim allTransactions As DataTable = ds.Tables(0)

                For Each row As DataRow In allTransactions.Rows
                    If BoolCheck(row("IsEstimatedFeeRelief")) Then row("Amount") = 0
                Next

                Dim remainingEstimatedHours As Decimal = estimatedHours
                For Each yearWeek In cycleWeeks
                    ' Each row is one transaction date of the week, so the cap is shared out per
                    ' date rather than per transaction.
                    Dim weekTransactionRows = dv2.Select($"YearWeek = '{yearWeek}' And TotalHours > 0")
                    Dim estimateFeeRow As DataRow = allTransactions.Select($"YearWeek = '{yearWeek}'").FirstOrDefault()
                    If estimateFeeRow IsNot Nothing AndAlso Not BoolCheck(estimateFeeRow("IsEstimatedFeeRelief")) Then 'exist Fee Relief manually which was entered by the admin.

                        '--- Deduct remaining estimated hours according to the hours in the existing manual fee relief.
                        remainingEstimatedHours -= Math.Min(weekTransactionRows.Sum(Function(row) DecCheck(row("TotalHours"))), estimatedHours)

                    ElseIf weekTransactionRows.Count = 0 OrElse Not clsCentreDetails.EstimateCCS OrElse Not canCalculateFeeRelief Then 'No transactions OR Do Not Estimate CCS for the parent OR Global Do Not Estimate CCS is True OR Do Not Estimate Fee Relief is True => Delete any Estimated CCS
                        If estimateFeeRow IsNot Nothing AndAlso BoolCheck(estimateFeeRow("IsEstimatedFeeRelief")) _
                        Then estimateFeeRow.Delete()
                    Else 'Have found any transactions

                        Dim totalFeeRelief As Decimal = 0.0
                        Dim totalHoursForWeek As Decimal = 0.0

                        For Each content In weekTransactionRows
                            Dim remainingHoursForTransactionRow = Math.Min(DecCheck(content("TotalHours")), remainingEstimatedHours)
                            If remainingHoursForTransactionRow <= 0 Then Exit For

                            Dim surchargeAmount As Decimal = DecCheck(content("TotalSurchargeAmount"))
                            Dim excursionFeeAmount As Decimal = DecCheck(content("TotalExcursionAmount"))
                            Dim thirdPartyFeeAmount As Decimal = DecCheck(content("TotalThirdPartyAmount"))
                            Dim creditAmount As Decimal = DecCheck(content("TotalCreditAmount"))
                            ' The divisor here is the hours counted against the cap for this
                            ' group, not its full TotalHours.
                            Dim amountPerHour As Decimal = Math.Round((DecCheck(content("TotalSessionAmount")) + surchargeAmount + excursionFeeAmount - thirdPartyFeeAmount - creditAmount) / remainingHoursForTransactionRow, 4)
                            '                        eg: (TotalSessionAmount + Surchcharges + Excursions - ThirdPartyCosts - Credits)/(TotalHours) = AmountPerHour
                            '                        eg: (        100      +        20    +       10    -        20     -      10     )/(1)       =    100.00    
                            Dim amountPerHour_OfWeekCycle = Math.Round(Math.Round(Math.Min(maxHourlyRate, amountPerHour) * (estimatedPercentage / 100), 2) * remainingHoursForTransactionRow, 4)
                            ' Withholding comes off each group before it is added to the week's
                            ' total.
                            totalFeeRelief += Math.Round(amountPerHour_OfWeekCycle * (1 - withholdingPercentage / 100), 4)

                            totalHoursForWeek += remainingHoursForTransactionRow
                            remainingEstimatedHours -= remainingHoursForTransactionRow
                        Next

                        totalFeeRelief = (Math.Truncate(totalFeeRelief * 100) / 100)

                        If estimateFeeRow Is Nothing Then
                            estimateFeeRow = allTransactions.NewRow()
                            estimateFeeRow("AccountTransactionsGuid") = Guid.NewGuid.ToString()
                            estimateFeeRow("YearWeek") = yearWeek
                            estimateFeeRow("ChildGuid") = childGuid
                            estimateFeeRow("FamilyGuid") = familyGuid
                            estimateFeeRow("EntryType") = CInt(EntryTypes.CCB)
                            estimateFeeRow("CentreGuid") = clsCentreDetails.CentreGUID
                            estimateFeeRow("Description") = " ** Estimated Fee Relief"
                            estimateFeeRow("IsEstimatedFeeRelief") = True
                            estimateFeeRow("TransDate") = clsYearWeekDates.GetMondayDateFromYW(yearWeek).AddDays(6)

                            allTransactions.Rows.Add(estimateFeeRow)
                        End If

                        estimateFeeRow("Amount") = totalFeeRelief
                        estimateFeeRow("Description") = " ** Estimated Fee Relief"
                        estimateFeeRow("Comments") = Mid($"HrEstm{totalHoursForWeek} WkHr{remainingEstimatedHours} C%{estimatedPercentage} CHr{estimatedHours} W{yearWeek}", 1, 50)
                    End If
                Next

                ' Saves the fortnight's estimated rows; nothing is written back to the grouped fee
                ' rows.
                Adt.Update(ds, "AccountTransactions")
                allTransactions.AcceptChanges()

                Return cycleWeeks.Select(
                    Function(yearWeek)
                        Dim row = allTransactions.Select($"YearWeek = '{yearWeek}'").FirstOrDefault()
                        Dim result As New FeeReliefCalculationResult() With {.YearWeek = yearWeek, .ChildGuid = childGuid, .FamilyGuid = familyGuid, .Amount = DecCheck(row?("Amount"))}
                        Return result
                    End Function).ToList()

            End Using
        End Using
    End Function
#End Region

    ''' <summary>
    ''' Replaces every estimated EntryType 4 row whose YearWeek, compared as text, is at or before
    ''' the year-week of the date 14 days ago with a zero-amount do-not-estimate row, then
    ''' recalculates and summarises each affected child week.
    ''' </summary>
    Public Shared Sub DeleteOldEstimatedTransactions()
        Dim targetYearWeek As String = clsYearWeekDates.GetYWFromDate(Date.Today.AddDays(-14))
        Dim oldTransactionsTable = Vars.gblDBConnector.GetDataTable($"Select ChildGuid, FamilyGuid, YearWeek From AccountTransactions
                                            Where EntryType = 4
                                              And IsEstimatedFeeRelief = true
                                              And YearWeek <= '{targetYearWeek}'")
        For Each row As DataRow In oldTransactionsTable.Rows
            Dim childGuid = $"{row("ChildGuid")}"
            Dim familyGuid = $"{row("FamilyGuid")}"
            Dim yw = $"{row("YearWeek")}"
            ' One call per returned row; the description carries today's date as
            ' day/month/two-digit year.
            AddRecordToNotEstimateFeeRelief(childGuid, familyGuid, yw, $"(Auto Generated) No payments received til date ({Date.Today:dd/MM/yy}).")
        Next
    End Sub

    ''' <summary>
    ''' Deletes the child's estimated CCB rows for the week and adds one CCB row with Amount 0,
    ''' IsEstimatedFeeRelief False and the given description. When shouldSummariseAccount is True,
    ''' fee relief for the fortnight is recalculated and the account is summarised for that week.
    ''' </summary>
    Public Shared Sub AddRecordToNotEstimateFeeRelief(childGuid As String, familyGuid As String, yearWeek As String, description As String, Optional shouldSummariseAccount As Boolean = True)
        Dim transactionsTable = Vars.gblDBConnector.GetDataTable(String.Format("Select * From AccountTransactions Where EntryType = {0} And ChildGuid = '{1}' And YearWeek = '{2}' And IsEstimatedFeeRelief = True", CInt(EntryTypes.CCB), SqlText(childGuid), SqlText(yearWeek)))
        For Each row In transactionsTable.Rows
            CType(row, DataRow).Delete()
        Next
        'Create Do Not Estimate Fee Relief row to indicate not to generate fee relief at all
        Dim feeReliefOn As DataRow = transactionsTable.NewRow()
        feeReliefOn("AccountTransactionsGuid") = Guid.NewGuid.ToString()
        feeReliefOn("YearWeek") = yearWeek
        feeReliefOn("ChildGuid") = childGuid
        feeReliefOn("FamilyGuid") = familyGuid
        feeReliefOn("EntryType") = CInt(EntryTypes.CCB)
        feeReliefOn("CentreGuid") = clsCentreDetails.CentreGUID
        feeReliefOn("TransDate") = clsYearWeekDates.GetMondayDateFromYW(yearWeek).AddDays(6)
        feeReliefOn("ModifiedBy") = clsCentreDetails.KMLoginFullName
        feeReliefOn("ModifiedOn") = DateTime.Now
        ' With the flag False, CalculateFeeRelief treats any such row it loads as entered by hand:
        ' it keeps the row, leaves its Amount at 0 and only takes that week's hours off the cap.
        feeReliefOn("IsEstimatedFeeRelief") = False
        feeReliefOn("Description") = description
        feeReliefOn("Amount") = 0D
        feeReliefOn("GeneralReference") = "(Do Not Estimate Fee Relief)"
        transactionsTable.Rows.Add(feeReliefOn)
        ' The deletions and the new row are passed together in one call.
        DatabaseUtils.UpdateTableData(transactionsTable, "AccountTransactions", Nothing)
        If shouldSummariseAccount Then
            ' Runs after the rows are passed to UpdateTableData and before the account is
            ' summarised.
            CalculateFeeRelief(childGuid, yearWeek)
            Dim accGen As New AccountFeeGenerator
            accGen.SummariseAccount(childGuid, familyGuid, yearWeek)
        End If
    End Sub

End Class
