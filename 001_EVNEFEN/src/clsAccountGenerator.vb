' Synchronises enrolment records downloaded from CCS into the local CCSEnrolments and
' CCSEnrolmentSessions tables, and builds the week-by-week account, booking and inclusion-support
' views that screens display for one child. The synchronisation matches each incoming enrolment to
' a family and then a child, either by CRN or by name and date of birth. It fills or creates one
' enrolment row per enrolment ID and occurrence number. It then writes both tables back through
' OleDb command builders. The reporting methods read AccountSummary, AccountTransactions, Sessions
' and Classifications through gblDBConnector, step through year-week codes with GetNextYearWeek,
' and shape the results into DataTables with fixed columns. EnrolmentSearchFields wraps stored
' enrolment rows and decides whether an enrolment covers a given date.
#Region "IMPORTS"
Imports System.Data.OleDb
Imports System.Security.Policy
Imports VALLANOR.CCS.Client.Entities.Enrolments
Imports KM.KindyManagerIntegrationService
Imports KM.Reports.Model

#End Region

''' <summary>
''' Instance members keep no fields of their own; they either query the database through
''' gblDBConnector or work only on their arguments, so one instance can serve any number of calls.
''' </summary>
Public Class clsAccountGenerator

    ''' <summary>
    ''' Result of a synchronisation run: the number of enrolments written to the enrolment table,
    ''' and the downloaded enrolments that were skipped because no local child could be matched to
    ''' them.
    ''' </summary>
    Public Class EnrolmentsDownloadedResult
        Public Property EnrolmentsUpdated As Integer
        Public Property EnrolmentsMismatched As New List(Of Enrolment)
    End Class

    ''' <summary>
    ''' Loads the existing rows for the incoming enrolment IDs plus all visible children, families
    ''' and session rows, then updates or creates one enrolment row per incoming enrolment in
    ''' memory, and only at the end pushes both tables to the database. updateStatusAction, when
    ''' given, receives one progress line per matched enrolment. An empty enrolmentServiceList
    ''' builds an IN list holding a single empty literal, so no existing rows load and nothing is
    ''' written.
    ''' </summary>
    Public Shared Function SynchronizeEnrolmentsWithCCS(enrolmentServiceList As IList(Of Enrolment), Optional updateStatusAction As Action(Of String) = Nothing) As EnrolmentsDownloadedResult
        Dim dt As DataTable
        Dim dtCCSEnrolmentSessions As DataTable
        Dim dtChildren As DataTable
        Dim dtFamily As DataTable
        Dim result As New EnrolmentsDownloadedResult
        Dim ds As New DataSet

        gblDBConnector.GetDbConnection()
        Try
            ' Single quotes in each ID are doubled so that an ID containing a quote stays inside
            ' its SQL literal. Only rows for these IDs are loaded, so enrolment rows for other IDs
            ' are never touched by the Update at the end.
            Dim strQuery As String = "select * from CCSEnrolments where enrolmentID " +
                "in ('" & String.Join("','", enrolmentServiceList.Select(Function(x) Replace(x.EnrolmentId, "'", "''")).ToList()) & "')"
            dt = gblDBConnector.GetDataTable(strQuery)
            dt.TableName = "CCSEnrolments"

            ' Only visible children and families are candidates. A hidden child's enrolment
            ' therefore ends up in EnrolmentsMismatched, even when an enrolment row already links
            ' to that child.
            strQuery = "select  * from children Where Visible = -1"
            dtChildren = gblDBConnector.GetDataTable(strQuery)
            dtChildren.TableName = "childrenTable"

            strQuery = "select  * from Families Where Visible = -1 "
            dtFamily = gblDBConnector.GetDataTable(strQuery)
            dtFamily.TableName = "familiesTable"

            ' The whole session table is loaded, not just the sessions of these enrolments,
            ' because the per-enrolment lookup below searches it by enrolmentGuid. Unchanged rows
            ' produce no commands when the table is saved.
            strQuery = "select * from CCSEnrolmentSessions "
            dtCCSEnrolmentSessions = gblDBConnector.GetDataTable(strQuery)
            dtCCSEnrolmentSessions.TableName = "CCSEnrolmentSessions"
            ds.Tables.Add(dtChildren)
            ds.Tables.Add(dtFamily)

            ' Order per enrolment: resolve the family first, because LocateChildRow needs its
            ' FamilyGUID to break ties. Then look for an existing row with the same enrolment ID
            ' and occurrence number. If that row exists, the child is taken from its stored
            ' childGuid rather than matched again, so an earlier link survives later name or CRN
            ' changes.
            For Each enrolment As Enrolment In enrolmentServiceList
                'Localise the family
                Dim iFamilyGuid As String = LocateFamilyGuid(dtFamily, enrolment)

                'Get the row from the enrolment table
                Dim drEnrolment As DataRow = dt.Select(String.Format("enrolmentID = '{0}' AND occurrenceNumber = {1}", enrolment.EnrolmentId, NumCheck(enrolment.OccurrenceNumber))).FirstOrDefault()

                'Locate the child
                Dim drChild As DataRow = If(drEnrolment Is Nothing, LocateChildRow(dtChildren, enrolment, iFamilyGuid), dtChildren.Select(String.Format("ChildrenGuid = '{0}'", drEnrolment("childGuid"))).FirstOrDefault())
                ' Mismatched enrolments are not counted in EnrolmentsUpdated and get no enrolment
                ' or session rows.
                If drChild Is Nothing Then
                    ' This enrolment is for a child not in Kindy Manager, we mustn't save. We just raise an alert.
                    result.EnrolmentsMismatched.Add(enrolment)
                    Continue For
                End If

                Dim enrolmentGUID As Guid
                Dim childGUID As Guid
                ' An existing row keeps its enrolmentGuid, so session rows already saved against
                ' it still point at it. A new row gets a fresh Guid that becomes its key for the
                ' insert.
                If drEnrolment IsNot Nothing Then
                    enrolmentGUID = Guid.Parse(String.Format("{0}", drEnrolment("enrolmentGuid")))
                    childGUID = Guid.Parse(String.Format("{0}", drEnrolment("childGuid")))
                Else
                    childGUID = Guid.Parse(drChild("ChildrenGUID").ToString())
                    enrolmentGUID = Guid.NewGuid()
                    drEnrolment = dt.NewRow()
                    drEnrolment("enrolmentGuid") = enrolmentGUID.ToString()
                    ' The row is added before its fields are filled in. It stays in the Added
                    ' state, so the assignments below end up in the INSERT.
                    dt.Rows.Add(drEnrolment)
                End If
                ' Reports the matched KM child's name together with the CCS enrolment ID and
                ' occurrence number. This happens before the row is filled, once for each
                ' enrolment that was not skipped.
                If updateStatusAction IsNot Nothing Then
                    updateStatusAction.Invoke($"Child: {drChild("Surname")}, {drChild("FirstName")}. EnrolmentID: {enrolment.EnrolmentId}, Occurrence Number: {enrolment.OccurrenceNumber}")
                End If
                ' ModifiedOn uses local time, whereas the CCS timestamps below are converted to
                ' UTC.
                drEnrolment("ModifiedOn") = DateTime.Now
                drEnrolment("ModifiedBy") = clsCentreDetails.KMLoginFullName

                drEnrolment("enrolmentId") = enrolment.EnrolmentId
                drEnrolment("childGuid") = childGUID.ToString()
                drEnrolment("childFirstName") = enrolment.ChildFirstName
                drEnrolment("childLastName") = enrolment.ChildLastName
                ' When CCS sends no child date of birth, the date of birth of the matched KM child
                ' is stored instead.
                drEnrolment("childDateOfBirth") = If(enrolment.ChildDateOfBirth, drChild("DOB"))
                drEnrolment("childCRN") = enrolment.ChildCrn
                ' A missing CCS timestamp falls back to the current UTC time. UtcDateTime then
                ' stores the value as a UTC DateTime, whatever offset CCS supplied.
                drEnrolment("createdDateTime") = If(enrolment.CreatedDateTime, DateTime.UtcNow).UtcDateTime
                drEnrolment("lastUpdatedDateTime") = If(enrolment.LastUpdatedDateTime, DateTime.UtcNow).UtcDateTime
                drEnrolment("noticeType") = enrolment.NoticeType
                drEnrolment("lateSubmissionReason") = enrolment.LateSubmissionReason
                drEnrolment("arrangementType") = enrolment.ArrangementType
                drEnrolment("arrangementStartDate") = enrolment.ArrangementStartDate
                ' Missing optional dates are written as DBNull, so a date that CCS has removed is
                ' cleared on an existing row rather than left at its old value.
                drEnrolment("arrangementEndDate") = If(enrolment.ArrangementEndDate, DBNull.Value)
                drEnrolment("enrolmentEndDate") = If(enrolment.EnrolmentEndDate, DBNull.Value)
                drEnrolment("signingPartyIndividualLastName") = enrolment.SigningPartyIndividualLastName
                drEnrolment("signingPartyIndividualFirstName") = enrolment.SigningPartyIndividualFirstName
                drEnrolment("signingPartyOrganisationName") = enrolment.SigningPartyOrganisationName
                drEnrolment("individualLastName") = enrolment.IndividualLastName
                drEnrolment("individualFirstName") = enrolment.IndividualFirstName
                drEnrolment("individualDateOfBirth") = If(enrolment.IndividualDateOfBirth, DBNull.Value)
                drEnrolment("individualCRN") = enrolment.IndividualCrn
                drEnrolment("isChildInStateCare") = enrolment.IsChildInStateCare
                drEnrolment("usualEducatorPersonID") = enrolment.UsualEducatorPersonId
                drEnrolment("usualEducatorAddressLine1") = enrolment.UsualEducatorAddressLine1
                drEnrolment("usualEducatorAddressLine2") = enrolment.UsualEducatorAddressLine2
                drEnrolment("usualEducatorAddressSuburb") = enrolment.UsualEducatorAddressSuburb
                drEnrolment("usualEducatorAddressState") = enrolment.UsualEducatorAddressState
                drEnrolment("usualEducatorAddressPostCode") = enrolment.UsualEducatorAddressPostCode
                drEnrolment("sessionIndicator") = enrolment.SessionIndicator
                drEnrolment("numberOfWeeksCycle") = enrolment.NumberOfWeeksCycle

                ' The occurrence number is rewritten even on an existing row. That row was found
                ' by this same number, so the value does not change.
                drEnrolment("isRecordOverwritten") = enrolment.IsRecordOverwritten
                drEnrolment("occurrenceNumber") = enrolment.OccurrenceNumber

                ' Without a top-level status, the newest entry in Statuses by TimeStamp supplies
                ' status, reason and UTC time. If Statuses is empty, the three status columns keep
                ' whatever the row already held, or stay empty on a new row.
                If String.IsNullOrEmpty(enrolment.Status) Then
                    Dim latestStatus As EnrolmentStatus = enrolment.Statuses.OrderByDescending(Function(s) s.TimeStamp).FirstOrDefault()
                    If latestStatus IsNot Nothing Then
                        Dim tsu As DateTime = latestStatus.TimeStamp.UtcDateTime
                        drEnrolment("latestStatus") = latestStatus.Status
                        drEnrolment("latestStatusReason") = latestStatus.Reason
                        drEnrolment("latestStatusDateTime") = tsu
                    End If
                Else
                    drEnrolment("latestStatus") = enrolment.Status
                    drEnrolment("latestStatusReason") = DBNull.Value
                    ' This branch also stores UTC and falls back to the current UTC time, like the
                    ' history branch above.
                    drEnrolment("latestStatusDateTime") = If(enrolment.LastUpdatedDateTime, DateTime.UtcNow).UtcDateTime
                End If

                ' This count covers both newly inserted and updated rows.
                result.EnrolmentsUpdated += 1

                ' Sessions are written only when the enrolment has no session rows yet. Sessions
                ' of an enrolment that already has rows are neither updated nor removed here, even
                ' if CCS now sends different ones.
                Dim drSession As DataRow = dtCCSEnrolmentSessions.Select(String.Format("enrolmentGuid = '{0}'", enrolmentGUID)).FirstOrDefault()
                If drSession Is Nothing Then
                    For Each session As EnrolmentSession In enrolment.Sessions
                        drSession = dtCCSEnrolmentSessions.NewRow()

                        drSession("ModifiedOn") = DateTime.Now
                        drSession("ModifiedBy") = clsCentreDetails.KMLoginFullName

                        drSession("enrolmentSessionsGuid") = Guid.NewGuid().ToString()
                        drSession("enrolmentGuid") = enrolmentGUID.ToString()
                        drSession("childGuid") = childGUID.ToString()
                        drSession("EnrolmentID") = enrolment.EnrolmentId


                        ' A cycle week number of "0" is stored as "1", so a single-week pattern
                        ' reads as week 1. Every other value is stored as received.
                        drSession("cycleWeekNumber") = If(session.CycleWeekNumber = "0", "1", session.CycleWeekNumber)
                        drSession("sessionType") = session.SessionType
                        drSession("sessionDay") = session.SessionDay

                        ' Start and end times are stored as hours:minutes:seconds text, with the
                        ' colons quoted as literals so that the culture's time separator cannot
                        ' replace them.
                        drSession("startTime") = session.StartTime.ToString("hh':'mm':'ss")
                        drSession("endTime") = session.EndTime.ToString("hh':'mm':'ss")

                        drSession("standardAmount") = session.StandardAmount
                        drSession("sessionUnitOfMeasure") = session.SessionUnitOfMeasure
                        drSession("casualSessionDescription") = session.CasualSessionDescription
                        drSession("hoursInCasualSession") = session.HoursInCasualSession

                        dtCCSEnrolmentSessions.Rows.Add(drSession)
                    Next
                End If
            Next

            ' Each table is saved over its own connection, using an adapter built on a plain
            ' select of that table. The table names set earlier match the names given to
            ' BuildDataAdapter.
            Using cnAccessDB As New OleDbConnection(gblDBConnector.GetConnectionString())
                Dim dataAdapter As IDataAdapter = gblDBConnector.BuildDataAdapter(cnAccessDB, "Select * from CCSEnrolments", "CCSEnrolments")
                ' Declaring enrolmentGuid as the key makes the in-memory table reject two rows
                ' sharing a guid before anything reaches the database.
                dt.PrimaryKey = New DataColumn() {dt.Columns("enrolmentGuid")}


                ' Use the command builder to process updates and inserts
                Dim loCmdBuilder = New OleDbCommandBuilder(dataAdapter)
                ' With OverwriteChanges, the generated UPDATE matches rows on the key alone. A row
                ' changed in the database since it was read is overwritten instead of raising a
                ' concurrency error.
                loCmdBuilder.ConflictOption = ConflictOption.OverwriteChanges


                Dim dsTransUpdates As New DataSet
                ' A DataTable can belong to only one DataSet. dt must therefore not have been
                ' added to ds earlier, or this Add would throw.
                dsTransUpdates.Tables.Add(dt)
                ' Update sends an INSERT for each Added row and an UPDATE for each Modified row.
                ' Unchanged rows are skipped.
                dataAdapter.Update(dsTransUpdates)
            End Using
            ' The session save is independent of the enrolment save above. If it fails, the
            ' enrolment rows already written stay written, and the exception propagates.
            Using cnAccessDBsess As New OleDbConnection(gblDBConnector.GetConnectionString())
                Dim dataAdapter As IDataAdapter = gblDBConnector.BuildDataAdapter(cnAccessDBsess, "Select * from CCSEnrolmentSessions", "CCSEnrolmentSessions")

                ' Same duplicate-key guard as for the enrolment table, this time keyed on each
                ' session row's own guid.
                dtCCSEnrolmentSessions.PrimaryKey = New DataColumn() {dtCCSEnrolmentSessions.Columns("enrolmentSessionsGuid")}
                ' Use the command builder to process updates and inserts
                Dim loCmdBuilder = New OleDbCommandBuilder(dataAdapter) With {
                    .ConflictOption = ConflictOption.OverwriteChanges
                }

                Dim dsTransUpdates As New DataSet
                dsTransUpdates.Tables.Add(dtCCSEnrolmentSessions)
                dataAdapter.Update(dsTransUpdates)
            End Using


        Catch ex As Exception
            ' The exception is rethrown with its original stack, so callers see the database or
            ' parsing error itself and no partial result is returned.
            Throw
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Snapshot of one stored enrolment row used for date-validity checks. Unset dates hold the
    ''' default Date value, which IsValidForThisDate and GetEffectiveEnrolmentEndDate treat as "no
    ''' date". EnrolmentDataRow keeps the full source row, including the joined child columns.
    ''' </summary>
    Public Class EnrolmentSearchFields
        Property EnrolmentGuid As Guid
        Property ChildGuid As Guid
        Property EnrolmentId As String
        Property ArrangementStartDate As Date
        Property ArrangementEndDate As Date
        Property EnrolmentEndDate As Date
        Property ArrangementType As String
        Property Status As String
        Property IsInactiveInKm As Boolean
        Property EnrolmentDataRow As DataRow

        ''' <summary>
        ''' An enrolment marked inactive in KM, or one whose status is REJECT or WITHDR, is never
        ''' valid. Otherwise the arrangement end date, when set, is an inclusive last day and takes
        ''' precedence over the enrolment end date, which is exclusive. With neither end set, the
        ''' enrolment covers every date from the arrangement start onwards. Example: with only an
        ''' enrolment end date falling on a Monday, the Sunday before is valid and that Monday is
        ''' not.
        ''' </summary>
        Public Function IsValidForThisDate(thisDate As Date) As Boolean
            If IsInactiveInKm Then
                Return False
            End If
            If Status.StringIn("REJECT", "WITHDR") Then
                Return False
            End If
            ' Comparing with Nothing checks for the default Date value, which is what
            ' ParseDataTableToEnrolments leaves when a column is null or fails to parse.
            If ArrangementEndDate = Nothing AndAlso EnrolmentEndDate = Nothing Then
                Return thisDate >= ArrangementStartDate
            Else
                If ArrangementEndDate <> Nothing Then
                    Return thisDate >= ArrangementStartDate AndAlso thisDate <= ArrangementEndDate
                Else
                    If EnrolmentEndDate <> Nothing Then
                        Return thisDate >= ArrangementStartDate AndAlso thisDate < EnrolmentEndDate
                    Else
                        Return False
                    End If
                End If
            End If
        End Function

        ''' <summary>
        ''' Unlike IsValidForThisDate, this check ignores all dates and looks only at the KM
        ''' inactive flag and the status.
        ''' </summary>
        Public Function IsValidEnrolmentToAssign() As Boolean
            If IsInactiveInKm Then
                Return False
            End If
            Return Status.StringNotIn("REJECT", "WITHDR")
        End Function

        ''' <summary>
        ''' Returns the last day that IsValidForThisDate still accepts. The arrangement end is
        ''' returned unchanged because it is inclusive. The enrolment end, being exclusive, is moved
        ''' back one day. Nothing means the enrolment has no end.
        ''' </summary>
        Public Function GetEffectiveEnrolmentEndDate() As Date?
            If ArrangementEndDate <> Nothing Then
                Return ArrangementEndDate
            ElseIf EnrolmentEndDate <> Nothing Then
                Return EnrolmentEndDate.AddDays(-1)
            End If
            Return Nothing
        End Function

    End Class



    ''' <summary>
    ''' Builds one summary row per year-week from startWeek up to, but not including, endWeek for a
    ''' single child, from that child's AccountSummary rows. It adds a running balance that
    ''' continues from all weeks before startWeek. Weeks with no stored rows still appear, with
    ''' blank amounts and a balance equal to the running total so far.
    ''' </summary>
    Public Function GetDataEntry(startWeek As String, endWeek As String, childGuid As Guid) As DataSet
        Dim rtnDS As New DataSet()
        Dim dtSummary = New DataTable("AccountDataEntry")
        dtSummary.Columns.Add("ChildGuid", GetType(String))
        dtSummary.Columns.Add("YearWeek", GetType(String))
        dtSummary.Columns.Add("WeekEnding", GetType(Date))
        dtSummary.Columns.Add("WeeklySessionHoursCBC", GetType(Decimal))
        dtSummary.Columns.Add("WeeklySessionHoursBSC", GetType(Decimal))
        dtSummary.Columns.Add("WeeklySessionHoursASC", GetType(Decimal))
        dtSummary.Columns.Add("WeeklySessionHoursVAC", GetType(Decimal))
        dtSummary.Columns.Add("KFundingSchemeAmount", GetType(Decimal))
        dtSummary.Columns.Add("WeeklyFees", GetType(Decimal))
        dtSummary.Columns.Add("CCSAmount", GetType(Decimal))
        dtSummary.Columns.Add("TotalSurchargeCredit", GetType(Decimal))
        dtSummary.Columns.Add("TotalExcursion", GetType(Decimal))
        dtSummary.Columns.Add("AmountDue", GetType(Decimal))
        dtSummary.Columns.Add("PaymentMade", GetType(Decimal))
        dtSummary.Columns.Add("Balance", GetType(Decimal))
        dtSummary.Columns.Add("ISSRecordPresent", GetType(Boolean))
        dtSummary.Columns.Add("ThirdPartyAmount", GetType(Decimal))
        dtSummary.Columns.Add("CCSAttendancesStatus", GetType(String))
        dtSummary.Columns.Add("ChildPercentage", GetType(Decimal))
        dtSummary.Columns.Add("ChildMaximumHours", GetType(Decimal))
        dtSummary.Columns.Add("ISHours", GetType(Decimal))
        dtSummary.Columns.Add("FortnightEvenBlock", GetType(Boolean))
        dtSummary.Columns.Add("IsCurrentYearWeek", GetType(Boolean))
        rtnDS.Tables.Add(dtSummary)
        ' Year-week codes are compared as plain strings. This ordering is only correct while both
        ' codes have the same fixed width.
        If endWeek < startWeek Then
            Throw New Exception("Invalid yearweek End Week must be More than Start Week")
        End If
        Dim lngAmountPaid As Decimal = 0.0
        Dim lngExcursion As Decimal = 0.0
        Dim lngSurcharges As Decimal = 0.0
        Dim chMaxHrs As Decimal
        Dim chPercent As Decimal
        ' The child's current estimated percentage and hours. These are shown for every week whose
        ' stored status is not PaymentReceived.
        chPercent = DecCheck(gblDBConnector.GetSQLValue($"Select top 1 ChildEstimatedPercentage From Children Where Visible = True And ChildrenGuid = '{childGuid}'"))
        chMaxHrs = DecCheck(gblDBConnector.GetSQLValue($"Select top 1 ChildEstimatedHours From Children Where Visible = True And ChildrenGuid = '{childGuid}'"))
        Dim transList As List(Of DataRow) = gblDBConnector.GetDataTable($"Select * from AccountSummary where YearWeek between '{Replace(startWeek, "'", "''")}' and '{Replace(endWeek, "'", "''")}' and ChildGuid = '{childGuid}' Order by yearweek").AsEnumerable().ToList()
        ' The opening balance uses the same formula as the per-week step below and as
        ' GetBalanceUntilYearWeek: amount due minus amount paid plus refunds, summed over all
        ' weeks before startWeek.
        Dim amountRunningBalance As Decimal = DecCheck(gblDBConnector.GetSQLValue($"Select Sum(AmountDue - AmountPaid + RefundGiven) From AccountSummary Where ChildGuid = '{childGuid}' And YearWeek < '{Replace(startWeek, "'", "''")}'"))
        ' Ordered list of distinct week-cycle keys met so far. A key's position decides which
        ' shading block its weeks fall in.
        Dim fortnightWeeks As New List(Of String)
        Dim yw As String = startWeek
        Do While yw < endWeek
            ' The rows for this week are taken from transList, which was already limited to this
            ' child.
            Dim rowCol = From row In transList Where String.Equals(String.Format("{0}", row("ChildGuid")), String.Format("{0}", row("ChildGuid"))) AndAlso
                                                      String.Equals(String.Format("{0}", row("YearWeek")), yw)
            Dim rowSummary = dtSummary.NewRow()
            Dim strStatus = String.Format("{0}", rowCol.FirstOrDefault()?("CCSAttendancesStatus"))
            rowSummary("CCSAttendancesStatus") = strStatus
            ' Once payment has been received, the percentage and maximum hours stored with that
            ' week are shown instead of the child's current estimates.
            If strStatus = "PaymentReceived" Then
                rowSummary("ChildPercentage") = DecCheck(rowCol.FirstOrDefault()?("FamilyPercentage"))
                rowSummary("ChildMaximumHours") = DecCheck(rowCol.FirstOrDefault()?("FamilyMaximumHours"))
            Else
                rowSummary("ChildPercentage") = chPercent
                rowSummary("ChildMaximumHours") = chMaxHrs
            End If
            rowSummary("ChildGuid") = childGuid
            rowSummary("YearWeek") = yw
            ' WeekEnding is the Sunday, six days after the Monday of the year-week.
            rowSummary("WeekEnding") = modDateRoutines.GetMondayDateFromYW(yw).AddDays(6)
            Dim cbcHours As Decimal = rowCol.Sum(Function(row) DecCheck(row("WeeklySessionHoursCBC")))
            rowSummary("WeeklySessionHoursCBC") = cbcHours
            Dim bscHours As Decimal = rowCol.Sum(Function(row) DecCheck(row("WeeklySessionHoursBSC")))
            rowSummary("WeeklySessionHoursBSC") = bscHours
            Dim ascHours As Decimal = rowCol.Sum(Function(row) DecCheck(row("WeeklySessionHoursASC")))
            rowSummary("WeeklySessionHoursASC") = ascHours
            Dim vacHours As Decimal = rowCol.Sum(Function(row) DecCheck(row("WeeklySessionHoursVAC")))
            rowSummary("WeeklySessionHoursVAC") = vacHours
            Dim lngATWeeklyFees As Decimal = rowCol.Sum(Function(row) DecCheck(row("WeeklyFee")))
            rowSummary("WeeklyFees") = lngATWeeklyFees
            lngAmountPaid = rowCol.Sum(Function(row) DecCheck(row("CCSAmount")))
            rowSummary("CCSAmount") = lngAmountPaid
            ' Surcharges - credits
            lngSurcharges = rowCol.Sum(Function(row) DecCheck(row("SurchargesCCSYes")) + DecCheck(row("SurchargesCCSNo")) - DecCheck(row("CreditsCCSYes")) - DecCheck(row("CreditsCCSNo")))
            ' Net adjustment for the week: surcharges from both the CCS-yes and CCS-no columns,
            ' minus credits from the same two columns.
            rowSummary("TotalSurchargeCredit") = lngSurcharges

            lngExcursion = rowCol.Sum(Function(row) DecCheck(row("ExcursionsCCSYes")) + DecCheck(row("ExcursionsCCSNo")))
            rowSummary("TotalExcursion") = lngExcursion

            Dim thirdPartyAmount = rowCol.Sum(Function(row) DecCheck(row("ThirdPartyAmount")))
            Dim totalAmountDue = rowCol.Sum(Function(row) DecCheck(row("AmountDue")))
            Dim totalAmountPaid = rowCol.Sum(Function(row) DecCheck(row("AmountPaid")))
            rowSummary("ThirdPartyAmount") = thirdPartyAmount
            rowSummary("AmountDue") = totalAmountDue
            ' PaymentMade is shown net of refunds. For example, 80 paid with 10 refunded displays
            ' as 70.
            rowSummary("PaymentMade") = totalAmountPaid - rowCol.Sum(Function(row) DecCheck(row("RefundGiven")))

            Dim amtDue As Decimal = totalAmountDue - totalAmountPaid
            Dim rowAmountDue As Decimal = amtDue + rowCol.Sum(Function(row) DecCheck(row("RefundGiven")))
            ' Example: an opening balance of 50 and a week with 100 due, 80 paid and 10 refunded
            ' gives 100 - 80 + 10 = 30, so this week's Balance is 80. A week with no rows adds 0.
            amountRunningBalance += rowAmountDue
            rowSummary("Balance") = amountRunningBalance

            rowSummary("ISSRecordPresent") = rowCol.Any(Function(row) BoolCheck(row("ISSRecordPresent")))
            rowSummary("KFundingSchemeAmount") = rowCol.Sum(Function(row) DecCheck(row("KFundingSchemeAmount")))
            rowSummary("ISHours") = rowCol.Sum(Function(row) DecCheck(row("WeeklyISHours")))
            ' Make any nil 0.00 decimals left blank
            For Each dc As DataColumn In dtSummary.Columns
                ' Zero decimals are blanked only after Balance has been added to the running
                ' total, so blanking affects the display and not the arithmetic. A Balance of
                ' exactly 0 is blanked too.
                If dc.DataType Is GetType(Decimal) Then
                    If DecCheck(rowSummary(dc)) = 0 Then
                        rowSummary(dc) = DBNull.Value
                    End If
                End If
            Next
            ' Weeks whose cycle, joined with dashes, produces the same text share one block. The
            ' first distinct key gets index 0 and so an even block, the next gets index 1, and so
            ' on, so neighbouring cycles alternate between True and False.
            Dim yearweektext As String = String.Join("-", clsCCSCalculator.GetWeeksCycle(yw))
            If Not fortnightWeeks.Contains(yearweektext) Then
                fortnightWeeks.Add(yearweektext)
            End If
            rowSummary("FortnightEvenBlock") = If(fortnightWeeks.IndexOf(yearweektext) Mod 2 = 0, True, False)
            rowSummary("IsCurrentYearWeek") = If(clsCentreDetails.CentreYearWeek = yw, True, False)
            dtSummary.Rows.Add(rowSummary)
            ' If AddToYW fails, GetNextYearWeek returns an empty string.
            yw = GetNextYearWeek(yw)
        Loop
        Return rtnDS
    End Function

    ''' <summary>
    ''' Works out the year-week window for one page of the data-entry grid. The window starts two
    ''' weeks before currYW and moves pageSize weeks for each page number, so page 0 starts two
    ''' weeks back and negative page numbers go backwards. The financial-year bounds containing the
    ''' page's start week are filled in as well.
    ''' </summary>
    Public Function GetDataEntryPageYW(currYW As String, pageNo As Integer, pageSize As Integer) As AccountDataEntryPage
        Dim result As New AccountDataEntryPage
        Dim iStartLoop As String = ""
        iStartLoop = currYW
        iStartLoop = clsYearWeekDates.AddToYW(currYW, -2)
        iStartLoop = clsYearWeekDates.AddToYW(iStartLoop, pageSize * pageNo)
        ' The start is clamped by string comparison, so a page cannot begin before year-week
        ' "1827". The end week is computed from the clamped start.
        If iStartLoop < "1827" Then
            iStartLoop = "1827"
        End If
        result.StartWeek = iStartLoop
        result.EndWeek = clsYearWeekDates.AddToYW(iStartLoop, pageSize)
        ' If Start week (iStartLoop) is >= 27 then financial year starts in same year and ends in next year
        If Mid(result.StartWeek, 3, 2) >= "27" Then
            ' Codes are two-digit year then two-digit week, and the financial year runs from week
            ' 27 to week 26 of the next year. Example: a start of 0530 gives 0527 to 0626, while a
            ' start of 0510 gives 0427 to 0526.
            result.FinancialStartWeek = Mid(iStartLoop, 1, 2) & "27"
            result.FinancialEndWeek = (CInt(Mid(iStartLoop, 1, 2)) + 1).ToString("00") & "26"
        Else
            result.FinancialStartWeek = (CInt(Mid(iStartLoop, 1, 2)) - 1).ToString("00") & "27"
            result.FinancialEndWeek = Mid(iStartLoop, 1, 2) & "26"
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns the child's generated fee transactions for one year-week, ordered by date, with
    ''' display columns added. A typeOfCare of 0 returns every type of care. Monday to Friday days
    ''' that have no transaction get an empty placeholder row, so the grid always shows the working
    ''' week.
    ''' </summary>
    Public Function GetDataEntryDetail(YW As String, childGuid As Guid, typeOfCare As modPublicVars.TypeOfCare) As DataTable
        Dim rtnTable As DataTable
        Dim newRow As DataRow

        Dim sqlCmd As New Text.StringBuilder()
        sqlCmd.Append("Select t.*
                            ,FORMAT(t.SessionTimeIn, 'HH:mm') + ' - ' + FORMAT(t.SessionTimeOut, 'HH:mm') as SessionTimes
                            ,FORMAT(t.SignedTimeIn, 'HH:mm') as SignedTimeIn
                            ,FORMAT(t.SignedTimeOut, 'HH:mm') as SignedTimeOut
                        From AccountTransactions as t")
        ' The week text has its quotes doubled, and the entry type is inserted as its integer
        ' value to match the stored column.
        sqlCmd.Append($" Where t.YearWeek = '{Replace(YW, "'", "''")}' And t.EntryType = {CInt(EntryTypes.Fees)} ")
        sqlCmd.Append($"   And t.ChildGuid = '{childGuid}' ")
        ' The boolean literal comes from GetBool, so the text matches what the database expects
        ' for true.
        sqlCmd.Append($"   And t.FeeGenerated = {gblDBConnector.GetBool(True)} ")
        If typeOfCare <> 0 Then
            sqlCmd.Append($" And t.TypeOfCare = {CInt(typeOfCare)} ")
        End If
        sqlCmd.Append(" order by t.TransDate ")

        rtnTable = gblDBConnector.GetDataTable(sqlCmd.ToString())
        ' These three columns exist only in memory. Session is left for the caller, EmptyAdded
        ' tells real rows from placeholders, and SignedHours is computed below.
        rtnTable.Columns.Add("Session", GetType(String))
        rtnTable.Columns.Add("EmptyAdded", GetType(Boolean))
        rtnTable.Columns.Add("SignedHours", GetType(Double))
        Dim iCnt As Integer

        Dim list_week_Nums As New List(Of Integer)
        Dim sessionList As New ArrayList

        For Each dr As DataRow In rtnTable.Rows
            dr("EmptyAdded") = False
            If (Not IsDBNull(dr("TransDate"))) Then
                ' DayOfWeek numbers Monday as 1 up to Friday as 5, and Sunday as 0. Only 1 to 5
                ' are checked when placeholders are added.
                iCnt = CDate(dr("TransDate")).DayOfWeek
                list_week_Nums.Add(iCnt)
            End If
            ' A zero excursion cost is blanked so that the grid shows an empty cell rather than 0.
            If DecCheck(dr("ExcursionCost")) = 0 Then
                dr("ExcursionCost") = DBNull.Value
            End If
            ' Hours are computed from the HH:mm strings formatted in the query. A result of 0,
            ' which includes a missing sign-in or sign-out, is stored as DBNull.
            Dim actHours As Double = DateTimeUtils.CalculateHours($"{dr("SignedTimeIn")}", $"{dr("SignedTimeOut")}")
            dr("SignedHours") = If(actHours = 0, DBNull.Value, actHours)
        Next
        Dim sessCode As Integer
        For sessCode = 1 To 5
            ' FirstOrDefault returns the day number itself when it is present, and 0 when it is
            ' absent. Because sessCode is never 0, a result of 0 means no transaction fell on that
            ' weekday.
            If list_week_Nums.Where(Function(x) x = sessCode _
                                    ).FirstOrDefault = 0 Then

                ' Placeholder rows carry only the keys and flags the grid needs. EmptyAdded = True
                ' marks them as never stored, and they are added to the returned table only.
                newRow = rtnTable.NewRow()
                newRow("TransDate") = GetDateFromDayOfWeek(
                                                        modDateRoutines.GetMondayDateFromYW(YW),
                                                        sessCode)
                newRow("ChildGuid") = childGuid.ToString()
                newRow("EntryType") = EntryTypes.Fees
                newRow("YearWeek") = YW
                newRow("absenceDocumentHeld") = False
                newRow("Absent") = False
                newRow("EmptyAdded") = True
                newRow("FeeGenerated") = True
                rtnTable.Rows.Add(newRow)

            End If
        Next


        Return rtnTable
    End Function

    ''' <summary>
    ''' Produces, for one year-week, one row per class of booked session with the number of fee
    ''' transactions on each day. Under it goes an indented "Absences" row with the absent counts,
    ''' added only when at least one day has an absence.
    ''' </summary>
    Public Function GetCentreBookingSummary(yw As String, childGuid As Guid) As DataTable
        Dim rtnTable As New DataTable
        rtnTable.Columns.Add("Class", GetType(String))
        rtnTable.Columns.Add("Mon", GetType(Integer))
        rtnTable.Columns.Add("Tue", GetType(Integer))
        rtnTable.Columns.Add("Wed", GetType(Integer))
        rtnTable.Columns.Add("Thu", GetType(Integer))
        rtnTable.Columns.Add("Fri", GetType(Integer))
        rtnTable.Columns.Add("Sat", GetType(Integer))
        rtnTable.Columns.Add("Sun", GetType(Integer))

        ' The classes are those whose sessions have at least one fee transaction in this
        ' year-week, listed once each and sorted by name.
        Dim dtClassifications As DataTable = gblDBConnector.GetDataTable(" select distinct Classifications.ClassificationsGUID,Classifications.Name" &
             " from Sessions,AccountTransactions,Classifications" &
             " where Classifications.ClassificationsGUID = Sessions.ClassGUID and" &
             " AccountTransactions.EntryGuid = Sessions.SessionsGUID and" &
             " AccountTransactions.YearWeek = '" & Replace(yw, "'", "''") & "' and" &
             " AccountTransactions.EntryType = " & EntryTypes.Fees &
             " order by Classifications.Name"
         )

        For Each drClass As DataRow In dtClassifications.Rows
            Dim rowbkno As DataRow = rtnTable.NewRow()
            Dim rowbkncnt = rtnTable.NewRow()
            rowbkno("Class") = drClass("Name").ToString()
            rowbkncnt("Class") = "    Absences"
            Dim sqlCmd = "Select AccountTransactions.AccountTransactionsGUID, AccountTransactions.Transdate, AccountTransactions.Absent, AccountTransactions.SessionHours, AccountTransactions.SessionType" &
                   " from AccountTransactions, Sessions" &
                   " where AccountTransactions.EntryGuid = Sessions.SessionsGUID and" &
                   " AccountTransactions.YearWeek = '" & Replace(yw, "'", "''") & "' and" &
                   " Sessions.ClassGUID = '" & drClass("ClassificationsGUID").ToString() & "' and" &
                   " AccountTransactions.EntryType = " & EntryTypes.Fees

            Dim dtClsData As DataTable = gblDBConnector.GetDataTable(sqlCmd)
            ' Absent is copied into a Boolean column through BoolCheck, so the later filter Abs =
            ' True works on a plain Boolean and does not meet DBNull.
            dtClsData.Columns.Add("Abs", GetType(Boolean))

            For Each dr As DataRow In dtClsData.Rows
                If BoolCheck(dr("Absent")) Then
                    dr("Abs") = True
                Else
                    dr("Abs") = False
                End If
            Next
            Dim currDate As DateTime = clsYearWeekDates.GetMondayDateFromYW(yw)

            ' DataTable expressions read #...# dates as month/day/year. The slashes are escaped so
            ' the culture's date separator cannot replace them. Only transactions whose Transdate
            ' equals this exact date value are counted.
            rowbkno("Mon") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "#")
            rowbkncnt("Mon") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "# and Abs = True")

            currDate = currDate.AddDays(1)

            rowbkno("Tue") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "#")
            rowbkncnt("Tue") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "# and Abs = True")

            currDate = currDate.AddDays(1)

            rowbkno("Wed") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "#")
            rowbkncnt("Wed") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "# and Abs = True")

            currDate = currDate.AddDays(1)

            rowbkno("Thu") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "#")
            rowbkncnt("Thu") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "# and Abs = True")

            currDate = currDate.AddDays(1)

            rowbkno("Fri") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "#")
            rowbkncnt("Fri") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "# and Abs = True")

            currDate = currDate.AddDays(1)

            rowbkno("Sat") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "#")
            rowbkncnt("Sat") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "# and Abs = True")

            currDate = currDate.AddDays(1)

            rowbkno("Sun") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "#")
            rowbkncnt("Sun") = dtClsData.Compute("Count(AccountTransactionsGUID)", "Transdate = #" & currDate.ToString("MM\/dd\/yyyy") & "# and Abs = True")

            currDate = currDate.AddDays(1)

            ' The class row is always added. The absences row follows directly under it only when
            ' some day's absent count is above zero, which keeps each pair together.
            rtnTable.Rows.Add(rowbkno)

            If Not IsDBNull(rowbkncnt("Mon")) AndAlso rowbkncnt("Mon") > 0 OrElse Not IsDBNull(rowbkncnt("Tue")) AndAlso rowbkncnt("Tue") > 0 OrElse Not IsDBNull(rowbkncnt("Wed")) AndAlso rowbkncnt("Wed") > 0 OrElse Not IsDBNull(rowbkncnt("Thu")) AndAlso rowbkncnt("Thu") > 0 OrElse Not IsDBNull(rowbkncnt("Fri")) AndAlso rowbkncnt("Fri") > 0 OrElse Not IsDBNull(rowbkncnt("Sat")) AndAlso rowbkncnt("Sat") > 0 OrElse Not IsDBNull(rowbkncnt("Sun")) AndAlso rowbkncnt("Sun") > 0 Then
                rtnTable.Rows.Add(rowbkncnt)
            End If
        Next
        Return rtnTable
    End Function

    ''' <summary>
    ''' Builds one row per year-week from startWeek to endWeek inclusive. Each row gets daily
    ''' session hours and generated, absence and excursion flags, all computed from bookingData,
    ''' which is normally the table returned by GetBookingsData.
    ''' </summary>
    Public Function GetBookingSummary(startWeek As String, endWeek As String, childGuid As Guid, bookingData As DataTable) As DataTable
        ' populate the summary data for the specified week - should be the current year week
        Dim dtSummary As New DataTable
        ' Populate result set  dt
        dtSummary.Columns.Add("YearWeek", GetType(String))
        dtSummary.Columns.Add("WeekEnding", GetType(Date))
        dtSummary.Columns.Add("Mon", GetType(Decimal))
        dtSummary.Columns.Add("Tue", GetType(Decimal))
        dtSummary.Columns.Add("Wed", GetType(Decimal))
        dtSummary.Columns.Add("Thu", GetType(Decimal))
        dtSummary.Columns.Add("Fri", GetType(Decimal))
        dtSummary.Columns.Add("Sat", GetType(Decimal))
        dtSummary.Columns.Add("Sun", GetType(Decimal))

        dtSummary.Columns.Add("MonGen", GetType(Boolean))
        dtSummary.Columns.Add("TueGen", GetType(Boolean))
        dtSummary.Columns.Add("WedGen", GetType(Boolean))
        dtSummary.Columns.Add("ThuGen", GetType(Boolean))
        dtSummary.Columns.Add("FriGen", GetType(Boolean))
        dtSummary.Columns.Add("SatGen", GetType(Boolean))
        dtSummary.Columns.Add("SunGen", GetType(Boolean))

        dtSummary.Columns.Add("MonHasAbsence", GetType(Boolean))
        dtSummary.Columns.Add("TueHasAbsence", GetType(Boolean))
        dtSummary.Columns.Add("WedHasAbsence", GetType(Boolean))
        dtSummary.Columns.Add("ThuHasAbsence", GetType(Boolean))
        dtSummary.Columns.Add("FriHasAbsence", GetType(Boolean))
        dtSummary.Columns.Add("SatHasAbsence", GetType(Boolean))
        dtSummary.Columns.Add("SunHasAbsence", GetType(Boolean))

        dtSummary.Columns.Add("MonExcursion", GetType(Boolean))
        dtSummary.Columns.Add("TueExcursion", GetType(Boolean))
        dtSummary.Columns.Add("WedExcursion", GetType(Boolean))
        dtSummary.Columns.Add("ThuExcursion", GetType(Boolean))
        dtSummary.Columns.Add("FriExcursion", GetType(Boolean))
        dtSummary.Columns.Add("SatExcursion", GetType(Boolean))
        dtSummary.Columns.Add("SunExcursion", GetType(Boolean))

        If endWeek < startWeek Then
            Throw New Exception("Invalid yearweek End Week must be More than Start Week")
        End If
        Dim yw As String
        Dim rowSummary As DataRow
        yw = startWeek
        ' Unlike GetDataEntry, this loop includes endWeek itself.
        Do While yw <= endWeek
            rowSummary = dtSummary.NewRow()
            rowSummary("YearWeek") = yw
            rowSummary("WeekEnding") = modDateRoutines.GetMondayDateFromYW(yw).AddDays(6)
            updateSummaryForYW(rowSummary, bookingData)
            dtSummary.Rows.Add(rowSummary)
            yw = GetNextYearWeek(yw)
        Loop
        Return dtSummary
    End Function

    ''' <summary>
    ''' Public entry point for refreshing one existing summary row, for example after bookingData
    ''' has changed, without rebuilding the whole table.
    ''' </summary>
    Public Sub updateSummaryForYW(summRow As DataRow, bookingData As DataTable)
        PopulateSummaryData(summRow, bookingData)
    End Sub

    ''' <summary>
    ''' Fills the seven day columns of dr, starting from the Monday of dr's YearWeek. bookingData
    ''' must have Transdate, SessionHours, FeeGenerated, Absent and ExcursionGuid columns. When
    ''' either argument is Nothing, the row is left unchanged.
    ''' </summary>
    Private Sub PopulateSummaryData(dr As DataRow, bookingData As DataTable)
        If dr IsNot Nothing AndAlso bookingData IsNot Nothing Then
            Dim currWorkDay As Date
            currWorkDay = clsYearWeekDates.GetMondayDateFromYW(CStr(dr("YearWeek")))

            ' Sum over no matching rows yields DBNull, so a day with no bookings shows blank
            ' rather than 0.
            dr("Mon") = bookingData.Compute("Sum(SessionHours)",
                                            $"Transdate = #{currWorkDay:yyyy-MM-dd}#")
            ' The flag is true when any booking that day has its fee generated. CStr(True) puts
            ' the text "True" into the filter.
            dr("MonGen") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# And FeeGenerated = " & CStr(True)) > 0
            ' True when any booking that day is marked absent, so the day can be shown as having
            ' an absence even if other bookings were attended.
            dr("MonHasAbsence") = bookingData.Compute("Count(SessionHours)", $"Transdate = #{currWorkDay:yyyy-MM-dd}# And Absent = True") > 0
            ' Counts only bookings whose ExcursionGuid is neither empty text nor the all-zero
            ' Guid, so a cleared excursion link does not set the flag.
            dr("MonExcursion") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# And ExcursionGuid <> '' and ExcursionGuid <> '" & Guid.Empty.ToString() & "'") > 0
            currWorkDay = currWorkDay.AddDays(1)
            dr("Tue") = bookingData.Compute("Sum(SessionHours)",
                                            $"Transdate = #{currWorkDay:yyyy-MM-dd}#")
            dr("TueGen") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# And FeeGenerated = " & CStr(True)) > 0
            dr("TueHasAbsence") = bookingData.Compute("Count(SessionHours)", $"Transdate = #{currWorkDay:yyyy-MM-dd}# And Absent = True") > 0
            dr("TueExcursion") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# And ExcursionGuid <> '' And ExcursionGuid <> '" & Guid.Empty.ToString() & "' ") > 0

            currWorkDay = currWorkDay.AddDays(1)
            dr("Wed") = bookingData.Compute("Sum(SessionHours)",
                                            $"Transdate = #{currWorkDay:yyyy-MM-dd}#")
            dr("WedGen") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# And FeeGenerated = " & CStr(True)) > 0
            dr("WedHasAbsence") = bookingData.Compute("Count(SessionHours)", $"Transdate = #{currWorkDay:yyyy-MM-dd}# And Absent = True") > 0
            dr("WedExcursion") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# and ExcursionGuid <> '' and ExcursionGuid <> '" & Guid.Empty.ToString() & "' ") > 0

            currWorkDay = currWorkDay.AddDays(1)
            dr("Thu") = bookingData.Compute("Sum(SessionHours)",
                                            $"Transdate = #{currWorkDay:yyyy-MM-dd}#")
            dr("ThuGen") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# And FeeGenerated = " & CStr(True)) > 0
            dr("ThuHasAbsence") = bookingData.Compute("Count(SessionHours)", $"Transdate = #{currWorkDay:yyyy-MM-dd}# And Absent = True") > 0
            dr("ThuExcursion") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# and ExcursionGuid <> '' and ExcursionGuid <> '" & Guid.Empty.ToString() & "' ") > 0

            currWorkDay = currWorkDay.AddDays(1)
            dr("Fri") = bookingData.Compute("Sum(SessionHours)",
                                            $"Transdate = #{currWorkDay:yyyy-MM-dd}#")
            dr("FriGen") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# And FeeGenerated = " & CStr(True)) > 0
            dr("FriHasAbsence") = bookingData.Compute("Count(SessionHours)", $"Transdate = #{currWorkDay:yyyy-MM-dd}# And Absent = True") > 0
            dr("FriExcursion") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# And ExcursionGuid <> '' and ExcursionGuid <> '" & Guid.Empty.ToString() & "' ") > 0

            currWorkDay = currWorkDay.AddDays(1)
            dr("Sat") = bookingData.Compute("Sum(SessionHours)",
                                            $"Transdate = #{currWorkDay:yyyy-MM-dd}#")
            dr("SatGen") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# And FeeGenerated = " & CStr(True)) > 0
            dr("SatHasAbsence") = bookingData.Compute("Count(SessionHours)", $"Transdate = #{currWorkDay:yyyy-MM-dd}# And Absent = True") > 0
            dr("SatExcursion") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# and ExcursionGuid <> '' and ExcursionGuid <> '" & Guid.Empty.ToString() & "' ") > 0

            currWorkDay = currWorkDay.AddDays(1)
            dr("Sun") = bookingData.Compute("Sum(SessionHours)",
                                            $"Transdate = #{currWorkDay:yyyy-MM-dd}#")
            dr("SunGen") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# and FeeGenerated = " & CStr(True)) > 0
            dr("SunHasAbsence") = bookingData.Compute("Count(SessionHours)", $"Transdate = #{currWorkDay:yyyy-MM-dd}# And Absent = True") > 0
            dr("SunExcursion") = bookingData.Compute("Count(SessionHours)", "Transdate = #" & currWorkDay.ToString("MM\/dd\/yyyy") & "# and ExcursionGuid <> '' and ExcursionGuid <> '" & Guid.Empty.ToString() & "' ") > 0
        End If
    End Sub

    ''' <summary>
    ''' Returns the child's fee transactions between the two year-weeks, inclusive, ordered by date.
    ''' For a transaction whose fee is already generated, its stored times, hours and amount are
    ''' kept. For the others, the current session definition's values are used when that session
    ''' still exists, so ungenerated bookings follow later session changes.
    ''' </summary>
    Public Function GetBookingsData(startYearWeek As String, endYearWeek As String, childGuid As Guid) As DataTable
        Return gblDBConnector.GetDataTable($"select trans.*,
	                                        IIf(trans.FeeGenerated = True Or s.Start Is Null, trans.SessionTimeIn, s.Start) as SessionTimeIn,
	                                        IIf(trans.FeeGenerated = True Or s.Finish Is Null, trans.SessionTimeOut, s.Finish) as SessionTimeOut,
	                                        IIf(trans.FeeGenerated = True Or s.Hours Is Null, trans.SessionHours, s.Hours) as SessionHours,
	                                        IIf(trans.FeeGenerated = True Or s.Cost Is Null, trans.Amount, s.Cost) as Amount	
                                        from AccountTransactions as trans
                                        Left Join Sessions as s On trans.EntryGuid = s.SessionsGuid
                                        where YearWeek between '{Replace(startYearWeek, "'", "''")}' and '{Replace(endYearWeek, "'", "''")}' and ChildGUID = '{childGuid}' and EntryType = {CInt(EntryTypes.Fees)} order by TransDate")
    End Function
    ''' <summary>
    ''' Returns the child's booking template rows joined to their sessions. Template rows whose
    ''' session no longer exists are dropped by the inner join. Times fall back to the template's
    ''' own values when the session has none. Type of care comes from the session's class when it
    ''' has one, otherwise from the template.
    ''' </summary>
    Public Function GetTemplateData(childGuid As Guid) As DataTable
        Return gblDBConnector.GetDataTable("Select bt.*,
                                            IIf(s.Start Is Null, bt.SessionTimeIn, s.Start) as SessionTimeIn,
                                            IIf(s.Finish Is Null, bt.SessionTimeOut, s.Finish) as SessionTimeOut,
                                            s.Name as SessionName,
                                            s.SessionsGuid,
                                            s.Cost as Amount,
                                            s.Hours,
                                            c.Code + ' - ' + s.Name as Description,
                                            IIf(c.TypeOfCare Is Null, bt.TypeOfCare, c.TypeOfCare) as TypeOfCare
                                        From (BookingsTemplate as bt
                                        Inner Join Sessions as s On bt.SessionGuid = s.SessionsGuid)
                                        Left Join Classifications as c On c.ClassificationsGuid = s.ClassGuid
                                        Where bt.ChildGuid = '" & childGuid.ToString() & "'")

    End Function

    ''' <summary>
    ''' Advances a year-week code by one week. Any failure in AddToYW yields an empty string instead
    ''' of an exception.
    ''' </summary>
    Public Shared Function GetNextYearWeek(yw As String) As String
        Try
            Return clsYearWeekDates.AddToYW(yw, 1)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the child's enrolments that have a non-empty enrolment ID, provided the child is
    ''' visible, sorted by arrangement start date. A row that cannot be parsed is rethrown wrapped
    ''' with the child's Guid.
    ''' </summary>
    Public Shared Function GetChildEnrolmentsByChildGuid(childGuid As Guid) As List(Of EnrolmentSearchFields)
        Dim dtChildEnrolments As DataTable

        dtChildEnrolments = gblDBConnector.GetDataTable($"Select e.*, c.Surname + ', ' + c.FirstName as KMChildName, c.FamilyGuid
 From CCSEnrolments as e
 Inner Join Children as c On e.ChildGuid = c.ChildrenGuid
 Where e.ChildGuid = '{childGuid}' And IIf(e.EnrolmentId is null, 0, len(e.EnrolmentId)) > 0
 	And c.Visible = True
 Order By e.ArrangementStartDate")
        Try
            Return ParseDataTableToEnrolments(dtChildEnrolments)
        Catch ex As Exception
            Throw New InvalidOperationException($"Error to load the enrolments for the child {childGuid}.", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns every stored row for this enrolment ID whose child is visible. Rows are stored per
    ''' enrolment ID and occurrence number, so one ID can yield several entries, sorted by
    ''' arrangement start.
    ''' </summary>
    Public Shared Function GetChildEnrolmentsByEnrolmentId(enrolmentId As String) As List(Of EnrolmentSearchFields)
        Dim dtChildEnrolments As DataTable

        dtChildEnrolments = gblDBConnector.GetDataTable($"Select e.*, c.Surname + ', ' + c.FirstName as KMChildName, c.FamilyGuid
 From CCSEnrolments as e
 Inner Join Children as c On e.ChildGuid = c.ChildrenGuid
 Where e.EnrolmentId = '{Replace(enrolmentId, "'", "''")}' And c.Visible = True
 Order By e.ArrangementStartDate")
        Try
            Return ParseDataTableToEnrolments(dtChildEnrolments)
        Catch ex As Exception
            Throw New InvalidOperationException($"Error to load the enrolments for the child {enrolmentId}.", ex)
        End Try
    End Function

    ''' <summary>
    ''' Converts each row into EnrolmentSearchFields. Guid.Parse throws on an empty or malformed
    ''' guid, which the callers wrap. Null text columns become empty strings.
    ''' </summary>
    Private Shared Function ParseDataTableToEnrolments(dtChildEnrolments As DataTable) As IList(Of EnrolmentSearchFields)
        Dim enrollments As New List(Of EnrolmentSearchFields)

        For Each dr As DataRow In dtChildEnrolments.Rows
            Dim ef As New EnrolmentSearchFields()
            ef.EnrolmentGuid = Guid.Parse(String.Format("{0}", dr("EnrolmentGuid")))
            ef.EnrolmentId = String.Format("{0}", dr("EnrolmentId"))
            ef.Status = String.Format("{0}", dr("latestStatus"))
            ef.ArrangementType = String.Format("{0}", dr("arrangementType"))
            ef.IsInactiveInKm = BoolCheck(dr("IsInactiveInKm"))
            ef.ChildGuid = Guid.Parse(String.Format("{0}", dr("ChildGuid")))

            ' A null or unparsable date makes TryParse fail and leaves the default Date value,
            ' which the validity checks treat as "not set".
            Date.TryParse(String.Format("{0}", dr("arrangementStartDate")), ef.ArrangementStartDate)
            Date.TryParse(String.Format("{0}", dr("arrangementEndDate")), ef.ArrangementEndDate)
            Date.TryParse(String.Format("{0}", dr("enrolmentEndDate")), ef.EnrolmentEndDate)
            ef.EnrolmentDataRow = dr
            enrollments.Add(ef)
        Next
        Return enrollments
    End Function

    ''' <summary>
    ''' Returns the ID of the first inclusion-support case for this enrolment that covers the
    ''' attendance date, inclusive at both ends. The case must not be Cancelled or Not Approved and
    ''' must match the care type. Returns Nothing when no case qualifies. With several matches, the
    ''' first row as returned by the database wins, since the query has no ordering.
    ''' </summary>
    Public Shared Function GetISSCaseID(EnrolmentID As String, DateOfAttendance As DateTime, typeOfCare As modPublicVars.TypeOfCare) As String

        Dim dtISS As DataTable
        Dim strSql As String = ""
        ' A care type missing from the mapper becomes an empty string, so only cases with an empty
        ' case type can match it.
        Dim typeOfCareISS As String = frmCCMSInclusionSupportValidation.dicCareTypesMapper.GetOrDefault(typeOfCare, "")
        strSql = " SELECT ISCase.ISCaseID, ISCase.EnrolmentID, ISCase.ISCaseStartDate, ISCase.ISCaseEndDate, ISCase.ISCaseType, ISCase.Status " &
                 " FROM ISCase " &
                 " WHERE ISCase.EnrolmentID = '" & Replace(EnrolmentID, "'", "''") & "' AND ISCase.ISCaseStartDate <= " & SqlDate(DateOfAttendance) &
                 " AND ISCase.ISCaseEndDate >= " & SqlDate(DateOfAttendance) &
                 $" AND ISCase.Status <> 'Cancelled' AND ISCase.Status <> 'Not Approved' And ISCase.ISCaseType = '{typeOfCareISS}' "
        dtISS = gblDBConnector.GetDataTable(strSql)

        If dtISS.Rows.Count > 0 Then
            GetISSCaseID = CStr(dtISS.Rows(0).Item(0))
        Else
            GetISSCaseID = Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds a display string of approved hours per day for one case, for example a DayOfCare of
    ''' "Monday" with 5 hours gives "Mo  5 hrs  ". A row whose values cannot be converted is skipped
    ''' silently. No rows gives an empty string.
    ''' </summary>
    Public Shared Function getISSDaysApproved(inISCaseID As String, inEnrolmentID As String) As String
        Dim dtISS As DataTable
        Dim strISSApprovedDates As String = ""
        dtISS = gblDBConnector.GetDataTable("Select DayOfCare,MaximumHrsForSetting From ISCaseHours Where ISCaseID = '" & Replace(inISCaseID, "'", "''") & "' and FACSIAEnrolmentID = '" & Replace(inEnrolmentID, "'", "''") & "'")
        For Each dr As DataRow In dtISS.Rows
            Try
                strISSApprovedDates = strISSApprovedDates & Mid(Trim(CStr(dr("DayOfCare"))), 1, 2) & "  " & Trim(CStr(dr("MaximumHrsForSetting"))) & " hrs  "
            Catch ex As Exception

            End Try
        Next
        Return strISSApprovedDates
    End Function

    ''' <summary>
    ''' Returns "Start: ... - End: ..." for the first matching case, or an empty string when no row
    ''' matches or the dates cannot be formatted.
    ''' </summary>
    Public Shared Function getISSStartEnd(inISCaseID As String, inEnrolmentID As String) As String
        Dim dtISS As DataTable
        Dim strISS As String = ""
        dtISS = gblDBConnector.GetDataTable("Select ISCaseStartDate, ISCaseEndDate From ISCase Where ISCaseID = '" & Replace(inISCaseID, "'", "''") & "' and EnrolmentID = '" & Replace(inEnrolmentID, "'", "''") & "'")
        If dtISS.Rows.Count > 0 Then
            Try
                strISS = "Start: " & DateCheckToStr(dtISS.Rows(0)("ISCaseStartDate")) & " - End: " & DateCheckToStr(dtISS.Rows(0)("ISCaseEndDate"))
            Catch ex As Exception

            End Try
        End If
        Return strISS
    End Function

    ''' <summary>
    ''' Finds the family for an enrolment's individual. It first takes the first family whose CRN
    ''' matches, ignoring case. Failing that, it matches the guardian's full name: a single match is
    ''' taken, and among several or none, the one whose guardian date of birth matches. Returns the
    ''' FamilyGUID as text, or an empty string when nothing matches.
    ''' </summary>
    Private Shared Function LocateFamilyGuid(familyTable As DataTable, enrolment As Enrolment) As String

        Dim drRow As DataRow = Nothing
        Dim familyRows = familyTable.AsEnumerable()
        drRow = familyRows.FirstOrDefault(Function(row) String.Compare($"{row("CRN")}", enrolment.IndividualCrn, True) = 0)

        If drRow Is Nothing Then
            Dim namedRows = familyRows.Where(Function(row) String.Compare($"{row("GuardiansFirstName")} {row("GuardiansSurname")}", $"{enrolment.IndividualFirstName} {enrolment.IndividualLastName}", True) = 0)
            If namedRows.Count = 1 Then
                drRow = namedRows(0)
            Else
                ' This tie-break runs on the name matches only. When there were none, or the
                ' enrolment has no individual date of birth, the result is Nothing.
                drRow = namedRows.FirstOrDefault(Function(row) enrolment.IndividualDateOfBirth.HasValue AndAlso $"{row("GuardiansDOB"):yyyy-MM-dd}".Equals($"{enrolment.IndividualDateOfBirth:yyyy-MM-dd}"))
            End If
        End If

        Return $"{drRow?("FamilyGUID")}"
    End Function

    ''' <summary>
    ''' Finds the KM child for an enrolment that has no stored row yet. A single CRN match is taken
    ''' directly. Several CRN matches are narrowed to the one in the resolved family. With no CRN
    ''' match, name plus family is used, and if that is not unique, date of birth as well. Nothing
    ''' makes the caller record the enrolment as mismatched.
    ''' </summary>
    Private Shared Function LocateChildRow(childrenTable As DataTable, enrolment As Enrolment, familyGuid As String) As DataRow
        Dim drChild As DataRow = Nothing
        Dim childRows = childrenTable.AsEnumerable()

        Dim crnRows = childRows.Where(Function(row) $"{row("CRN")}".Equals(enrolment.ChildCrn, StringComparison.OrdinalIgnoreCase))
        If crnRows.Count = 1 Then
            drChild = crnRows.FirstOrDefault()
        ElseIf crnRows.Count > 1 Then
            ' When several children share the CRN, only the one in the resolved family is
            ' accepted. If none of them is in that family, the result is Nothing, and the name
            ' search below is not tried.
            drChild = crnRows.FirstOrDefault(Function(row) $"{row("FamilyGuid")}".Equals(familyGuid, StringComparison.OrdinalIgnoreCase))
        Else
            ' The name search is limited to the resolved family. An empty familyGuid therefore
            ' matches only children whose FamilyGuid is also empty.
            Dim namedRows = childRows.Where(Function(row) $"{row("FirstName")} {row("Surname")}".Equals($"{enrolment.ChildFirstName} {enrolment.ChildLastName}", StringComparison.OrdinalIgnoreCase)).Where(Function(row) $"{row("FamilyGuid")}".Equals(familyGuid, StringComparison.OrdinalIgnoreCase))
            If namedRows.Count = 1 Then
                drChild = namedRows.FirstOrDefault()
            Else
                ' Reached with zero or several name matches. The dates are compared as yyyy-MM-dd
                ' text, so any time part does not matter.
                drChild = namedRows.FirstOrDefault(Function(row) $"{row("DOB"):yyyy-MM-dd}".Equals($"{enrolment.ChildDateOfBirth:yyyy-MM-dd}", StringComparison.OrdinalIgnoreCase))
            End If
        End If
        Return drChild
    End Function

    ''' <summary>
    ''' Returns the account balance from all AccountSummary weeks before yearWeek, using the same
    ''' amount due minus paid plus refunds formula as the opening balance in GetDataEntry, so both
    ''' agree for the same week.
    ''' </summary>
    Public Shared Function GetBalanceUntilYearWeek(childId As String, yearWeek As String) As Decimal

        ' Calculate the current balance.
        Return DecCheck(
            gblDBConnector.GetSQLValue(
                $"Select Sum(AmountDue - AmountPaid + RefundGiven) From AccountSummary Where ChildGuid = '{Replace(childId, "'", "''")}' And YearWeek < '{Replace(yearWeek, "'", "''")}'"))

    End Function


End Class
