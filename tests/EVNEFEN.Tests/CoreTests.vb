''' <summary>
''' The year-week calendar the whole program counts in, and the weekly CCB account sums.
''' </summary>
Public Class CoreTests

    <Fact>
    Public Sub WeekRunsMondayToSundayFromTheYearsFirstMonday()
        ' The CCS started on Monday 2 July 2018, week 27 of 2018.
        Assert.Equal("02/07/2018 - 08/07/2018", clsYearWeekDates.GetStartEndDatesForYearWeek("1827", "dd/MM/yyyy", False))
        ' The screens' own GetMondayDateFromYW agrees, in its listed years and after them.
        Assert.Equal(#1/7/2019#, modDateRoutines.GetMondayDateFromYW("1901"))
        Assert.Equal(#1/6/2025#, modDateRoutines.GetMondayDateFromYW("2501"))
        ' The first Monday of 2026 is 5 January. Week 49 starts 48 weeks (336 days) later, on
        ' Monday 7 December.
        Assert.Equal(#12/7/2026#, modDateRoutines.GetMondayDateFromYW("2649"))
    End Sub

    <Fact>
    Public Sub NextAndPreviousWeekCrossTheYearEnd()
        ' 2024 has 53 weeks (its last Monday is 30 December), 2025 has 52.
        Assert.Equal("2453", clsYearWeekDates.AddToYearWeek("2452", 1))
        ' Week 2453 is the last week of 2024, so the next week is expected to be 2501 and not
        ' 2454.
        Assert.Equal("2501", DataEntryGenerator.GetNextYearWeek("2453"))
        Assert.Equal("2453", clsYearWeekDates.GetPreviousYW("2501"))
        ' 2025 has no week 53, because a 53rd Monday would fall on 5 January 2026, which is 2026's
        ' first Monday. So adding one week to 2552 gives 2601.
        Assert.Equal("2601", clsYearWeekDates.AddToYearWeek("2552", 1))
        ' From 2451 the steps go to 2452, 2453, 2501, 2502 and 2503, which is five steps. The
        ' count is the distance between the weeks, not an inclusive count, which would be six.
        Assert.Equal(5, clsYearWeekDates.CountNumberOfWeeks("2451", "2503"))
    End Sub

    <Fact>
    Public Sub DateBelongsToTheWeekOfItsMonday()
        ' Sunday 5 January 2025 still belongs to the last week of 2024.
        Assert.Equal("2453", clsYearWeekDates.GetYWFromDate(#1/5/2025#))
        ' Monday 6 January is 2025's first Monday, so that date opens week 2501 and not an earlier
        ' one.
        Assert.Equal("2501", clsYearWeekDates.GetYWFromDate(#1/6/2025#))
        ' Sunday 12 January 2025 falls in week 2501 (Monday 6 to Sunday 12). With an offset of -1
        ' the expected answer is the week before, 2453, which crosses the year end.
        Assert.Equal("2453", clsYearWeekDates.getYearWeekNumber(#1/12/2025#, -1))
    End Sub

    <Fact>
    Public Sub OnlyWeeksTheYearHasAreValid()
        Assert.True(clsYearWeekDates.ValidateYearWeek("2453"))
        ' 2025 has 52 weeks, so a week 53 is rejected.
        Assert.False(clsYearWeekDates.ValidateYearWeek("2553"))
        ' Week numbers start at 1, so week zero is rejected.
        Assert.False(clsYearWeekDates.ValidateYearWeek("2500"))
        ' The value has five characters, so it is rejected even though its first four make a valid
        ' week.
        Assert.False(clsYearWeekDates.ValidateYearWeek("25011"))
        ' The array form rejects the whole set when any one element is bad, even though the first
        ' element is valid.
        Assert.False(clsYearWeekDates.ValidateYearWeek({"2501", "25x1"}))
    End Sub

    ''' <summary>
    ''' Fee relief fortnights run on from the CCS start (Monday 2 July 2018) across year ends: the last
    ''' week of 2023 and the first of 2024, a year that starts on a Monday, make one fortnight, and so
    ''' do the last week of 2024 (its 53rd) and the week before it.
    ''' </summary>
    <Fact>
    Public Sub FortnightsRunOnAcrossTheYearEnd()
        Assert.Equal({"1827", "1828"}, clsCCSCalculator.GetWeeksCycle("1827"))
        ' From Monday 2 July 2018 to Monday 1 January 2024 is 2009 days, or 287 weeks. That odd
        ' count makes 2401 the second week of its fortnight, paired with 2352 (Monday 25 December
        ' 2023).
        Assert.Equal({"2352", "2401"}, clsCCSCalculator.GetWeeksCycle("2401"))
        TestDatabase.Create()
        Dim child = Guid.NewGuid().ToString(), hours, fees As Decimal, cycleWeek As Integer
        ' Week 2452 starts 338 weeks after 2 July 2018. That even count makes it the first week of
        ' a fortnight that 2453 closes.
        For Each yw In {"2452", "2453"}
            TestDatabase.Insert("AccountTransactions", "ChildGuid", child, "YearWeek", yw, "EntryType", 2, "FeeGenerated", True, "SessionHours", 5D, "Amount", 50D)
        Next
        ' hours and fees start at zero and come back filled through the arguments.
        clsCCSCalculator.GetRemainingEligible_Hours(hours, fees, "2453", child, cycleWeek)
        ' Two weeks of 5 hours and 50 in fees give 10 hours and 100 for the fortnight, with
        ' cycleWeek expected to be 0.
        Assert.Equal("10 100 0", $"{hours:0.##} {fees:0.##} {cycleWeek}")
    End Sub

    <Fact>
    Public Sub PaymentDueIsFeesLessFeeReliefPerTypeOfCare()
        Dim summary As New DataTable
        ' Each type of care has its own set of the same column names, suffixed with nothing, BSC,
        ' ASC or VAC. All columns are Decimal.
        For Each care In {"", "BSC", "ASC", "VAC"}
            For Each column In {"WeeklyFee", "SurchargesCCBYes", "SurchargesCCBNo", "ExcursionsCCBYes", "ExcursionsCCBNo", "CreditsCCBYes",
                                "CreditsCCBNo", "CCBAmount", "CCBSpecial", "JetAmount", "CCRAmount", "AmountDue"}
                summary.Columns.Add(column & care, GetType(Decimal))
            Next
        Next
        Dim row As DataRow = summary.NewRow()
        ' Columns that are not set stay DBNull.
        row("WeeklyFee") = 100D : row("SurchargesCCBYes") = 10D : row("CreditsCCBNo") = 5D
        row("CCBAmount") = 60D : row("CCRAmount") = 10D
        row("WeeklyFeeASC") = 40D : row("ExcursionsCCBYesASC") = 12D : row("JetAmountASC") = 20D
        modCCBCalc.CalculatePaymentDue(row)
        ' 100 fee + 10 surcharge − 5 credit − 60 CCB − 10 CCR = 35.
        Assert.Equal(35D, row("AmountDue"))
        ' ASC: 40 fee + 12 excursion − 20 JetAmount = 32.
        Assert.Equal(32D, row("AmountDueASC"))
        ' BSC has no values at all, so null columns are expected to count as zero.
        Assert.Equal(0D, row("AmountDueBSC"))
    End Sub

    <Fact>
    Public Sub EstimatedFeeReliefIsWrittenAsTheWeeksTransactionsOnce()
        TestDatabase.Create()
        ' The pre-CCS columns of Transactions that a converted database holds.
        For Each col In {("ChildID", ColType.Long), ("FamilyID", ColType.Long), ("EntryType", ColType.Long), ("TOC", ColType.Long),
                         ("Amount", ColType.Currency), ("TransDate", ColType.Date), ("ChgDate", ColType.Date),
                         ("Description", ColType.Text), ("CCBApprovalID", ColType.Text), ("AttendanceID", ColType.Text)}
            ' Text fields are made 50 long and every other type gets 0.
            gblDBConnector.AddField(col.Item1, "Transactions", col.Item2, False, If(col.Item2 = ColType.Text, 50, 0), False, False, False)
        Next
        clsCentreDetails.ServiceCCBApprovalIDLDC = "LDC-1"
        Dim summary As New DataTable
        ' Columns.Add without a type makes String columns, so the amounts below are held as text.
        For Each column In {"YearWeek", "ChildID", "FamilyID", "AttendanceID", "CCBAmount", "JetAmount", "CCRAmount"}
            summary.Columns.Add(column)
        Next
        ' Week 2649 runs from Monday 7 to Sunday 13 December 2026. The expected TransDate is that
        ' Sunday.
        Dim week As DataRow = summary.Rows.Add("2649", 7, 3, "", 60D, 0D, 10D)
        modCCBCalc.CreateFeeReliefTransactions(week, "LDC")
        ' The second call with a changed CCB amount is expected to replace the first call's row
        ' rather than add another, so only 50 remains.
        week("CCBAmount") = 50D
        modCCBCalc.CreateFeeReliefTransactions(week, "LDC")
        ' Once CCMS has paid the week its payments stand; the estimate is left alone.
        week("AttendanceID") = "A-1" : week("CCBAmount") = 99D
        ' Once AttendanceID is set, the 99 must not be written.
        modCCBCalc.CreateFeeReliefTransactions(week, "LDC")

        Dim rows = gblDBConnector.GetDataTable("Select EntryType, Amount, TransDate, CCBApprovalID, TOC From Transactions Where ChildID = 7 And YearWeek = '2649' Order By EntryType")
        ' Only two rows are expected, for the CCB amount 50 and the CCR amount 10; the zero
        ' JetAmount writes none. The approval ID comes from ServiceCCBApprovalIDLDC and TOC is 0.
        Assert.Equal({"4:50:13/12/2026:LDC-1:0", "9:10:13/12/2026:LDC-1:0"},
                     rows.AsEnumerable().Select(Function(r) $"{r("EntryType")}:{CDec(r("Amount")):0.##}:{CDate(r("TransDate")):dd/MM/yyyy}:{r("CCBApprovalID")}:{r("TOC")}").ToArray())
    End Sub

    ''' <summary>Two ISS sessions of a child on one day (CCMS attendance sync) each get their own account row and hours.</summary>
    <Fact>
    Public Sub EachIssSessionOfADayGetsItsOwnTransaction()
        TestDatabase.Create()
        Dim sessions As New DataTable
        For Each column In {"SessionStartTime", "SessionEndTime", "SessionHours", "ChildsID", "FamilyID", "FaCSIAEnrolmentID", "FaCSIAAttendanceID", "CCBApprovalID",
                            "SessionDate", "SessionType", "JFASession", "AdditionalAbsenceReason", "AttendanceStatus", "ServiceProviderSessionReference"}
            sessions.Columns.Add(column, If(column = "SessionDate", GetType(Date), GetType(String)))
        Next
        ' SessionHours is written as hours and minutes, so "002:00" means 2 hours and "003:30"
        ' means 3.5 hours.
        sessions.Rows.Add("7/12/2026 8:00:00 AM", "7/12/2026 10:00:00 AM", "002:00", 7, 3, "E-1", "A-1", "LDC-1", #12/7/2026#, "ISS Regular Hrs", "N", "", "Processed", "S-1")
        sessions.Rows.Add("7/12/2026 2:00:00 PM", "7/12/2026 5:30:00 PM", "003:30", 7, 3, "E-1", "A-1", "LDC-1", #12/7/2026#, "ISS Regular Hrs", "N", "", "Processed", "S-2")
        ' The sync method is Private Shared, so reflection needs the NonPublic and Static binding
        ' flags to reach it.
        Dim sync = GetType(modCCBCalc).GetMethod("SyncChildsAccountWithISSSessions", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        ' The second pass must find the rows made by the first and not add more, so the assertion
        ' expects two rows and not four.
        For pass = 1 To 2
            sync.Invoke(Nothing, {sessions.Select(), "2650", 0, "LDC", 7L})
        Next
        Dim rows = gblDBConnector.GetDataTable("Select Arrival, Hours From Transactions Where ChildID = 7 Order By Arrival")
        ' Each session keeps its own row, with its own arrival time and hours, ordered by Arrival.
        Assert.Equal({"08:00 2", "14:00 3.5"}, rows.AsEnumerable().Select(Function(r) $"{CDate(r("Arrival")):HH:mm} {CDec(r("Hours")):0.##}").ToArray())
    End Sub

    ''' <summary>A child's morning and separate afternoon session of one day (CCMS attendance sync) are both charged on the day's row.</summary>
    <Fact>
    Public Sub MorningAndAfternoonSessionsOfADayAreBothCharged()
        TestDatabase.Create()
        Dim sessions As New DataTable
        For Each column In {"SessionStartTime", "SessionEndTime", "SessionHours", "FeeCharged", "ChildsID", "FamilyID", "FaCSIAEnrolmentID", "FaCSIAAttendanceID", "CCBApprovalID",
                            "SessionDate", "SessionType", "JFASession", "AdditionalAbsenceReason", "AttendanceStatus", "ServiceProviderSessionReference"}
            sessions.Columns.Add(column, If(column = "SessionDate", GetType(Date), GetType(String)))
        Next
        sessions.Rows.Add("7/12/2026 8:00:00 AM", "7/12/2026 10:00:00 AM", "002:00", "50", 7, 3, "E-1", "A-1", "LDC-1", #12/7/2026#, "Standard", "N", "", "Processed", "S-1")
        sessions.Rows.Add("7/12/2026 2:00:00 PM", "7/12/2026 5:30:00 PM", "003:30", "70", 7, 3, "E-1", "A-1", "LDC-1", #12/7/2026#, "Standard", "N", "", "Processed", "S-2")
        Dim sync = GetType(modCCBCalc).GetMethod("SyncChildsAccountWithSessions", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
        For pass = 1 To 2
            sync.Invoke(Nothing, {sessions.Select(), "2650", 0, "LDC", 7L})
        Next
        Dim rows = gblDBConnector.GetDataTable("Select Arrival, Hours, Amount From Transactions Where ChildID = 7")
        ' A single row is expected for the day: the earlier arrival, 08:00; hours 2 + 3.5 = 5.5;
        ' amount 50 + 70 = 120. A second pass leaves it unchanged.
        Assert.Equal({"08:00 5.5 120"}, rows.AsEnumerable().Select(Function(r) $"{CDate(r("Arrival")):HH:mm} {CDec(r("Hours")):0.##} {CDec(r("Amount")):0.##}").ToArray())
    End Sub

    ''' <summary>
    ''' libc's readlink resolves a /proc/self/fd entry to the path it points at, so this check works
    ''' only on Linux.
    ''' </summary>
    <Runtime.InteropServices.DllImport("libc")>
    Private Shared Function readlink(path As String, buffer As Byte(), size As Integer) As Integer
    End Function

    ''' <summary>The children screen's estimate of a week's account values leaves no handle open on the database.</summary>
    <Fact>
    Public Sub EstimatedAccountValuesLeaveNoConnectionOpen()
        ' target is a 4096-byte buffer (indexes 0 to 4095) that receives each link's path.
        Dim database = TestDatabase.Create(), target(4095) As Byte
        ' readlink returns the number of bytes it wrote, or -1 on failure, and adds no terminator.
        ' The count bounds the decode, and Math.Max turns a failure into an empty string that
        ' never matches the database path.
        Dim openOnDatabase = Function() Directory.GetFiles("/proc/self/fd").Count(Function(fd) Text.Encoding.UTF8.GetString(target, 0, Math.Max(0, readlink(fd, target, target.Length))) = database)
        TestDatabase.Insert("Children", "ChildrenGuid", Guid.NewGuid().ToString(), "NominatedCCBHours", 30D)
        Dim before = openOnDatabase()
        ' Max(ID) picks the child just inserted, whose 30 nominated hours are expected back as its
        ' maximum eligible hours.
        Assert.Equal(30D, modCCSCalc.GetEstimatedAccountValues("2650", CLng(gblDBConnector.GetSQLValue("Select Max(ID) From Children")), 0).MaxEligleHours)
        ' An unchanged count means every handle the estimate opened on the database file was
        ' closed again.
        Assert.Equal(before, openOnDatabase())
    End Sub

End Class
