' Produces subsidy entitlement statements and keeps local copies of CCS session data that those
' statements can be built from. Synchronise refreshes child entitlements, then weekly session
' subsidies, then per-session care rows into CCSSessionSubsidies and CCSSessionCareSummary. When
' BCP support is enabled, it then overwrites the affected weeks with zero-subsidy rows built from
' fee transactions. GenerateSubsidyEntitlementByChildGuid reads those local tables, together with
' account and payment data, into a SubsidyEntitlement, and GenerateReportDocumentOffline renders
' it. GenerateReportDocument builds the same kind of entitlement by querying the CCS clients live
' for each enrolment. The three client fields are shared by every method and are set up when an
' instance is created.
Imports Autofac
Imports KindyManager.Reports
Imports KindyManager.Reports.Entities
Imports VALLANOR.CCS.Client
Imports MigraDocCore.DocumentObjectModel

Public Class CCSReportHelpers

    ''' <summary>
    ''' Expand paths sent with every session-report query, so that each report comes back with its
    ''' sessions of care, their attendances and other subsidies, and its statuses. SyncCareSummary
    ''' and GenerateReportDocument read SessionOfCares, Attendances and OtherSubsidies from these
    ''' reports.
    ''' </summary>
    Private ReadOnly SessionReportExpandOptions As String() = {
        "SessionOfCares/Attendances",
        "SessionOfCares/OtherSubsidies",
        "SessionOfCares",
        "Statuses"
        }

    ''' <summary>
    ''' Resolved from Bootstrap.Container in the field initialiser. The container must therefore be
    ''' built before this class is instantiated, or construction fails.
    ''' </summary>
    Private ReadOnly SessionReportClient As SessionReportsClient = Bootstrap.Container.Resolve(Of SessionReportsClient)
    Private ReadOnly SessionSubsidyClient As SessionSubsidiesClient = Bootstrap.Container.Resolve(Of SessionSubsidiesClient)
    Private ReadOnly EntitlementClient As New CCSEntitlementClient()

    ''' <summary>
    ''' Lookup table that the sync methods use to map a CCS EnrolmentId to a local ChildGuid and
    ''' back. Only visible children whose enrolment is not flagged IsInactiveInKm are included.
    ''' Callers take the first matching row, so a child with several such enrolments is found
    ''' through whichever row comes first.
    ''' </summary>
    Private Function GetChildrenEnrolments() As DataTable
        Return gblDBConnector.GetDataTable("Select e.EnrolmentId, e.ChildGuid, c.Surname + ', ' + c.FirstName as ChildName, e.IsInactiveInKm
                    From CCSEnrolments as e
	                    Inner Join Children as c On e.ChildGuid = c.ChildrenGuid
                    Where c.Visible = True And e.IsInactiveInKm = False")
    End Function
    ''' <summary>
    ''' Doubles every single quote so that the value can sit inside a quoted literal in SQL, in
    ''' DataTable.Select filters and in the session-report filter. For example, O'Neil becomes
    ''' O''Neil. Nothing is turned into an empty string instead of throwing.
    ''' </summary>
    Private Shared Function EscapeQuotes(value As String) As String
        Return If(value, String.Empty).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns one row per requested child guid, carrying that child's enrolment details. The Left
    ''' Join keeps a child that has no enrolment, with empty enrolment columns. Because rows are
    ''' ordered by OccurrenceNumber descending, the row kept for each child is the first one
    ''' returned, which is the enrolment with the highest OccurrenceNumber.
    ''' </summary>
    Private Function GetChildrenByChildGuid(children As List(Of String)) As DataTable
        Dim dtKM As DataTable
        dtKM = gblDBConnector.GetDataTable(String.Format(" Select c.Surname + ', ' + c.FirstName as KMChildName, c.FamilyGuid, c.ChildrenGuid,
        c.CRN, e.EnrolmentId, e.AbsenceCount, e.OccurrenceNumber
 From Children as c
 Left Join CCSEnrolments as e On c.childrenGuid = e.childGuid
 Where c.Visible = True And c.ChildrenGuid in ('{0}')
 Order By e.OccurrenceNumber Desc", String.Join("','", children.Select(Function(c) EscapeQuotes(c)))))

        'Remove duplicated rows
        Dim accessedChildrens As New List(Of String)
        ' Keeps the first row seen for each ChildrenGuid and marks every later row for the same
        ' child as Deleted. Given the sort order, the later rows are the ones with lower
        ' OccurrenceNumber.
        For Each rowEnrolment As DataRow In dtKM.Rows
            Dim childguid = $"{rowEnrolment("ChildrenGuid")}"
            If Not accessedChildrens.Contains(childguid) Then
                accessedChildrens.Add(childguid)
            Else
                rowEnrolment.Delete()
            End If
        Next
        ' Removes the rows marked Deleted from Rows. Without this call they would stay in the
        ' table, and reading their fields in the caller throws.
        dtKM.AcceptChanges()
        Return dtKM
    End Function

    ''' <summary>
    ''' Builds the statement data only from local tables: children, family, account transactions,
    ''' the synced CCS session tables and CCSPayments. It does not call the CCS service, so the
    ''' figures are only as current as the last Synchronise. The reportOptions decide whether
    ''' account transactions and the entitlement sections are filled.
    ''' </summary>
    Public Function GenerateSubsidyEntitlementByChildGuid(childGuids As List(Of String), yearWeekStart As String,
                                                         yearWeekEnd As String, reportOptions As SubsidyReport.SubsidyReportOptions) As KindyManager.Reports.Entities.SubsidyEntitlement
        Dim startDate As Date = clsYearWeekDates.GetMondayDateFromYW(yearWeekStart)
        ' The period runs from the Monday of the start year-week to the Sunday of the end
        ' year-week (Monday plus 6 days), so that both weeks are fully covered.
        Dim endDate As Date = clsYearWeekDates.GetMondayDateFromYW(yearWeekEnd).AddDays(6)
        ' Takes the second hyphen-separated part of the financial year string for the start date.
        ' It is later compared with CCSPayments.FiscalYear.
        Dim accountingYear As String = DateTimeUtils.GetFinancialYearPeriodString(startDate).Split("-")(1)
        ' Element 0 is used as the first year-week of the financial year and element 1 as its last
        ' year-week in the year-to-date fee query.
        Dim financialPeriod As String() = clsYearWeekDates.GetFinancialYearPeriodAsYearWeek(startDate)

        Dim dtKM As DataTable = GetChildrenByChildGuid(childGuids)
        ' Thrown when none of the guids matches a visible child, so a statement is never produced
        ' without children.
        If dtKM.Rows.Count = 0 Then Throw New InvalidOperationException("No children found on KindyManager for enrolment(s). It might be deleted.")

        ' Guardian and address come from the family of the first child row only. Top 1 keeps a
        ' single row, and the Left Join on Classifications leaves suburb, state and post code
        ' blank when the family has no suburb set.
        Dim dtGuardian As DataTable = gblDBConnector.GetDataTable($"Select top 1 f.GuardiansSurname + ', ' + f.GuardiansFirstname as GuardianName, f.GuardiansStreet,
                    c.Name as Suburb, c.Text1 as State, c.Text2 as PostCode, f.BPayReferenceNumber
                From Families as f
                Left Join Classifications as c On f.GuardiansSuburbGuid = c.ClassificationsGuid
            Where f.FamilyGuid = '{dtKM.Rows(0)("FamilyGuid")}'")

        If dtGuardian.Rows.Count = 0 Then Throw New InvalidOperationException("No guardian found on KindyManager for enrolment(s). It might be deleted.")

        Dim subsidyEntitlement As New KindyManager.Reports.Entities.SubsidyEntitlement

        ' An empty signatory name is stored as Nothing rather than an empty string. The signature
        ' path is trimmed only when it is set.
        subsidyEntitlement.Statement = New EntitlementStatement With {
            .PublishedOn = Today(),
            .StartDate = startDate,
            .EndDate = endDate,
            .SignaturePath = clsCentreDetails.SigPath?.Trim(),
            .SignatureName = If(String.IsNullOrEmpty(clsCentreDetails.SignatoryName), Nothing, clsCentreDetails.SignatoryName)
        }

        Dim rowGuardian As DataRow = dtGuardian.Rows(0)
        ' AddressLine2 joins suburb, post code and state with spaces. Trim removes the leading or
        ' trailing space left when the first or last part is blank, but a double space inside the
        ' line remains.
        subsidyEntitlement.Guardian = New GuardianDetails With {
            .Name = $"{rowGuardian("GuardianName")}",
            .AddressLine1 = $"{rowGuardian("GuardiansStreet")}",
            .AddressLine2 = $"{rowGuardian("Suburb")} {rowGuardian("PostCode")} {rowGuardian("State")}".Trim,
            .BPayNumber = $"{rowGuardian("BPayReferenceNumber")}"
        }
        ' One ChildDetails per deduplicated child row. A child with no enrolment gets an empty
        ' EnrolmentId, and its year-to-date absence count comes from the stored AbsenceCount
        ' through NumCheck.
        subsidyEntitlement.Children = dtKM.AsEnumerable().Select(Function(enrolment) New ChildDetails With {
            .Id = Guid.Parse($"{enrolment("ChildrenGuid")}"),
            .CRN = $"{enrolment("CRN")}",
            .EnrolmentId = $"{enrolment("EnrolmentId")}",
            .Name = $"{enrolment("KMChildName")}",
            .AbsenceCountYearToDate = NumCheck(enrolment("AbsenceCount"))
            }).ToList

        ' Account data is loaded when either account section is requested.
        ' GetTransactionsFromChildren is an iterator, so ToList runs all of its balance and
        ' transaction queries here.
        If reportOptions.PrintAccountSummary OrElse reportOptions.PrintAccountTransactions Then
            subsidyEntitlement.AccountTransactions = GetTransactionsFromChildren(subsidyEntitlement.Children, subsidyEntitlement.Statement.StartDate,
                                                                             subsidyEntitlement.Statement.EndDate).ToList()
            subsidyEntitlement.AccountTransactionSummary.StatementMessage = clsCentreDetails.StatementMessage
        End If

        If reportOptions.PrintStatementOfEntitlement Then
            ' Blank enrolment ids, such as those of children without an enrolment, are dropped
            ' before the IN lists are built.
            Dim enrolmentIds As List(Of String) = subsidyEntitlement.Children.Select(Function(c) c.EnrolmentId).Where(Function(e) Not String.IsNullOrWhiteSpace(e)).ToList()
            'Update entitlement from local database if they exist
            Dim dtSessionCareSummary = gblDBConnector.GetDataTable($"Select * From CCSSessionCareSummary Where EnrolmentId In ('{String.Join("','", enrolmentIds.Select(Function(e) EscapeQuotes(e)))}') And CareDate >= #{startDate:yyyy-MM-dd}# And CareDate <= #{endDate:yyyy-MM-dd}#")
            ' Subsidy rows are filtered on ReportStartDate, the week start, while care rows are
            ' filtered on CareDate. Both use Access-style #yyyy-MM-dd# literals and escape each
            ' id.
            Dim dtSessionSubsidy = gblDBConnector.GetDataTable($"Select * From CCSSessionSubsidies Where EnrolmentId In ('{String.Join("','", enrolmentIds.Select(Function(e) EscapeQuotes(e)))}') And ReportStartDate >= #{startDate:yyyy-MM-dd}# And ReportStartDate <= #{endDate:yyyy-MM-dd}#")
            ' Each stored weekly subsidy row produces one SubsidySummary, and then the care rows
            ' with the same EnrolmentId and YearWeek. Care rows for a week that has no subsidy row
            ' are therefore never reported.
            For Each rowSessionSubsidy As DataRow In dtSessionSubsidy.Rows
                Dim enrolmentId = $"{rowSessionSubsidy("EnrolmentId")}"
                Dim childId = $"{rowSessionSubsidy("ChildId")}"
                Dim yearWeek = $"{rowSessionSubsidy("YearWeek")}"

                ' CCS and ACCS totals pass through Utils.Truncate with 2 decimals. BCP-generated
                ' weeks carry 0 in every amount column.
                Dim sSummary = New SubsidySummary With {
                    .WeekStart = DateCheck(rowSessionSubsidy("ReportStartDate")),
                    .ChildId = Guid.Parse(childId),
                    .SubsidisedHours = DecCheck(rowSessionSubsidy("SubsidisedHours")),
                    .ActualFeeCharged = DecCheck(rowSessionSubsidy("FeeChargedByService")),
                    .HoursCharged = DecCheck(rowSessionSubsidy("HoursInCare")),
                    .ChildCareSubsidyAmount = Utils.Truncate(DecCheck(rowSessionSubsidy("TotalCCSAmount")), 2),
                    .AdditionalCCSAmount = Utils.Truncate(DecCheck(rowSessionSubsidy("TotalACCSAmount")), 2)
                    }
                subsidyEntitlement.SubsidiesSummary.Add(sSummary)

                For Each rowSessionCareSummary As DataRow In dtSessionCareSummary.Select($"EnrolmentId = '{enrolmentId}' And YearWeek = '{yearWeek}'")
                    Dim careDate = DateCheck(rowSessionCareSummary("CareDate"))
                    Dim hoursInSession = DecCheck(rowSessionCareSummary("SessionHours"))
                    Dim usualFee = DecCheck(rowSessionCareSummary("UsualFee"))
                    Dim actualFee = DecCheck(rowSessionCareSummary("ActualFeeCharged"))
                    Dim isAbsent = BoolCheck(rowSessionCareSummary("IsAbsent"))
                    Dim sessionStart = $"{rowSessionCareSummary("SessionStart")}"
                    Dim sessionEnd = $"{rowSessionCareSummary("SessionEnd")}"
                    Dim timeIn = $"{rowSessionCareSummary("TimeIn")}"
                    Dim timeOut = $"{rowSessionCareSummary("TimeOut")}"
                    Dim totalCCSAmount = DecCheck(rowSessionCareSummary("CCSAmount"))
                    Dim totalACCSAmount = DecCheck(rowSessionCareSummary("ACCSAmount"))
                    Dim sessionDescription = $"{rowSessionCareSummary("SessionDescription")}"
                    ' The description shown is the text before the first "@", so "Long Day@abc"
                    ' displays as "Long Day". HourlySessionFee divides the actual fee by the
                    ' session hours, for example 120 / 8 = 15. ActualFeeLessSubsidyPaid is, for
                    ' example, 120 - 80 CCS - 10 ACCS = 30.
                    Dim sSessionSummary = New SessionSummary With {
                        .Description = sessionDescription.Split("@").FirstOrDefault(),
                        .Date = careDate,
                        .ChildId = Guid.Parse(childId),
                        .SessionHours = DecCheck(hoursInSession),
                        .UsualFee = usualFee,
                        .ActualFeeCharged = actualFee,
                        .HourlySessionFee = .ActualFeeCharged / .SessionHours,
                        .ChildCareSubsidyAmount = DecCheck(totalCCSAmount),
                        .AdditionalCCSAmount = DecCheck(totalACCSAmount),
                        .ActualFeeLessSubsidyPaid = .ActualFeeCharged - .ChildCareSubsidyAmount - .AdditionalCCSAmount
                    }


                    subsidyEntitlement.SessionsSummary.Add(sSessionSummary)

                    ' Session start and end are stored as text and parsed back into hours by
                    ' CCSHelpers.ParseHours.
                    Dim sSummaryCare = New CareSummary With {
                        .ChildId = Guid.Parse(childId),
                        .Date = sSessionSummary.Date,
                        .IsAbsent = isAbsent,
                        .SessionStart = CCSHelpers.ParseHours(sessionStart),
                        .SessionEnd = CCSHelpers.ParseHours(sessionEnd)
                    }

                    ' Sign-in and sign-out times are set only for sessions the child attended.
                    ' Absent sessions keep the CareSummary defaults for TimeIn and TimeOut.
                    If Not isAbsent Then
                        sSummaryCare.TimeIn = CCSHelpers.ParseHours(timeIn)
                        sSummaryCare.TimeOut = CCSHelpers.ParseHours(timeOut)
                    End If

                    subsidyEntitlement.CareSummary.Add(sSummaryCare)
                Next
            Next

            'group absences by child
            subsidyEntitlement.Absences = subsidyEntitlement.CareSummary.GroupBy(Function(s) s.ChildId).
                                            Select(Function(s) New AbsencesSummary With {
                                                                                   .ChildId = s.Key,
                                                                                   .AbsencesForStatementPeriod = s.Where(Function(ss) ss.IsAbsent).Count
                                                                               }).ToList()

            'Calculate year to date summary from accounts
            For Each child As ChildDetails In subsidyEntitlement.Children
                Dim sSummaryToDate As New SubsidySummaryYearToDate With {
                    .ChildId = child.Id
                    }
                ' Year-to-date fees are summed from AccountSummary. The range starts at the first
                ' year-week of the financial year and ends at the smaller of the year's last week
                ' and the year-week of the date seven days ago, so the current week is left out.
                Dim query = "Select Sum(WeeklyFee) as ActualFeesCharged
                                                        From AccountSummary
                                                        Where YearWeek between '{0}' 
                                                            and '{1}'
                                                        And ChildGuid = '{2}'"
                Dim sqlQuery = String.Format(query, financialPeriod(0), clsYearWeekDates.Min(financialPeriod(1), clsYearWeekDates.GetYWFromDate(Date.Today.AddDays(-7))), child.Id)

                sSummaryToDate.ActualFeeCharged = DecCheck(gblDBConnector.GetSQLValue(sqlQuery))

                Dim dtPayments As DataTable = gblDBConnector.GetDataTable($"Select MainTransactionCode, Sum(Amount) as Amount
                                                            From CCSPayments
                                                            Where EnrolmentId = '{EscapeQuotes(child.EnrolmentId)}'
                                                             And FiscalYear = '{accountingYear}'
                                                            Group By MainTransactionCode")
                ' Payment totals are grouped by MainTransactionCode. Z401 sets CCSPaid, Z402 sets
                ' ACCSPaid, and any other code is ignored, which leaves those fields at their
                ' defaults when no payment exists.
                For Each rowPayment As DataRow In dtPayments.Rows
                    Select Case $"{rowPayment("MainTransactionCode")}"
                        Case "Z401"
                            sSummaryToDate.CCSPaid = DecCheck(rowPayment("Amount"))
                        Case "Z402"
                            sSummaryToDate.ACCSPaid = DecCheck(rowPayment("Amount"))
                    End Select
                Next

                subsidyEntitlement.SubsidiesYearToDate.Add(sSummaryToDate)
            Next
        End If


        Return subsidyEntitlement
    End Function

    ''' <summary>
    ''' Not an Async function: the entitlement is built synchronously and then wrapped in a
    ''' completed task. Exceptions from the lookups are therefore thrown directly to the caller and
    ''' are not carried inside the returned task.
    ''' </summary>
    Public Function GenerateReportDocumentOffline(children As List(Of String), yearWeekStart As String, yearWeekEnd As String, reportOptions As SubsidyReport.SubsidyReportOptions) As Task(Of Document)
        Dim subsidyEntitlement = GenerateSubsidyEntitlementByChildGuid(children, yearWeekStart, yearWeekEnd, reportOptions)
        Dim centreDetails = GetCentreDetails()

        Return Task.FromResult(SubsidyReport.SubsidyEntitlementGenerator.GenerateDocument(subsidyEntitlement, centreDetails, reportOptions))
    End Function

    ''' <summary>
    ''' Maps the centre settings onto the report's CentreDetails. AddressLine2 is trimmed the same
    ''' way as the guardian address.
    ''' </summary>
    Public Function GetCentreDetails() As CentreDetails
        Return New CentreDetails With {
            .Name = clsCentreDetails.CentreName,
            .ContactNumber = clsCentreDetails.Phone,
            .LogoFullPath = clsCentreDetails.StatementLogoPath,
            .ProviderId = clsCentreDetails.CCSProviderId,
            .ServiceId = clsCentreDetails.CCSServiceID,
            .ServiceABN = clsCentreDetails.CentreABN,
            .AddressLine1 = clsCentreDetails.Street,
            .AddressLine2 = $"{clsCentreDetails.Suburb} {clsCentreDetails.PostCode} {clsCentreDetails.State}".Trim
        }
    End Function

    ''' <summary>
    ''' Extra Sundry record raised when a transaction row carries a third-party amount. It reuses
    ''' the row's date, week and child, and takes the organisation or person name as its
    ''' description.
    ''' </summary>
    Private Function CreateThirdPartyRecord(row As DataRow) As AccountTransactionRecord
        Return New AccountTransactionRecord With {
            .YearWeek = $"{row("YearWeek")}",
            .Date = DateCheck(row("TransDate")),
            .ChildId = Guid.Parse($"{row("ChildGuid")}"),
            .Description = $"{row("ThirdPartyName")}",
            .Amount = DecCheck(row("ThirdPartyAmount")),
            .Type = AccountTransactionType.Sundry
        }
    End Function

    ''' <summary>
    ''' Extra Excursion record raised when a transaction row carries an excursion cost. The
    ''' description is the excursion classification's name.
    ''' </summary>
    Private Function CreateExcursionRecord(row As DataRow) As AccountTransactionRecord
        Return New AccountTransactionRecord With {
            .YearWeek = $"{row("YearWeek")}",
            .Date = DateCheck(row("TransDate")),
            .ChildId = Guid.Parse($"{row("ChildGuid")}"),
            .Description = $"{row("ExcursionName")}",
            .Amount = DecCheck(row("ExcursionCost")),
            .Type = AccountTransactionType.Excursion
        }
    End Function

    ''' <summary>
    ''' Fallback year-to-date absence count, used when CCS returns no entitlement for the child. It
    ''' counts absent session transactions (EntryType 2) that have an attendance upload date, within
    ''' the current fiscal year up to last week. This range is based on today, not on the statement
    ''' period.
    ''' </summary>
    Private Function GetAbsenceCountFromTransactions(childGuid As String) As Integer
        Dim accountingYear As String() = clsYearWeekDates.GetCurrentFiscalYearPeriodAsYearWeek()

        Dim absenceCount As Object = gblDBConnector.GetSQLValue($"Select Count(*) From AccountTransactions 
                Where EntryType = 2 
                 And Absent = True
                 And LatestAttendanceUploadToGovDate Is Not Null
                 And YearWeek between '{accountingYear(0)}'
                     and '{clsYearWeekDates.Min(accountingYear(1), clsYearWeekDates.GetYWFromDate(Date.Today.AddDays(-7)))}'
                 And ChildGuid = '{childGuid}'")
        Return NumCheck(absenceCount)
    End Function

    ''' <summary>
    ''' Builds the session-report filter expression. serviceID is always included, enrolmentID only
    ''' when one is given, and the week-start date range is inclusive at both ends. Passing Nothing,
    ''' as SyncCareSummary does, returns reports for every enrolment of the service.
    ''' </summary>
    Private Function GenerateSessionReportFilter(enrolmentId As String, startDate As Date, endDate As Date) As String
        Dim filters As New List(Of String)
        filters.Add($"serviceID eq '{clsCentreDetails.CCSServiceID}'")

        If Not String.IsNullOrWhiteSpace(enrolmentId) Then
            filters.Add($"enrolmentID eq '{EscapeQuotes(enrolmentId)}'")
        End If

        filters.Add($"(sessionReportStartDate ge '{startDate:yyyy-MM-dd}' and sessionReportStartDate le '{endDate:yyyy-MM-dd}')")
        Return String.Join(" and ", filters)
    End Function

    ''' <summary>
    ''' For each child and week that has BCP session fee transactions, replaces that week's stored
    ''' subsidy and care rows with rows built from the transactions, with all fees and subsidies set
    ''' to 0. It runs after the CCS sync, so these rows override synced data for the same weeks. All
    ''' work is synchronous.
    ''' </summary>
    Private Function GenerateBCPEntitlementsFromTransactionsAsync(dtChildrenEnrolments As DataTable,
                                                                 startDate As Date, endDate As Date,
                                                                 progressUpdate As Action(Of String)) As Task
        Dim dtSessionSubsidy As DataTable
        Dim dtSessionCareSummary As DataTable
        Dim dtSessionTransactions As DataTable

        dtSessionSubsidy = gblDBConnector.GetDataTable($"Select * From CCSSessionSubsidies Where ReportStartDate >= #{startDate:yyyy-MM-dd}# and ReportStartDate <= #{endDate:yyyy-MM-dd}#")
        ' Care rows are loaded up to six days past endDate, matching the range SyncCareSummary
        ' works on. Subsidy rows and transactions stop at endDate.
        dtSessionCareSummary = gblDBConnector.GetDataTable($"Select * From CCSSessionCareSummary Where CareDate >= #{startDate:yyyy-MM-dd}# and CareDate <= #{endDate.AddDays(6):yyyy-MM-dd}#")

        ' Only session entries (EntryType 2) with FeeGenerated set and the BCP payment support
        ' type as their additional fee are selected.
        dtSessionTransactions = gblDBConnector.GetDataTable($"
                    Select ChildGuid, YearWeek, TransDate, Description
                            ,EntryGuid, SessionHours, Absent
                            ,SessionTimeIn, SessionTimeOut
                            ,SignedTimeIn, SignedTimeOut
                    From AccountTransactions
                    Where EntryType = 2 
                        And FeeGenerated = True
                        And AdditionalFeeGuid = '{ClassificationsManager.GetBcpPaymentSupportTypeId()}'
                        And TransDate >= #{startDate:yyyy-MM-dd}# 
                        and TransDate <= #{endDate:yyyy-MM-dd}#")

        'Add entitlements from BCP transactions
        Dim groupedSessions = dtSessionTransactions.AsEnumerable.GroupBy(Function(row) $"{row("ChildGuid")}@{row("YearWeek")}")
        ' Transactions are grouped by the key "childGuid@yearWeek", and the key is split back into
        ' its two parts so that each group becomes one week for one child.
        For Each groupedSession In groupedSessions
            Dim info As String() = groupedSession.Key.Split("@")
            Dim childGuid As String = info(0)
            Dim yearWeek As String = info(1)

            Dim dtStart As Date = clsYearWeekDates.GetMondayDateFromYW(yearWeek)

            ' Null-conditional indexing yields Nothing when the child has no active enrolment. The
            ' interpolated string is then empty, and that child's weeks are skipped.
            Dim enrolmentId = dtChildrenEnrolments.Select($"ChildGuid = '{childGuid}'").FirstOrDefault?("EnrolmentId")
            If Not String.IsNullOrEmpty($"{enrolmentId}") Then
                ' Existing subsidy and care rows for this enrolment and week are marked Deleted
                ' before the save, so that only the rebuilt rows remain for the week.
                For Each row In dtSessionSubsidy.Select($"EnrolmentId = '{enrolmentId}' And YearWeek = '{yearWeek}'")
                    row.Delete()
                Next
                For Each row In dtSessionCareSummary.Select($"EnrolmentId = '{enrolmentId}' And YearWeek = '{yearWeek}'")
                    row.Delete()
                Next


                Dim rowSessionSubsidy As DataRow
                Dim rowSessionCareSummary As DataRow

                ' One weekly subsidy row with zero hours, fee and subsidy amounts. ReportStartDate
                ' is the Monday of the year-week.
                rowSessionSubsidy = dtSessionSubsidy.NewRow
                rowSessionSubsidy("ChildId") = childGuid
                rowSessionSubsidy("EnrolmentId") = enrolmentId
                rowSessionSubsidy("YearWeek") = yearWeek
                rowSessionSubsidy("ReportStartDate") = dtStart
                rowSessionSubsidy("SubsidisedHours") = 0
                rowSessionSubsidy("FeeChargedByService") = 0
                rowSessionSubsidy("HoursInCare") = 0
                rowSessionSubsidy("TotalCCSAmount") = 0
                rowSessionSubsidy("TotalACCSAmount") = 0
                rowSessionSubsidy("UpdatedOn") = Date.Now
                dtSessionSubsidy.Rows.Add(rowSessionSubsidy)

                ' One care row per transaction. Times are written as HH:mm:ss strings, the same
                ' form the statement later parses with CCSHelpers.ParseHours. Fees and subsidy
                ' amounts are zero.
                For Each transaction As DataRow In groupedSession
                    Dim careDate As Date = transaction("TransDate")
                    rowSessionCareSummary = dtSessionCareSummary.NewRow
                    rowSessionCareSummary("ChildId") = childGuid
                    rowSessionCareSummary("EnrolmentId") = enrolmentId
                    rowSessionCareSummary("YearWeek") = yearWeek
                    rowSessionCareSummary("CareDate") = careDate
                    rowSessionCareSummary("SessionDescription") = $"{transaction("Description")}"
                    rowSessionCareSummary("SessionId") = $"{transaction("EntryGuid")}"
                    rowSessionCareSummary("SessionHours") = DecCheck(transaction("SessionHours"))
                    rowSessionCareSummary("UsualFee") = 0
                    rowSessionCareSummary("ActualFeeCharged") = 0
                    rowSessionCareSummary("IsAbsent") = BoolCheck(transaction("Absent"))
                    rowSessionCareSummary("SessionStart") = $"{transaction("SessionTimeIn"):HH:mm:ss}"
                    rowSessionCareSummary("SessionEnd") = $"{transaction("SessionTimeOut"):HH:mm:ss}"
                    rowSessionCareSummary("CCSAmountService") = 0
                    rowSessionCareSummary("ACCSAmountService") = 0
                    rowSessionCareSummary("CCSAmountIndividual") = 0
                    rowSessionCareSummary("ACCSAmountIndividual") = 0
                    rowSessionCareSummary("CCSAmount") = 0
                    rowSessionCareSummary("ACCSAmount") = 0
                    rowSessionCareSummary("TimeIn") = $"{transaction("SignedTimeIn"):HH:mm:ss}"
                    rowSessionCareSummary("TimeOut") = $"{transaction("SignedTimeOut"):HH:mm:ss}"
                    rowSessionCareSummary("UpdatedOn") = Date.Now
                    dtSessionCareSummary.Rows.Add(rowSessionCareSummary)
                Next
            End If
        Next

        ' The weekly subsidy table is saved before the care summary table.
        DatabaseUtils.UpdateTableData(dtSessionSubsidy, "CCSSessionSubsidies", Nothing)
        DatabaseUtils.UpdateTableData(dtSessionCareSummary, "CCSSessionCareSummary", Nothing)
        ' Returns an already completed task because all the work above is done synchronously.
        Return Task.CompletedTask
    End Function



    ''' <summary>
    ''' Fetches session subsidies for all enrolments from startDate up to the Monday of endDate's
    ''' week, and writes one weekly row per enrolment and week into CCSSessionSubsidies. The
    ''' deduplicated list is returned so that SyncCareSummary can read per-session entitlements
    ''' without fetching them again.
    ''' </summary>
    Private Async Function SyncSessionSubsidies(dtChildrenEnrolments As DataTable, startDate As Date, endDate As Date, progressUpdate As Action(Of String)) As Task(Of IList(Of VALLANOR.CCS.Client.Entities.SessionSubsidies.SessionSubsidy))
        progressUpdate("Fetching latest session subsidies")
        Dim subsidies = Await SessionSubsidyClient.GetSessionSubsidiesAsync(Nothing, startDate, DateTimeUtils.GetMondayFromWeek(endDate))
        'Remove duplicates subsidies
        Dim subsidiesLatest = subsidies.GroupBy(Function(s) $"{s.EnrolmentId}#{s.SessionReportStartDate}").
                Select(Function(ss) ss.OrderByDescending(Function(d) d.InitialSubmittedDateTime).First()).ToList()

        ' Local rows are loaded for the same range as the fetch, so deleting and re-adding rows
        ' below only touches weeks inside it.
        Dim dtSessionSubsidy As DataTable = gblDBConnector.GetDataTable($"Select * From CCSSessionSubsidies Where ReportStartDate >= #{startDate:yyyy-MM-dd}# and ReportStartDate <= #{endDate:yyyy-MM-dd}#")

        For Each subsidy As VALLANOR.CCS.Client.Entities.SessionSubsidies.SessionSubsidy In subsidiesLatest
            Dim dtStart As Date = subsidy.SessionReportStartDate
            ' The local YearWeek is derived from the report's start date and is the key used to
            ' find existing rows.
            Dim yearWeek As String = clsYearWeekDates.GetYWFromDate(dtStart)

            ' The enrolment is mapped to a local child through the enrolment lookup table.
            ' Enrolments with no active visible child are reported through progressUpdate and
            ' skipped.
            Dim rowChild As DataRow = dtChildrenEnrolments.Select($"EnrolmentId = '{EscapeQuotes(subsidy.EnrolmentId)}'").FirstOrDefault()

            If rowChild Is Nothing Then
                progressUpdate($"Could not find child for enrolment {subsidy.EnrolmentId}.")
                Continue For
            End If

            ' Local rows for this enrolment and week are deleted after the child lookup. An
            ' enrolment with no active child here keeps its stored row.
            For Each existingRow In dtSessionSubsidy.Select($"EnrolmentId = '{EscapeQuotes(subsidy.EnrolmentId)}' And YearWeek = '{yearWeek}'")
                existingRow.Delete()
            Next

            progressUpdate($"Sync session of care for {subsidy.EnrolmentId} {yearWeek}")

            ' The new row is attached to the table first and then filled. Every subsidy in the
            ' fetched range ends up with exactly one fresh row.
            Dim row As DataRow = dtSessionSubsidy.NewRow
            dtSessionSubsidy.Rows.Add(row)

            row("ChildId") = rowChild("ChildGuid")
            row("EnrolmentId") = subsidy.EnrolmentId
            row("YearWeek") = yearWeek
            row("ReportStartDate") = dtStart
            row("SubsidisedHours") = subsidy.WeeklySubsidisedHours
            row("FeeChargedByService") = subsidy.WeeklyFeeChargedByService
            row("HoursInCare") = subsidy.WeeklyHoursInCare
            ' Totals sum every CCS (or ACCS) entitlement across all sessions of care, whoever the
            ' recipient is. Utils.Truncate is then applied with 2 decimals.
            row("TotalCCSAmount") = Utils.Truncate(subsidy.SessionOfCares.SelectMany(Function(s) s.Entitlements).Where(Function(e) e.Type = "CCS").Sum(Function(e) e.Amount), 2)
            row("TotalACCSAmount") = Utils.Truncate(subsidy.SessionOfCares.SelectMany(Function(s) s.Entitlements).Where(Function(e) e.Type = "ACCS").Sum(Function(e) e.Amount), 2)
            row("UpdatedOn") = Date.Now

        Next

        progressUpdate("Saving changes")
        ' A single save writes both the deleted and the new rows for the whole range.
        DatabaseUtils.UpdateTableData(dtSessionSubsidy, "CCSSessionSubsidies", Nothing)
        Return subsidiesLatest
    End Function
    ''' <summary>
    ''' Rebuilds CCSSessionCareSummary for each enrolment that has session reports in the range. All
    ''' of the enrolment's local care rows in the range are deleted, and one row is added per
    ''' session of care. Entitlement amounts come from the matching session of care in the subsidies
    ''' passed in, which must be the deduplicated list from SyncSessionSubsidies.
    ''' </summary>
    Private Async Function SyncCareSummary(dtChildrenEnrolments As DataTable, sessionSubsidies As IList(Of VALLANOR.CCS.Client.Entities.SessionSubsidies.SessionSubsidy), startDate As Date, endDate As Date, progressUpdate As Action(Of String)) As Task
        progressUpdate("Fetching latest session reports")
        Dim sessionReports = Await SessionReportClient.GetSessionReportsGenericFilterAsync(GenerateSessionReportFilter(Nothing, startDate, DateTimeUtils.GetMondayFromWeek(endDate)), Nothing, SessionReportExpandOptions)

        ' Care rows are loaded from startDate to six days past endDate, and the same range bounds
        ' the delete below.
        Dim dtSessionCareSummary As DataTable = gblDBConnector.GetDataTable($"Select * From CCSSessionCareSummary Where CareDate >= #{startDate:yyyy-MM-dd}# and CareDate <= #{endDate.AddDays(6):yyyy-MM-dd}#")


        Dim sessionReportsByEnrolment = sessionReports.GroupBy(Function(e) e.EnrolmentId)
        For Each enrolmentReports In sessionReportsByEnrolment
            Dim enrolmentId = enrolmentReports.Key

            Dim rowChild As DataRow = dtChildrenEnrolments.Select($"EnrolmentId = '{EscapeQuotes(enrolmentId)}'").FirstOrDefault()

            If rowChild Is Nothing Then
                progressUpdate($"Could not find child for enrolment {enrolmentId}.")
                Continue For
            End If

            For Each row In dtSessionCareSummary.Select($"EnrolmentId = '{EscapeQuotes(enrolmentId)}' And CareDate >= #{startDate:yyyy-MM-dd}# and CareDate <= #{endDate.AddDays(6):yyyy-MM-dd}#")
                row.Delete()
            Next

            ' Subsidies are narrowed to this enrolment once, rather than once per session of care.
            Dim sessionSubsidiesByEnrolment = sessionSubsidies.Where(Function(e) e.EnrolmentId = enrolmentId).ToList()
            For Each sessionReportCareDate In enrolmentReports.SelectMany(Function(r) r.SessionOfCares)
                'find a entitlement
                Dim careDate As Date = sessionReportCareDate.Date
                ' The care date is mapped to its year-week and that week's Monday. The Monday has
                ' to equal a subsidy's SessionReportStartDate for the subsidy to match.
                Dim yearWeek As String = clsYearWeekDates.GetYWFromDate(careDate)
                Dim weekStart As Date = clsYearWeekDates.GetMondayDateFromYW(yearWeek)

                Dim row As DataRow = dtSessionCareSummary.NewRow

                progressUpdate($"Sync session of care for {enrolmentId} {yearWeek} {careDate}")

                ' A subsidy session of care matches when both its date and its start time are
                ' equal. Without a match, all four entitlement amounts become 0.
                Dim sessionSubsidyCareDate = sessionSubsidiesByEnrolment.Where(Function(s) s.SessionReportStartDate = weekStart).SelectMany(Function(s1) s1.SessionOfCares).FirstOrDefault(Function(s) s.Date = sessionReportCareDate.Date AndAlso s.StartTime = sessionReportCareDate.StartTime)
                row("ChildId") = rowChild("ChildGuid")
                row("EnrolmentId") = enrolmentId
                row("YearWeek") = yearWeek
                row("CareDate") = careDate
                row("SessionDescription") = sessionReportCareDate.SessionFeeDescription
                ' The full fee description is kept, and SessionId is the text after its last "@".
                ' For example, "Long Day@abc" gives SessionId "abc".
                row("SessionId") = sessionReportCareDate.SessionFeeDescription?.Split("@").LastOrDefault()
                row("SessionHours") = CCSHelpers.CalculateHours(sessionReportCareDate.StartTime, sessionReportCareDate.EndTime).TotalHours
                row("UsualFee") = sessionReportCareDate.AmountCharged
                ' ActualFeeCharged adds every other-subsidy charge to the session charge. For
                ' example, 100 + 20 gives 120, while UsualFee stays 100.
                row("ActualFeeCharged") = sessionReportCareDate.AmountCharged + sessionReportCareDate.OtherSubsidies.Sum(Function(o) o.AmountCharged)
                row("IsAbsent") = sessionReportCareDate.IsChildAbsent
                row("SessionStart") = sessionReportCareDate.StartTime
                row("SessionEnd") = sessionReportCareDate.EndTime

                ' Entitlements are split by Type and by Recipient, matching "SERVIC" and "INDIVI"
                ' exactly. CCSAmount and ACCSAmount add the two recipients together, so CCS of 50
                ' to SERVIC and 5 to INDIVI gives CCSAmount 55. Entitlements with any other
                ' recipient value are not counted in these columns.
                Dim ccsAmountService = If(sessionSubsidyCareDate Is Nothing, 0, sessionSubsidyCareDate.Entitlements.Where(Function(s) s.Type = "CCS" AndAlso s.Recipient = "SERVIC").Sum(Function(s) s.Amount))
                Dim accsAmountService = If(sessionSubsidyCareDate Is Nothing, 0, sessionSubsidyCareDate.Entitlements.Where(Function(s) s.Type = "ACCS" AndAlso s.Recipient = "SERVIC").Sum(Function(s) s.Amount))
                Dim ccsAmountIndividual = If(sessionSubsidyCareDate Is Nothing, 0, sessionSubsidyCareDate.Entitlements.Where(Function(s) s.Type = "CCS" AndAlso s.Recipient = "INDIVI").Sum(Function(s) s.Amount))
                Dim accsAmountIndividual = If(sessionSubsidyCareDate Is Nothing, 0, sessionSubsidyCareDate.Entitlements.Where(Function(s) s.Type = "ACCS" AndAlso s.Recipient = "INDIVI").Sum(Function(s) s.Amount))
                row("CCSAmountService") = ccsAmountService
                row("ACCSAmountService") = accsAmountService
                row("CCSAmountIndividual") = ccsAmountIndividual
                row("ACCSAmountIndividual") = accsAmountIndividual
                row("CCSAmount") = ccsAmountService + ccsAmountIndividual
                row("ACCSAmount") = accsAmountService + accsAmountIndividual

                ' With no attendances, TimeIn and TimeOut are left unset on the new row.
                If sessionReportCareDate.Attendances.Any Then
                    'Only store the fist Time In/Out
                    row("TimeIn") = sessionReportCareDate.Attendances(0).TimeIn
                    row("TimeOut") = sessionReportCareDate.Attendances(0).TimeOut
                End If
                row("UpdatedOn") = Date.Now

                dtSessionCareSummary.Rows.Add(row)
            Next
        Next

        progressUpdate("Saving changes.")
        DatabaseUtils.UpdateTableData(dtSessionCareSummary, "CCSSessionCareSummary", Nothing)
    End Function

    ''' <summary>
    ''' Runs the full refresh. Entitlements come first, then session subsidies, then care summaries,
    ''' and finally the BCP override when it is enabled. Messages go to progressUpdate, which
    ''' defaults to a callback that does nothing, so callers may omit it.
    ''' </summary>
    Public Async Function Synchronise(Optional progressUpdate As Action(Of String) = Nothing,
                                 Optional startDate As Date? = Nothing,
                                 Optional endDate As Date? = Nothing) As Task
        If progressUpdate Is Nothing Then
            progressUpdate = Sub(message)
                             End Sub
        End If
        ' The default range runs from 14 days before the Monday of the centre's current year-week
        ' to the following Sunday, three weeks in total. For example, if the current Monday is the
        ' 15th, the range is the 1st to the 21st.
        If Not startDate.HasValue Then startDate = clsYearWeekDates.GetMondayDateFromYW(clsCentreDetails.CentreYearWeek).AddDays(-14)

        If Not endDate.HasValue Then endDate = clsYearWeekDates.GetMondayDateFromYW(clsCentreDetails.CentreYearWeek).AddDays(6)
        ' The enrolment lookup is read once and shared by every step, so all steps map enrolments
        ' to children the same way.
        Dim dtChildrenEnrolments As DataTable = GetChildrenEnrolments()

        Await EntitlementClient.SynchroniseChildrenEntitlements(progressUpdate)

        ' The care summary sync depends on the subsidy list returned here, so these two calls must
        ' stay in this order.
        Dim sessionSubsidies = Await SyncSessionSubsidies(dtChildrenEnrolments, startDate.Value, endDate.Value, progressUpdate)
        Await SyncCareSummary(dtChildrenEnrolments, sessionSubsidies, startDate.Value, endDate.Value, progressUpdate)

        ' BCP rows are generated last so that they replace, for the same child and week, whatever
        ' the CCS sync has just stored.
        If CentreSettingsHelper.IsBCPSupportEnabled() Then
            Await GenerateBCPEntitlementsFromTransactionsAsync(dtChildrenEnrolments, startDate.Value, endDate.Value, progressUpdate)
        End If


        progressUpdate("Sync Completed")
    End Function


    ''' <summary>
    ''' Iterator that yields one AccountTransactions per child, holding the bond, the balance up to
    ''' the start year-week, and the period's records. Its queries run only as the sequence is
    ''' enumerated.
    ''' </summary>
    Private Iterator Function GetTransactionsFromChildren(children As IList(Of ChildDetails),
                                                        startDate As Date, endDate As Date) As IEnumerable(Of AccountTransactions)
        Dim yearWeek As String = clsYearWeekDates.GetYWFromDate(startDate)
        For Each child In children
            Dim account As New AccountTransactions With {
                            .ChildId = child.Id,
                            .BondHeld = CalcBond(child.Id),
                            .OpenningBalance = clsAccountGenerator.GetBalanceUntilYearWeek(child.Id.ToString(), yearWeek),
                            .Records = GetTransactionRecords(child.Id, startDate, endDate).ToList()
                        }
            Yield account
        Next
    End Function

    ''' <summary>
    ''' Turns the child's account transactions in the period into statement records, ordered by date
    ''' and then ID. Session entries (EntryType 2) are included only when FeeGenerated is set. The
    ''' third-party name is the organisation when present, otherwise title, first name and surname.
    ''' </summary>
    Private Iterator Function GetTransactionRecords(childId As Guid, startDate As Date, endDate As Date) As IEnumerable(Of AccountTransactionRecord)
        Dim dt As DataTable = gblDBConnector.GetDataTable($"
                Select t.TransDate, t.EntryType, t.SessionHours,
                       t.ChildGuid, t.Absent,
	                   t.Amount, t.SessionName, t.YearWeek,
	                   t.Description, t.CCSAmountEstimated,
	                   t.AdditionalFeeAmount,
	                   t.ThirdPartyAmount, IIf(tp.Organisation is Null, tp.Title + ' ' + tp.FirstName + ' ' + tp.Surname, tp.Organisation) as ThirdPartyName,
	                   ex.Name as ExcursionName, t.ExcursionCost
                From ((AccountTransactions as t
	                Left Join ThirdParties as tp On tp.thirdPartiesGuid = t.ThirdPartyGuid)
	                Left Join Classifications as ex On ex.ClassificationsGuid = t.ExcursionGuid)
                Where t.ChildGuid = '{childId}'
                  And t.TransDate >= #{startDate:yyyy-MM-dd}# And t.TransDate <= #{endDate:yyyy-MM-dd}#
                  And IIf(t.EntryType = 2, t.FeeGenerated, True) = True
                Order By t.TransDate, t.ID")


        For Each row As DataRow In dt.Rows
            Dim entryType As Long = NumCheck(row("EntryType"))
            Dim record As New AccountTransactionRecord With {
                .YearWeek = $"{row("YearWeek")}",
                .Date = DateCheck(row("TransDate")),
                .AdditionalFee = DecCheck(row("AdditionalFeeAmount")),
                    .ChildId = Guid.Parse($"{row("ChildGuid")}"),
                    .Description = $"{row("Description")}",
                    .SessionHours = DecCheck(row("SessionHours")),
                    .Amount = DecCheck(row("Amount"))
                }
            ' EntryType decides the record type. 1 and 3 become Sundry with a short description. 2
            ' becomes Session, with "(A)" added when absent and SessionName used when the
            ' description is blank. 6 becomes Excursion, 7 LookAfter, and 4 becomes ThirdParty
            ' unless its amount is 0. Every other type is dropped.
            Select Case entryType
                Case 1
                    record.Type = AccountTransactionType.Sundry
                    record.ShortDescription = record.Description
                Case 2
                    record.Type = AccountTransactionType.Session
                    record.AmountSufix = If(BoolCheck(row("Absent")), "(A)", "")
                    If String.IsNullOrWhiteSpace(record.Description) Then record.Description = $"{row("SessionName")}"
                Case 3
                    record.Type = AccountTransactionType.Sundry
                    record.ShortDescription = record.Description
                    ' Type 3 amounts are forced to be non-positive: 25 becomes -25, and -25 stays
                    ' -25.
                    record.Amount *= If(record.Amount > 0, -1, 1)
                Case 6
                    record.Type = AccountTransactionType.Excursion
                Case 7
                    record.Type = AccountTransactionType.LookAfter
                Case 4
                    ' Continue For skips the main record and also the extra third-party and
                    ' excursion records for this row.
                    If record.Amount = 0 Then Continue For
                    record.Type = AccountTransactionType.ThirdParty
                Case Else
                    Continue For
            End Select


            Yield record

            ' Each kept row can yield up to three records: the row itself, then a third-party
            ' record and an excursion record when those amounts are non-zero.
            If DecCheck(row("ThirdPartyAmount")) <> 0 Then
                Yield CreateThirdPartyRecord(row)
            End If

            If DecCheck(row("ExcursionCost")) <> 0 Then
                Yield CreateExcursionRecord(row)
            End If
        Next
    End Function

    ''' <summary>
    ''' Builds a statement of entitlements for the given enrolments straight from the CCS service
    ''' instead of the local tables. Session reports, session subsidies and entitlements are
    ''' requested for every child at once. Account sections are always turned off.
    ''' </summary>
    Public Async Function GenerateReportDocument(enrolments As List(Of String), yearWeekStart As String, yearWeekEnd As String) As Task(Of Document)
        Dim startDate As Date = clsYearWeekDates.GetMondayDateFromYW(yearWeekStart)
        Dim endDate As Date = clsYearWeekDates.GetMondayDateFromYW(yearWeekEnd).AddDays(6)
        Dim accountingYear As String = DateTimeUtils.GetFinancialYearPeriodString(startDate).Split("-")(1)
        Dim financialPeriod As String() = clsYearWeekDates.GetFinancialYearPeriodAsYearWeek(startDate)

        ' The Inner Join drops enrolment ids that have no visible child, and Distinct removes
        ' repeated child-enrolment rows.
        Dim dtKM As DataTable = gblDBConnector.GetDataTable($"Select distinct c.Surname + ', ' + c.FirstName as ChildName, c.CRN, e.EnrolmentId, c.ChildrenGuid, c.FamilyGuid
                                                        From Children as c
                                                        Inner Join CCSEnrolments as e On c.ChildrenGuid = e.ChildGuid
                                                            Where c.Visible = True And e.EnrolmentId In ('{String.Join("','", enrolments.Select(Function(e) EscapeQuotes(e)))}')")

        If dtKM.Rows.Count = 0 Then Throw New InvalidOperationException($"No children found on KindyManager for enrolment(s): {String.Join("','", enrolments)}. It might be deleted.")

        Dim dtGuardian As DataTable = gblDBConnector.GetDataTable($"Select top 1 f.GuardiansSurname + ', ' + f.GuardiansFirstname as GuardianName, f.GuardiansStreet,
                    c.Name as Suburb, c.Text1 as State, c.Text2 as PostCode
                From Families as f
                Left Join Classifications as c On f.GuardiansSuburbGuid = c.ClassificationsGuid
            Where f.FamilyGuid = '{dtKM.Rows(0)("FamilyGuid")}'")

        If dtGuardian.Rows.Count = 0 Then Throw New InvalidOperationException($"No guardian found on KindyManager for enrolment(s): {String.Join("','", enrolments)}. It might be deleted.")

        Dim subsidyEntitlement As New KindyManager.Reports.Entities.SubsidyEntitlement

        subsidyEntitlement.Statement = New EntitlementStatement With {
            .PublishedOn = Today(),
            .StartDate = startDate,
            .EndDate = endDate,
            .SignaturePath = clsCentreDetails.SigPath?.Trim(),
            .SignatureName = If(String.IsNullOrEmpty(clsCentreDetails.SignatoryName), Nothing, clsCentreDetails.SignatoryName)
        }

        Dim rowGuardian As DataRow = dtGuardian.Rows(0)
        subsidyEntitlement.Guardian = New GuardianDetails With {
            .Name = $"{rowGuardian("GuardianName")}",
            .AddressLine1 = $"{rowGuardian("GuardiansStreet")}",
            .AddressLine2 = $"{rowGuardian("Suburb")} {rowGuardian("PostCode")} {rowGuardian("State")}".Trim
        }
        subsidyEntitlement.Children = dtKM.AsEnumerable().Select(Function(row) New ChildDetails With {
            .Id = Guid.Parse($"{row("ChildrenGuid")}"),
            .CRN = $"{row("CRN")}",
            .EnrolmentId = $"{row("EnrolmentId")}",
            .Name = $"{row("ChildName")}"
            }).ToList

        ' Maps each enrolment to its child. ToDictionary throws if the same EnrolmentId appears
        ' twice among the children.
        Dim childIdsByEnrolment As Dictionary(Of String, Guid) = subsidyEntitlement.Children.ToDictionary(Function(c) c.EnrolmentId, Function(c) c.Id)

        ' Each child's query runs concurrently. Task.WhenAll waits for all of them and fails if
        ' any one fails, and the per-child results are then flattened into one sequence.
        Dim sessionReports = (Await Task.WhenAll(subsidyEntitlement.Children.Select(Function(c) SessionReportClient.GetSessionReportsGenericFilterAsync(GenerateSessionReportFilter(c.EnrolmentId, startDate, endDate), Nothing, SessionReportExpandOptions)))).SelectMany(Function(e) e)
        Dim sessionSubsidies = (Await Task.WhenAll(subsidyEntitlement.Children.Select(Function(c) SessionSubsidyClient.GetSessionSubsidiesAsync(c.EnrolmentId, startDate, endDate)))).SelectMany(Function(e) e)
        ' Children for which CCS returns no entitlement are dropped here, and their absence count
        ' later falls back to the local transactions.
        Dim latestEntitlements = (Await Task.WhenAll(subsidyEntitlement.Children.Select(Function(c) EntitlementClient.GetEntitlementAsync(c.EnrolmentId)))).Where(Function(e) e IsNot Nothing)

        For Each sessionReport In sessionReports
            ' For the report's enrolment and week, the subsidy with the latest
            ' InitialSubmittedDateTime is chosen. A report with no subsidy adds no subsidy,
            ' session or care rows at all.
            Dim sessionSubsidy = sessionSubsidies.Where(Function(s) s.EnrolmentId = sessionReport.EnrolmentId AndAlso s.SessionReportStartDate = sessionReport.SessionReportStartDate).
                                    OrderByDescending(Function(s) s.InitialSubmittedDateTime).FirstOrDefault()
            If sessionSubsidy IsNot Nothing Then
                Dim sSummary As New SubsidySummary With {
                    .WeekStart = sessionReport.SessionReportStartDate,
                    .ChildId = childIdsByEnrolment(sessionReport.EnrolmentId),
                    .SubsidisedHours = sessionSubsidy.WeeklySubsidisedHours,
                    .ActualFeeCharged = sessionSubsidy.WeeklyFeeChargedByService,
                    .HoursCharged = sessionSubsidy.WeeklyHoursInCare,
                    .ChildCareSubsidyAmount = Utils.Truncate(sessionSubsidy.SessionOfCares.SelectMany(Function(s) s.Entitlements).Where(Function(e) e.Type = "CCS").Sum(Function(e) e.Amount), 2),
                    .AdditionalCCSAmount = Utils.Truncate(sessionSubsidy.SessionOfCares.SelectMany(Function(s) s.Entitlements).Where(Function(e) e.Type = "ACCS").Sum(Function(e) e.Amount), 2)
                }
                subsidyEntitlement.SubsidiesSummary.Add(sSummary)

                For Each sessionReportCareDate In sessionReport.SessionOfCares
                    Dim sSessionSummary As New SessionSummary
                    ' Entitlements for a session come from the subsidy session of care with the
                    ' same date and start time. Without a match, CCS and ACCS are 0.
                    Dim sessionSubsidyCareDate = sessionSubsidy.SessionOfCares.FirstOrDefault(Function(s) s.Date = sessionReportCareDate.Date AndAlso s.StartTime = sessionReportCareDate.StartTime)
                    sSessionSummary.Date = sessionReportCareDate.Date
                    sSessionSummary.ChildId = childIdsByEnrolment(sessionReport.EnrolmentId)
                    sSessionSummary.SessionHours = CCSHelpers.CalculateHours(sessionReportCareDate.StartTime, sessionReportCareDate.EndTime).TotalHours
                    sSessionSummary.UsualFee = CDbl(sessionReportCareDate.AmountCharged)
                    sSessionSummary.ActualFeeCharged = CDbl(sessionReportCareDate.AmountCharged + sessionReportCareDate.OtherSubsidies.Sum(Function(o) o.AmountCharged))
                    ' Same derivation as the offline path: for example, an actual fee of 120 over
                    ' 8 hours gives an hourly fee of 15.
                    sSessionSummary.HourlySessionFee = sSessionSummary.ActualFeeCharged / sSessionSummary.SessionHours
                    sSessionSummary.Description = sessionReportCareDate.SessionFeeDescription?.Split("@").FirstOrDefault()
                    sSessionSummary.ChildCareSubsidyAmount = CDbl(If(sessionSubsidyCareDate Is Nothing, 0, sessionSubsidyCareDate.Entitlements.Where(Function(s) s.Type = "CCS").Sum(Function(s) s.Amount)))
                    sSessionSummary.AdditionalCCSAmount = CDbl(If(sessionSubsidyCareDate Is Nothing, 0, sessionSubsidyCareDate.Entitlements.Where(Function(s) s.Type = "ACCS").Sum(Function(s) s.Amount)))
                    sSessionSummary.ActualFeeLessSubsidyPaid = sSessionSummary.ActualFeeCharged - sSessionSummary.ChildCareSubsidyAmount - sSessionSummary.AdditionalCCSAmount
                    subsidyEntitlement.SessionsSummary.Add(sSessionSummary)

                    Dim sSummaryCare As New CareSummary With {
                        .ChildId = childIdsByEnrolment(sessionReport.EnrolmentId),
                        .Date = sSessionSummary.Date,
                        .IsAbsent = sessionReportCareDate.IsChildAbsent,
                        .SessionStart = sessionReportCareDate.StartTime,
                        .SessionEnd = sessionReportCareDate.EndTime
                    }
                    If sessionReportCareDate.Attendances.Any Then
                        sSummaryCare.TimeIn = sessionReportCareDate.Attendances(0).TimeIn
                        sSummaryCare.TimeOut = sessionReportCareDate.Attendances(0).TimeOut
                    End If
                    subsidyEntitlement.CareSummary.Add(sSummaryCare)
                Next
            End If
        Next

        'group absences by child
        subsidyEntitlement.Absences = subsidyEntitlement.CareSummary.GroupBy(Function(s) s.ChildId).
                                        Select(Function(s)
                                                   ' Sets each child's year-to-date absence count while
                                                   ' grouping: from the CCS entitlement's AbsenceCount
                                                   ' when there is one, otherwise from
                                                   ' GetAbsenceCountFromTransactions. ToList forces
                                                   ' this side effect, and children without care rows
                                                   ' keep their default count.
                                                   Dim entitlement = latestEntitlements.Where(Function(ss) childIdsByEnrolment.ContainsKey(ss.EnrolmentId)).
                                                                        FirstOrDefault(Function(e) childIdsByEnrolment(e.EnrolmentId) = s.Key)
                                                   subsidyEntitlement.Children.First(Function(c) c.Id = s.Key).AbsenceCountYearToDate =
                                                       CInt(If(entitlement Is Nothing, GetAbsenceCountFromTransactions(s.Key.ToString()), NumCheck(entitlement.AbsenceCount)))
                                                   Return New AbsencesSummary With {
                                                       .ChildId = s.Key,
                                                       .AbsencesForStatementPeriod = s.Count(Function(ss) ss.IsAbsent)
                                                   }
                                               End Function).ToList()

        'Calculate year to date summary from accounts
        For Each child In subsidyEntitlement.Children
            Dim sSummaryToDate As New SubsidySummaryYearToDate With {
                .ChildId = child.Id
            }
            Dim query = "Select Sum(WeeklyFee) as ActualFeesCharged
                                                        From AccountSummary
                                                        Where YearWeek between '{0}' 
                                                            and '{1}'
                                                        And ChildGuid = '{2}'"
            ' Same year-to-date fee window as the offline path: from the start of the financial
            ' year to the earlier of its last week and last week.
            Dim sqlQuery = String.Format(query, financialPeriod(0), clsYearWeekDates.Min(financialPeriod(1), clsYearWeekDates.GetYWFromDate(Date.Today.AddDays(-7))), child.Id)

            sSummaryToDate.ActualFeeCharged = DecCheck(gblDBConnector.GetSQLValue(sqlQuery))

            Dim dtPayments As DataTable = gblDBConnector.GetDataTable($"Select MainTransactionCode, Sum(Amount) as Amount
                                                            From CCSPayments
                                                            Where EnrolmentId = '{EscapeQuotes(child.EnrolmentId)}'
                                                             And FiscalYear = '{accountingYear}'
                                                            Group By MainTransactionCode")
            ' Only codes Z401 and Z402 are read, into CCSPaid and ACCSPaid respectively.
            For Each rowPayment As DataRow In dtPayments.Rows
                Select Case $"{rowPayment("MainTransactionCode")}"
                    Case "Z401"
                        sSummaryToDate.CCSPaid = DecCheck(rowPayment("Amount"))
                    Case "Z402"
                        sSummaryToDate.ACCSPaid = DecCheck(rowPayment("Amount"))
                End Select
            Next

            subsidyEntitlement.SubsidiesYearToDate.Add(sSummaryToDate)
        Next

        ' Overrides the options so that only the statement of entitlements is printed, under a
        ' fixed title. The signature section follows the centre's IncludeSignatureOnReports
        ' setting.
        Return SubsidyReport.SubsidyEntitlementGenerator.GenerateDocument(subsidyEntitlement, GetCentreDetails(),
                                                                       Sub(options)
                                                                           options.PrintAccountSummary = False
                                                                           options.PrintAccountTransactions = False
                                                                           options.PrintStatementOfEntitlement = True
                                                                           options.ReportTitle = "Statement of Entitlements"
                                                                           options.IncludeSignatureSection = clsCentreDetails.IncludeSignatureOnReports
                                                                       End Sub)
    End Function
End Class
