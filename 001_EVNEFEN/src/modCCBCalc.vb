' Keeps each child's weekly CCBSummary rows consistent with the Transactions table and with
' attendance and session records, and reads the estimate settings that apply to a child's week.
' GetEstimatedValues takes those settings from either the week's CCBSummary row or the child's own
' record. The two check routines compare the distinct fee-generated weeks in Transactions with
' CCBSummary: one adds bare summary rows for missing weeks, the other reports a missing week.
' SyncChildsAccount works through each care type with an approval ID for one child and week. It
' feeds that week's sessions to the session sync routines, then rebuilds, recalculates and saves
' the summary row through a command builder. Data access mixes the shared gblDBConnector helpers
' with direct OleDb connections opened from gblConnectionString.
Imports System.Data.OleDb

Partial Module modCCBCalc
    ''' <summary>
    ''' Fills a new clsEstimatedCCBFields from one of two sources. The week's CCBSummary row is used
    ''' when any of its four weekly hour totals is nonzero; otherwise the child's Children record is
    ''' used. For example, a summary row with WeeklyHours 0, ASC 0, BSC 0 and VAC 12 is read
    ''' directly. All four at zero, or no row at all, falls back to Children.
    ''' </summary>
    Public Function GetEstimatedValues(inYearWeek As String, inChildID As Long, inFamilyID As Long) As clsEstimatedCCBFields
        Dim TableToLookInForCurrentStatus As String = ""

        ' The result is assigned first, so every early exit returns an object with default field
        ' values rather than Nothing. That covers the centre-type check and a child with no
        ' Children row.
        GetEstimatedValues = New clsEstimatedCCBFields

        ' Centre type 7 returns the default object without querying the database.
        If clsCentreDetails.CentreType = 7 Then
            Exit Function
        End If

        Dim cn As IDbConnection = gblDBConnector.GetDbConnection
        Dim cdr As IDataReader
        ' Both values are concatenated into the SQL text; single quotes in the year-week are
        ' doubled so it stays one string literal.
        cdr = gblDBConnector.GetDataReader("Select * From CCBSummary Where ChildID = " & inChildID & " and YearWeek = '" & Replace(inYearWeek, "'", "''") & "'", cn)
        If cdr.Read Then
            ' A row whose four hour totals are all zero is treated like a missing row, so the
            ' settings come from the child's record instead.
            If DecCheck(cdr("WeeklyHours")) = 0 And DecCheck(cdr("WeeklyHoursASC")) = 0 And DecCheck(cdr("WeeklyHoursBSC")) = 0 And DecCheck(cdr("WeeklyHoursVAC")) = 0 Then
                TableToLookInForCurrentStatus = "ChildsFile"
            Else
                TableToLookInForCurrentStatus = "SummaryFile"
            End If
        Else
            TableToLookInForCurrentStatus = "ChildsFile"
        End If

        If TableToLookInForCurrentStatus = "ChildsFile" Then
            Dim dr2 As IDataReader = gblDBConnector.GetDataReader("Select * From Children Where ID = " & inChildID, cn)
            If dr2.Read Then
                GetEstimatedValues.CCBPerentage = DecCheck(dr2("EstimatedCCBPercentage"))
                GetEstimatedValues.MaxEligleHours = DecCheck(dr2("NominatedCCBHours"))
                ' The value goes through DecCheck and then CBool, so any nonzero number gives True
                ' and zero gives False.
                GetEstimatedValues.EstimateGCCB = CBool(DecCheck(dr2("EstimateGCCB")))
                GetEstimatedValues.HigherJetRate = BoolCheck(dr2("HigherJetRate"))
                GetEstimatedValues.ExtendedHoursReason = DecCheck(dr2("ExtendedHoursReason"))
                GetEstimatedValues.CCBSpecialReason = DecCheck(dr2("CCBSpecialReason"))
                GetEstimatedValues.CCRRebate = BoolCheck(dr2("EstimateCCR"))
                GetEstimatedValues.CCRRebate50 = BoolCheck(dr2("EstimateCCR50"))
                GetEstimatedValues.SchoolAge = BoolCheck(dr2("SchoolAge"))
                GetEstimatedValues.SiblingInOtherCare = NumCheck(dr2("SiblingsInOtherCare"))

                ' This branch reads no attendance IDs, so all four are set to empty strings; only
                ' the summary branch fills them.
                GetEstimatedValues.AttendanceID = ""
                GetEstimatedValues.AttendanceIDBSC = ""
                GetEstimatedValues.AttendanceIDASC = ""
                GetEstimatedValues.AttendanceIDVAC = ""
            End If
            dr2.Close()
        Else
            ' cdr is still positioned on the summary row read above. Note that the percentage
            ' column here is CCBPercentage, not EstimatedCCBPercentage as in Children.
            GetEstimatedValues.CCBPerentage = DecCheck(cdr("CCBPercentage"))
            GetEstimatedValues.MaxEligleHours = DecCheck(cdr("NominatedCCBHours"))
            GetEstimatedValues.EstimateGCCB = CBool(DecCheck(cdr("EstimateGCCB")))
            GetEstimatedValues.HigherJetRate = BoolCheck(cdr("HigherJetRate"))
            GetEstimatedValues.ExtendedHoursReason = DecCheck(cdr("ExtendedHoursReason"))
            GetEstimatedValues.CCBSpecialReason = DecCheck(cdr("CCBSpecialReason"))
            GetEstimatedValues.CCRRebate = BoolCheck(cdr("EstimateCCR"))
            GetEstimatedValues.CCRRebate50 = BoolCheck(cdr("EstimateCCR50"))
            GetEstimatedValues.SchoolAge = BoolCheck(cdr("SchoolAge"))
            GetEstimatedValues.SiblingInOtherCare = NumCheck(cdr("SiblingsInOtherCare"))

            GetEstimatedValues.AttendanceID = dbNullCheck(cdr("AttendanceID"))
            GetEstimatedValues.AttendanceIDBSC = dbNullCheck(cdr("AttendanceIDBSC"))
            GetEstimatedValues.AttendanceIDASC = dbNullCheck(cdr("AttendanceIDASC"))
            GetEstimatedValues.AttendanceIDVAC = dbNullCheck(cdr("AttendanceIDVAC"))

        End If
        ' The summary reader is closed only after the branch because the summary branch reads from
        ' it; the connection is closed last.
        cdr.Close()
        cn.Close()
    End Function

    ''' <summary>
    ''' Ensures a CCBSummary row exists for every week in which the child has fee-generated
    ''' transactions. Both result sets are loaded into one DataSet, and each missing week is added
    ''' as a row holding only YearWeek, ChildID and FamilyID. The command builder turns those added
    ''' rows into inserts. Any exception is shown in a message box and swallowed, so callers get no
    ''' signal of failure.
    ''' </summary>
    Public Sub CheckForMissingCCBSummaryRows(ChildID As Long)
        Try
            Dim sSQL As String

            Using oConn As New OleDbConnection(gblConnectionString)

                If oConn.State = ConnectionState.Closed Then
                    oConn.Open()
                End If

                Using oDataSet As New DataSet

                    'Create the transactions Data Adapter.    
                    sSQL = "SELECT DISTINCT Transactions.ChildID, Transactions.FamilyID, Transactions.YearWeek " &
                        "FROM Transactions " &
                        "WHERE Transactions.ChildID  = " & ChildID & " and FeeGenerated = -1  " &
                        "ORDER BY Transactions.YearWeek "
                    ' FeeGenerated = -1 matches the -1 stored for True, so only fee-generated
                    ' lines count; DISTINCT reduces them to one row per child, family and week.
                    Using oAdaptor As New OleDbDataAdapter(sSQL, oConn)
                        oAdaptor.Fill(oDataSet, "Transactions")
                    End Using


                    'Now Do the summary
                    sSQL = "SELECT YearWeek, ChildID, FamilyID " &
                            "FROM CCBSummary " &
                            "WHERE ChildID  = " & ChildID & " " &
                            "ORDER BY YearWeek "

                    ' This adapter stays in scope past the loop because the command builder below
                    ' generates its insert command from this same CCBSummary SELECT.
                    Using oAdaptor As New OleDbDataAdapter(sSQL, oConn)

                        oAdaptor.Fill(oDataSet, "Summary")

                        ' A week can appear twice here if it has two FamilyIDs. The second pass
                        ' then finds the row added by the first, so at most one summary row is
                        ' added per week.
                        For Each oRow As DataRow In oDataSet.Tables("Transactions").Rows  'we have records here for weeks without totals in the summary!!!

                            ' DataTable.Select uses the same quote doubling as SQL, so a year-week
                            ' containing an apostrophe still compares as one literal.
                            If oDataSet.Tables("Summary").Select("YearWeek = '" & Replace(oRow("YearWeek").ToString, "'", "''") & "'").Length = 0 Then
                                Dim dr As DataRow = oDataSet.Tables("Summary").NewRow
                                dr("YearWeek") = oRow("YearWeek").ToString
                                dr("ChildID") = oRow("ChildID").ToString
                                dr("FamilyID") = oRow("FamilyID").ToString
                                oDataSet.Tables("Summary").Rows.Add(dr)
                            End If
                        Next

                        ' Attaching the builder is enough for Update to generate INSERTs for rows
                        ' in the Added state; rows loaded by Fill are Unchanged and are not
                        ' written.
                        Dim octb As New OleDbCommandBuilder(oAdaptor)
                        oAdaptor.Update(oDataSet.Tables("Summary"))

                    End Using

                End Using

            End Using
        Catch ex As Exception
            ' The error is only displayed; execution continues in the caller as if the check had
            ' completed.
            MsgBox(ex.Message, , "Checking For Empty Receords")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the last fee-generated transaction week, in YearWeek order, that has no CCBSummary
    ''' row. It returns an empty string when every week has one. Each miss overwrites the result, so
    ''' if weeks 202301 and 202305 are both missing, 202305 is returned.
    ''' </summary>
    Public Function CheckTransactionsAgainstCCBSummary(ChildID As Long) As String
        'We need to look to see if there are any in Transactions but have been deleted from the Summary
        CheckTransactionsAgainstCCBSummary = ""
        Try
            Dim sSQL As String

            Using oConn As New OleDbConnection(gblConnectionString)

                oConn.Open()

                Dim oDRt As OleDbDataReader

                'Create the first command Adaptor.
                sSQL = "SELECT DISTINCT Transactions.ChildID, Transactions.FamilyID, Transactions.YearWeek " &
                        "FROM Transactions " &
                        "WHERE Transactions.ChildID  = " & ChildID & " and FeeGenerated = -1  " &
                        "ORDER BY Transactions.YearWeek "
                Using oComt As New OleDbCommand(sSQL, oConn)
                    ' The outer reader stays open while a separate lookup runs on the same
                    ' connection for each week, rather than CCBSummary being loaded once.
                    oDRt = oComt.ExecuteReader

                    While oDRt.Read

                        ' The week is kept in a local so the inner query can be built from it
                        ' while the outer reader is still open.
                        Dim transYW As String = oDRt.Item("YearWeek")

                        'Create the second command Adaptor.    
                        sSQL = "SELECT YearWeek, ChildID, FamilyID " &
                                "FROM CCBSummary " &
                                "WHERE ChildID  = " & ChildID & " and YearWeek = '" & Replace(transYW, "'", "''") & "'"
                        Using oComs As New OleDbCommand(sSQL, oConn)
                            Using oDRs As OleDbDataReader = oComs.ExecuteReader

                                ' Only whether a summary row exists matters; none of its columns
                                ' are read.
                                If Not oDRs.Read Then 'a transaction year week is missing from the CCBSummary
                                    CheckTransactionsAgainstCCBSummary = oDRt.Item("YearWeek")
                                End If

                            End Using
                        End Using
                    End While
                End Using

            End Using
        Catch ex As Exception
            ' Errors are shown and swallowed; the function then returns whichever week it had
            ' found before the failure, or an empty string.
            MsgBox(ex.Message, , "Checking For Empty Receords")
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds one child's accounts for one year-week. For each care type with a non-blank
    ''' approval ID, it loads the week's attendance and sessions and passes each weekday's sessions
    ''' to the two sync routines. It then clears key-nanny and reimbursement lines for that approval
    ''' and re-summarises the week into a single CCBSummary row. A final pass recalculates the
    ''' summary when a subsidy-income line exists, then empty summary rows are removed. SyncBut
    ''' shows the week being processed, and ReturnMessage collects weeks for which a summary row was
    ''' created.
    ''' </summary>
    Public Sub SyncChildsAccount(ByVal PassedIn_ChildID As Long, ByVal PassedIn_YearWeek As String, Optional ByVal SyncBut As Button = Nothing, Optional ByRef ReturnMessage As String = "")
        Dim gblSiblingsInOtherCare As Integer = 1
        Dim CCBApprovalId As String = ""

        ' I need to get the 'Monday' for this yearweek 
        Dim Monday As Date
        Monday = GetMondayDateFromYW(PassedIn_YearWeek)

        ' Monday dates
        Dim MArray(5) As Date
        MArray(0) = Monday
        MArray(1) = Monday.AddDays(1)
        MArray(2) = Monday.AddDays(2)
        MArray(3) = Monday.AddDays(3)
        MArray(4) = Monday.AddDays(4)
        MArray(5) = Monday.AddDays(5)
        ' The Sunday is the date that CCMSAttendance.WeekEnding must equal in the attendance
        ' query.
        Dim MArray6 As Date = Monday.AddDays(6)

        ' to delete all transactions against the alt keynanny and set the wage cost to zero
        Dim TOC As String = ""
        ' Ctr acts as a care-type code. Each handled value selects that type's approval ID and TOC
        ' label and sets gblSiblingsInOtherCare to the same number; for example, Ctr 2 gives ASC
        ' and 2. Codes 4 and 6 fall to Case Else, which blanks the approval ID so they are
        ' skipped. TOC and gblSiblingsInOtherCare keep the previous code's values in that case.
        For Ctr = 0 To 9

            Select Case Ctr
                Case 2
                    CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDASC
                    TOC = "ASC"
                    gblSiblingsInOtherCare = 2
                Case 1
                    CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDBSC
                    TOC = "BSC"
                    gblSiblingsInOtherCare = 1
                Case 8
                    CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDFDC
                    TOC = "FDC"
                    gblSiblingsInOtherCare = 8
                Case 0
                    CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDLDC
                    TOC = "LDC"
                    gblSiblingsInOtherCare = 0
                Case 9
                    CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDNAN
                    TOC = "NAN"
                    gblSiblingsInOtherCare = 9
                Case 5
                    CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDOCC
                    TOC = "OCC"
                    gblSiblingsInOtherCare = 5
                Case 7
                    CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDPS
                    TOC = "PS"
                    gblSiblingsInOtherCare = 7
                Case 3
                    CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDVAC
                    TOC = "VAC"
                    gblSiblingsInOtherCare = 3
                Case Else
                    CCBApprovalId = ""
            End Select

            ' A care type with no approval ID is skipped entirely: no query, transaction deletion
            ' or summary work is done for it.
            If Trim$(CCBApprovalId).Length > 0 Then
                ' Cancelled and cancelling attendances are excluded. The slashes are escaped in
                ' the format string so the # date literal always reads month/day/year, whatever
                ' the machine's date separator.
                Dim Where As String = " Where CCMSAttendance.CCBApprovalId = '" & Replace(CCBApprovalId, "'", "''") & "' AND Not CCMSAttendance.AttendanceStatus = 'Cancelled'  AND Not CCMSAttendance.AttendanceStatus = 'Cancelling'  And  Children.ID = " & PassedIn_ChildID & " And CCMSAttendance.WeekEnding = #" & Format(MArray6, "MM\/dd\/yyyy") & "#"
                ' The RIGHT JOIN keeps attendance rows that have no sessions, so the week is still
                ' summarised when none were recorded. Sorting by session start time means each
                ' day's sessions reach the sync routines in time order.
                Dim sSQL As String = " SELECT Children.Surname, Children.FirstName, Children.ID AS ChildsID, Children.FamilyID,   CCMSEnrolments.FaCSIAEnrolmentID,  CCMSAttendance.FaCSIAAttendanceID, CCMSAttendance.CCBType,  CCMSAttendance.CCBPercentage, CCMSAttendance.CCBLDCPartTimeRate,  CCMSAttendance.CCBApprovalId, CCMSAttendance.WeekEnding,  CCMSSessions.SessionDate,          CCMSSessions.SessionType,    CCMSSessions.SessionHours,  CCMSSessions.SessionStartTime,     CCMSSessions.SessionEndTime, CCMSSessions.AttendedHours, CCMSSessions.FeeCharged,  CCMSSessions.TimeIn1,              CCMSSessions.TimeOut1,  CCMSSessions.TimeIn2,              CCMSSessions.TimeOut2,  CCMSSessions.JFASession,           CCMSSessions.AdditionalAbsenceReason,  CCMSAttendance.AttendanceStatus,   CCMSSessions.ServiceProviderSessionReference  From CCMSSessions RIGHT Join ((CCMSEnrolments INNER Join Children On CCMSEnrolments.ChildID = Children.ID) INNER Join CCMSAttendance On CCMSEnrolments.FaCSIAEnrolmentID = CCMSAttendance.FaCSIAEnrolmentID) ON CCMSSessions.AttendanceID = CCMSAttendance.FaCSIAAttendanceID " & Where & " ORDER BY Children.Surname, Children.FirstName, CCMSSessions.SessionStartTime "
                Dim dTt As DataTable
                dTt = gblDBConnector.GetDataTable(sSQL)
                ' Only weeks with at least one attendance row for this approval go on to syncing
                ' and summarising.
                If dTt.Rows.Count > 0 Then

                    ' These IDs come from the first row only; every row belongs to the one child
                    ' in the WHERE clause. FamilyID is used for a new summary row, and the
                    ' attendance and enrolment IDs go to UpdateTransactionsFeeRelief.
                    Dim FamilyID As Long = dTt.Rows(0)("FamilyID")
                    Dim AttendanceID As String = dTt.Rows(0)("FaCSIAAttendanceID")
                    Dim EID As String = dTt.Rows(0)("FaCSIAEnrolmentID")

                    If Not IsNothing(SyncBut) Then SyncBut.Text = PassedIn_YearWeek

                    ' Sessions are split into the three ISS-related types and all others because
                    ' each group goes to a different sync routine.
                    Dim NotISSSql As String = " (SessionType <> 'ISS Regular Hrs' And SessionType <> 'ISS Absence' And SessionType <> 'Hrs Additional Absence' )"
                    Dim ISSSql As String = " (SessionType =  'ISS Regular Hrs' Or SessionType =  'ISS Absence' Or SessionType =  'Hrs Additional Absence' )"
                    ' Days are processed Monday to Friday in order, non-ISS sessions before ISS
                    ' ones. A day with no matching sessions still makes both calls, with an empty
                    ' row array.
                    SyncChildsAccountWithSessions(dTt.Select("SessionDate = #" & Format(MArray(0), "MM\/dd\/yyyy") & "#  and " & NotISSSql), PassedIn_YearWeek, gblSiblingsInOtherCare, TOC, PassedIn_ChildID)
                    SyncChildsAccountWithISSSessions(dTt.Select("SessionDate = #" & Format(MArray(0), "MM\/dd\/yyyy") & "#  and " & ISSSql), PassedIn_YearWeek, gblSiblingsInOtherCare, TOC, PassedIn_ChildID)
                    SyncChildsAccountWithSessions(dTt.Select("SessionDate = #" & Format(MArray(1), "MM\/dd\/yyyy") & "#  and " & NotISSSql), PassedIn_YearWeek, gblSiblingsInOtherCare, TOC, PassedIn_ChildID)
                    SyncChildsAccountWithISSSessions(dTt.Select("SessionDate = #" & Format(MArray(1), "MM\/dd\/yyyy") & "#  and " & ISSSql), PassedIn_YearWeek, gblSiblingsInOtherCare, TOC, PassedIn_ChildID)
                    SyncChildsAccountWithSessions(dTt.Select("SessionDate = #" & Format(MArray(2), "MM\/dd\/yyyy") & "#  and " & NotISSSql), PassedIn_YearWeek, gblSiblingsInOtherCare, TOC, PassedIn_ChildID)
                    SyncChildsAccountWithISSSessions(dTt.Select("SessionDate = #" & Format(MArray(2), "MM\/dd\/yyyy") & "#  and " & ISSSql), PassedIn_YearWeek, gblSiblingsInOtherCare, TOC, PassedIn_ChildID)
                    SyncChildsAccountWithSessions(dTt.Select("SessionDate = #" & Format(MArray(3), "MM\/dd\/yyyy") & "#  and " & NotISSSql), PassedIn_YearWeek, gblSiblingsInOtherCare, TOC, PassedIn_ChildID)
                    SyncChildsAccountWithISSSessions(dTt.Select("SessionDate = #" & Format(MArray(3), "MM\/dd\/yyyy") & "#  and " & ISSSql), PassedIn_YearWeek, gblSiblingsInOtherCare, TOC, PassedIn_ChildID)
                    SyncChildsAccountWithSessions(dTt.Select("SessionDate = #" & Format(MArray(4), "MM\/dd\/yyyy") & "#  and " & NotISSSql), PassedIn_YearWeek, gblSiblingsInOtherCare, TOC, PassedIn_ChildID)
                    SyncChildsAccountWithISSSessions(dTt.Select("SessionDate = #" & Format(MArray(4), "MM\/dd\/yyyy") & "#  and " & ISSSql), PassedIn_YearWeek, gblSiblingsInOtherCare, TOC, PassedIn_ChildID)

                    ' The summary row is loaded through an adapter with a command builder, so
                    ' changes made by the calculation routines can be written back with one
                    ' Update.
                    Dim SummaryFields As String = GetSummaryFields()
                    Dim sqlSummary As String = "Select " & SummaryFields & " From CCBSummary INNER JOIN Children ON CCBSummary.ChildID = Children.ID Where Children.ID = " & PassedIn_ChildID & " and CCBSummary.YearWeek = '" & Replace(PassedIn_YearWeek, "'", "''") & "'  ORDER BY CCBSummary.ChildID, CCBSummary.YearWeek "

                    Using oConn As New OleDbConnection(gblConnectionString)
                        Using oDataSet As New DataSet
                            Using oAdaptor As New OleDbDataAdapter(sqlSummary, oConn)
                                Using octb As New OleDbCommandBuilder(oAdaptor)

                                    oAdaptor.Fill(oDataSet, "SummaryTable")
                                    Dim SummaryDeleted As Boolean = False
                                    ' Several summary rows for the same child and week are
                                    ' collapsed: every existing row is marked deleted and a new
                                    ' one is created below. Deleted rows stay in Rows until the
                                    ' update, so the count test alone would not create a
                                    ' replacement; SummaryDeleted does.
                                    If oDataSet.Tables("SummaryTable").Rows.Count > 1 Then
                                        For Each r1 As DataRow In oDataSet.Tables("SummaryTable").Rows
                                            r1.Delete()
                                            SummaryDeleted = True
                                        Next
                                    End If

                                    Dim Summaryrow As DataRow
                                    If oDataSet.Tables("SummaryTable").Rows.Count = 0 Or SummaryDeleted Then
                                        Summaryrow = oDataSet.Tables("SummaryTable").NewRow
                                        Summaryrow("ChildID") = PassedIn_ChildID
                                        Summaryrow("FamilyID") = FamilyID
                                        Summaryrow("YearWeek") = PassedIn_YearWeek
                                        oDataSet.Tables("SummaryTable").Rows.Add(Summaryrow)
                                        ' Each week that needed a new summary row is appended to
                                        ' ReturnMessage, separated by two spaces.
                                        ReturnMessage = ReturnMessage & "  " & PassedIn_YearWeek
                                    Else
                                        Summaryrow = oDataSet.Tables("SummaryTable").Rows(0)
                                    End If

                                    'We del the record in the trans table as if it is not in the Summary table then the trans record and Income record will not show in reports (So we will never complete the invoices and report to FaCSIA!!)
                                    Dim sQi As String = "Delete * From Transactions Where YearWeek = '" & Replace(PassedIn_YearWeek, "'", "''") & "'  and ChildID = " & PassedIn_ChildID & " and CCBApprovalID = '" & Replace(CCBApprovalId, "'", "''") & "' and (EntryType = " & EntryTypes.KeyNanny & " or EntryType = " & EntryTypes.Reimburse & " or EntryType = " & EntryTypes.KeyNannyInKind & " or EntryType = " & EntryTypes.ReimburseInKind & ")"
                                    ' Key-nanny and reimbursement lines, including in-kind ones,
                                    ' for this week and approval are deleted at once on their own
                                    ' connection. This happens outside the DataSet, so they are
                                    ' gone before UpdateTransactionsFeeRelief and
                                    ' SummariseTransactions run.
                                    Dim conns As New OleDbConnection(gblConnectionString)
                                    Dim comch As New OleDbCommand(sQi, conns)
                                    conns.Open()
                                    comch.ExecuteNonQuery()
                                    conns.Close()


                                    ' Runs after the deletion and before summarising, so the
                                    ' summary is built from the adjusted entry types.
                                    UpdateTransactionsFeeRelief(PassedIn_ChildID, FamilyID, PassedIn_YearWeek, CCBApprovalId, MArray6, AttendanceID, EID) 'this will change the EntryType to FeeRelief for transaction lines with CCBApprovalID's that don't match services

                                    ' Summarising fills Summaryrow before CalculatePaymentDue uses
                                    ' it; this pass does not call CalculateCCB, unlike the final
                                    ' pass below.
                                    SummariseTransactions(Summaryrow("YearWeek"), PassedIn_ChildID, Summaryrow("FamilyID"), Summaryrow)

                                    CalculatePaymentDue(Summaryrow)

                                    ' Lets pending UI messages, such as the SyncBut text change,
                                    ' be processed between care types.
                                    Application.DoEvents()

                                    ' One Update writes any duplicate-row deletions, the insert of
                                    ' a new row, or the changes to the existing row.
                                    oAdaptor.Update(oDataSet, "SummaryTable")

                                End Using
                            End Using
                        End Using
                    End Using
                End If
            End If

        Next

        'check for zero wage cost VC
        Dim ccstype As String = gblDBConnector.GetSQLValue("Select FeeCscsType From Transactions  Where ChildID = " & PassedIn_ChildID & " And YearWeek = '" & Replace(PassedIn_YearWeek, "'", "''") & "' And EntryType = " & EntryTypes.SubsidyIncome & "  And TOC = " & gblSiblingsInOtherCare)
        ' After the loop, gblSiblingsInOtherCare always holds 9, set by the last case, Ctr 9. This
        ' lookup therefore only finds a subsidy-income line with TOC 9 for the child and week.
        ' FamilyID is read from Children in case a new summary row is needed.
        Dim ImportedFamilyID As Object = gblDBConnector.GetSQLValue("Select FamilyID From Children Where ID = " & PassedIn_ChildID)
        ' This pass runs only when the lookup returns a value. It repeats the load, de-duplicate
        ' and create steps, stores the child's FamilyID through NumCheck, and calls CalculateCCB
        ' between summarising and the payment calculation.
        If Not ccstype Is Nothing Then

            Dim SummaryFields As String = GetSummaryFields()
            Dim sqlSummary As String = "Select " & SummaryFields & " From CCBSummary INNER JOIN Children ON CCBSummary.ChildID = Children.ID Where Children.ID = " & PassedIn_ChildID & " and CCBSummary.YearWeek = '" & Replace(PassedIn_YearWeek, "'", "''") & "'  ORDER BY CCBSummary.ChildID, CCBSummary.YearWeek "

            Using oConn As New OleDbConnection(gblConnectionString)
                Using oDataSet As New DataSet
                    Using oAdaptor As New OleDbDataAdapter(sqlSummary, oConn)
                        Using octb As New OleDbCommandBuilder(oAdaptor)

                            oAdaptor.Fill(oDataSet, "SummaryTable")
                            Dim SummaryDeleted As Boolean = False
                            If oDataSet.Tables("SummaryTable").Rows.Count > 1 Then
                                For Each r1 As DataRow In oDataSet.Tables("SummaryTable").Rows
                                    r1.Delete()
                                    SummaryDeleted = True
                                Next
                            End If

                            Dim Summaryrow As DataRow
                            If oDataSet.Tables("SummaryTable").Rows.Count = 0 Or SummaryDeleted Then
                                Summaryrow = oDataSet.Tables("SummaryTable").NewRow
                                Summaryrow("ChildID") = PassedIn_ChildID
                                Summaryrow("FamilyID") = NumCheck(ImportedFamilyID)
                                Summaryrow("YearWeek") = PassedIn_YearWeek
                                oDataSet.Tables("SummaryTable").Rows.Add(Summaryrow)

                            Else
                                Summaryrow = oDataSet.Tables("SummaryTable").Rows(0)
                            End If

                            SummariseTransactions(Summaryrow("YearWeek"), PassedIn_ChildID, Summaryrow("FamilyID"), Summaryrow)
                            CalculateCCB(Summaryrow)
                            CalculatePaymentDue(Summaryrow)
                            Application.DoEvents()
                            ' Saves the recalculated row, or the newly created one, for the week.
                            oAdaptor.Update(oDataSet, "SummaryTable")

                        End Using
                    End Using
                End Using
            End Using
        End If

        'Delete any empty rows in the summary table
        'They can get created if you enrol a child, create sesh, then delete enrolment and sessions
        'then my code will create these empty rows
        CheckforEmptyCCBSummaryRecord(PassedIn_ChildID, PassedIn_YearWeek)

    End Sub


End Module
