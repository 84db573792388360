Imports System.IO
Imports System.Web.Services.Protocols
Imports EVNEFEN.CCMSAttendanceInterface
Imports Microsoft.Web.Services3
Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.messaging
Imports Microsoft.Web.Services3.Security.Tokens

Public Class AttendanceGenerator


    ''' <summary>
    ''' Holds every table this class fills and reads, plus the attendance-to-session relation; it is
    ''' created once in the constructor and only cleared afterwards, so the reference returned by
    ''' AttendanceDataSet stays valid across generations.
    ''' </summary>
    Private mAttendanceDataSet As DataSet
    Private mChildAttendanceHash As Hashtable

    ''' <summary>
    ''' Reset to True at the start of each grouping pass and set to False when any group has an
    ''' empty enrolment ID, so callers can read it after a Generate call to learn whether some rows
    ''' carry the "No Enrolment ID" error.
    ''' </summary>
    Public AllEnrolmentIDsFound As Boolean = True


    ''' <summary>
    ''' Returns the live DataSet, not a copy. UploadSelectedAttendances only sends rows whose
    ''' Selected column is True, and nothing in this class assigns Selected, so it has to be set on
    ''' rows reached through this property before an upload sends anything.
    ''' </summary>
    Public ReadOnly Property AttendanceDataSet() As DataSet
        Get
            Return mAttendanceDataSet
        End Get
    End Property


    Public Sub New()
        ' Only schemas are read here through FillSchema, no data; the rows come later from the
        ' load methods. FillSchema with SchemaType.Source also brings the source tables' keys and
        ' column rules into these in-memory tables, so rows built later must satisfy them once
        ' constraints are enforced.
        mAttendanceDataSet = New DataSet

        Dim dtCCMSAttendances As New DataTable("CCMSAttendance")
        Dim da As New OleDb.OleDbDataAdapter("select * from CCMSAttendance", gblConnectionString)
        Try
            da.FillSchema(dtCCMSAttendances, SchemaType.Source)
            ' These extra columns exist only in memory: AttendanceSeq ties attendance rows to
            ' session rows, Selected, Errors, Uploaded, Synchronized and MissingISS carry per-row
            ' status for the user and the upload, and the columns ending in Num hold decimal hour
            ' totals next to the string hour columns of the source table.
            dtCCMSAttendances.Columns.Add("AttendanceSeq", GetType(Integer))
            dtCCMSAttendances.Columns.Add("Selected", GetType(Boolean))
            dtCCMSAttendances.Columns.Add("Errors", GetType(String))
            dtCCMSAttendances.Columns.Add("Uploaded", GetType(Boolean))
            dtCCMSAttendances.Columns.Add("Synchronized", GetType(Boolean))
            dtCCMSAttendances.Columns.Add("ChargedStandardHoursNum", GetType(Decimal))
            dtCCMSAttendances.Columns.Add("ChargedNonStandardHoursNum", GetType(Decimal))
            dtCCMSAttendances.Columns.Add("NominatedHoursNum", GetType(Decimal))
            dtCCMSAttendances.Columns.Add("CCBTotalHoursNum", GetType(Decimal))
            dtCCMSAttendances.Columns.Add("JFATotalHoursNum", GetType(Decimal))
            dtCCMSAttendances.Columns.Add("CCBStandardHoursNum", GetType(Decimal))
            dtCCMSAttendances.Columns.Add("CCBNonStandardHoursNum", GetType(Decimal))
            dtCCMSAttendances.Columns.Add("ChargedJFAStandardHoursNum", GetType(Decimal))
            dtCCMSAttendances.Columns.Add("ChargedJFANonStandardHoursNum", GetType(Decimal))
            dtCCMSAttendances.Columns.Add("ChildID", GetType(Integer))
            dtCCMSAttendances.Columns.Add("ChildsFullName", GetType(String))
            dtCCMSAttendances.Columns.Add("FamilyID", GetType(Integer))
            dtCCMSAttendances.Columns.Add("YearWeek", GetType(String))
            dtCCMSAttendances.Columns.Add("TransactionID", GetType(String))
            dtCCMSAttendances.Columns.Add("SIOC", GetType(Integer))
            dtCCMSAttendances.Columns.Add("BatchNumber", GetType(String))
            dtCCMSAttendances.Columns.Add("MissingISS", GetType(Boolean))
            mAttendanceDataSet.Tables.Add(dtCCMSAttendances)

            ' Clone copies the whole column layout, including the columns added above, but no
            ' rows. Generation builds attendance rows in this working table first and imports them
            ' into CCMSAttendance at the end in child-name order, so both tables must keep an
            ' identical schema.
            Dim dtCCMSAttendancesWorking As DataTable = dtCCMSAttendances.Clone
            dtCCMSAttendancesWorking.TableName = "Workingset_CCMSAttendance"
            mAttendanceDataSet.Tables.Add(dtCCMSAttendancesWorking)

            Dim dtCCMSSessions As New DataTable("CCMSSessions")
            da = New OleDb.OleDbDataAdapter("select * from CCMSSessions", gblConnectionString)
            da.FillSchema(dtCCMSSessions, SchemaType.Source)
            ' Session creators receive this DataSet; each session row needs AttendanceSeq to find
            ' its attendance through the relation, and SessionHoursNum is the decimal that the
            ' hour helpers add into the attendance totals.
            dtCCMSSessions.Columns.Add("AttendanceSeq", GetType(Integer))
            dtCCMSSessions.Columns.Add("SessionHoursNum", GetType(Decimal))
            mAttendanceDataSet.Tables.Add(dtCCMSSessions)

            Dim dtTransactions As New DataTable("Transactions")
            ' The schema comes from a join so the table also has ChildsFullName, built as trimmed
            ' surname, a space and trimmed first name, and SiblingInOtherCare; the load methods
            ' later fill this same table from selects that use the same join.
            da = New OleDb.OleDbDataAdapter("select Transactions.*,Trim(Children.Surname) & ' ' & Trim(Children.FirstName) AS ChildsFullName,Children.SiblingInOtherCare  from Transactions,Children where Children.ID = Transactions.ChildID", gblConnectionString)
            da.FillSchema(dtTransactions, SchemaType.Source)
            mAttendanceDataSet.Tables.Add(dtTransactions)


            ' Adding a relation this way also creates a unique constraint on
            ' CCMSAttendance.AttendanceSeq and a foreign key on CCMSSessions.AttendanceSeq.
            ' SetAttendanceForUpload reads an attendance's sessions through this relation name, so
            ' renaming it or its columns breaks the upload.
            mAttendanceDataSet.Relations.Add("CCMSAttendance_CCMSSessions", _
                        mAttendanceDataSet.Tables("CCMSAttendance").Columns("AttendanceSeq"), _
                        mAttendanceDataSet.Tables("CCMSSessions").Columns("AttendanceSeq"))

        Catch xc As Exception
            ' Rethrows with the original stack trace; a failed schema read aborts construction, so
            ' no half-built generator is returned.
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Stamps approval IDs on this week's unstamped transactions of entry type 2 and saves them,
    ''' then loads and groups the week's transactions for the given approval ID. The stamping must
    ''' finish first because the load query filters on CCBApprovalID.
    ''' </summary>
    Public Sub GenerateAttendanceForWeek(ByVal weekno As String, ByVal typeOfCare As String, ByVal CCBApprovalID As String)
        Dim roTrans As DataRow
        Dim sql As String
        Dim myDS As DataSet

        ' Clears the results of any earlier run so old attendance and session rows cannot mix with
        ' the new ones.
        deleteOldData()

        ' ID is selected so that the command builder below has a key from which it can generate
        ' the UPDATE used by daTrans.Update; without a key column in the select, that Update could
        ' not be generated.
        sql = "Select ID, CCBApprovalID, EnrolmentID, TOC From Transactions Where EntryType = 2 and CCBApprovalID is Null and YearWeek =  ?"

        myDS = New DataSet

        Using dbConnection As New System.Data.OleDb.OleDbConnection(gblConnectionString)
            dbConnection.Open()
            Using daTrans As New System.Data.OleDb.OleDbDataAdapter(sql, dbConnection)
                ' OleDb binds parameters by position, so the name is only a label; If(weekno, "")
                ' passes an empty string instead of Nothing when no week is given.
                daTrans.SelectCommand.Parameters.AddWithValue("YearWeek", If(weekno, ""))
                ' The builder is never called directly; creating it attaches it to daTrans so that
                ' Update after the loop can build UPDATE commands for the changed rows.
                Dim cbTrans As New System.Data.OleDb.OleDbCommandBuilder(daTrans)
                daTrans.Fill(myDS, "Trans")
                For Each roTrans In myDS.Tables("Trans").Rows
                    ' The care-type code picks the matching centre approval ID; every value other
                    ' than the BSC, ASC and VAC codes falls through to the LDC approval ID.
                    ' String.Format("{0}", x) yields an empty string when the centre value is
                    ' Nothing.
                    Select Case NumCheck(roTrans.Item("TOC"))
                        Case modPublicVars.TypeOfCare.BSC
                            roTrans.Item("CCBApprovalID") = String.Format("{0}", clsCentreDetails.ServiceCCBApprovalIDBSC)
                        Case modPublicVars.TypeOfCare.ASC
                            roTrans.Item("CCBApprovalID") = String.Format("{0}", clsCentreDetails.ServiceCCBApprovalIDASC)
                        Case modPublicVars.TypeOfCare.VAC
                            roTrans.Item("CCBApprovalID") = String.Format("{0}", clsCentreDetails.ServiceCCBApprovalIDVAC)
                        Case Else
                            roTrans.Item("CCBApprovalID") = String.Format("{0}", clsCentreDetails.ServiceCCBApprovalIDLDC)
                    End Select
                    Select Case clsCentreDetails.CentreType

                    End Select

                    ' Lets pending window messages run between rows so the interface stays
                    ' responsive while many transactions are stamped.
                    Application.DoEvents()
                Next
                ' Writes the stamped approval IDs back to the database before
                ' loadTransactionsForWeek runs, so those transactions pass its CCBApprovalID
                ' filter when they match the approval ID passed in.
                daTrans.Update(myDS, "Trans")
            End Using
        End Using


        ' Load must precede grouping: createSessionsAnAttendanceFromTransactions reads only the
        ' in-memory Transactions table this call fills.
        loadTransactionsForWeek(weekno, typeOfCare, CCBApprovalID)
        createSessionsAnAttendanceFromTransactions(typeOfCare, CCBApprovalID)
    End Sub


    ''' <summary>
    ''' Same flow as the weekly version for one child across a range of weeks; no approval IDs are
    ''' stamped here, so only transactions already carrying the given CCBApprovalID are included.
    ''' Week bounds are compared as strings and are inclusive.
    ''' </summary>
    Public Sub GenerateAttendanceForKid(ByVal startWeek As String, ByVal endWeek As String, ByVal ChildID As Integer, ByVal typeOfCare As String, ByVal CCBApprovalID As String)
        deleteOldData()
        loadTransactionsForKid(startWeek, endWeek, ChildID, typeOfCare, CCBApprovalID)
        createSessionsAnAttendanceFromTransactions(typeOfCare, CCBApprovalID)
    End Sub

    ''' <summary>
    ''' Same flow for every child who, in a given week of the range, has a fee transaction on the
    ''' given weekday; all that child's fee and surcharge transactions for such weeks are loaded,
    ''' not only that day's.
    ''' </summary>
    Public Sub GenerateAttendanceForWeekday(ByVal startWeek As String, ByVal endWeek As String, ByVal Weekday As Integer, ByVal typeOfCare As String, ByVal CCBApprovalID As String)
        deleteOldData()
        loadTransactionsForWeekday(startWeek, endWeek, Weekday, typeOfCare, CCBApprovalID)
        createSessionsAnAttendanceFromTransactions(typeOfCare, CCBApprovalID)
    End Sub

    ''' <summary>
    ''' Sessions are cleared before CCMSAttendance so no session row is left pointing at a removed
    ''' attendance row through the relation; the working table is cleared too because grouping
    ''' copies it wholesale into CCMSAttendance.
    ''' </summary>
    Private Sub deleteOldData()
        mAttendanceDataSet.Tables("Transactions").Clear()
        mAttendanceDataSet.Tables("CCMSSessions").Clear()
        mAttendanceDataSet.Tables("CCMSAttendance").Clear()
        mAttendanceDataSet.Tables("Workingset_CCMSAttendance").Clear()
    End Sub

    Private Sub loadTransactionsForWeekday(ByVal startWeek As String, ByVal endWeek As String, ByVal Weekday As Integer, ByVal typeOfCare As String, ByVal CCBApprovalID As String)
        ' The EXISTS subquery keeps a child-week only when the same child has a fee transaction
        ' under the same approval ID in that week whose TransDate falls on the given weekday, as
        ' numbered by the database's weekday function. The ORDER BY is required: grouping starts a
        ' new attendance whenever child, enrolment or week changes, so rows of one group must be
        ' adjacent.
        Dim sql As String = "select t1.*,Trim(Children.Surname) & ' ' & Trim(Children.FirstName) AS ChildsFullName from Transactions t1,Children where Children.ID = t1.ChildID and t1.YearWeek >= ? and t1.YearWeek <= ? and t1.CCBApprovalID = ? and (t1.EntryType = " & EntryTypes.Fees & " or t1.EntryType = " & EntryTypes.Surcharge & ") and exists (select 1 from Transactions t2 where t1.ChildID = t2.ChildID and t2.CCBApprovalID = ? and  t2.EntryType = " & EntryTypes.Fees & " and weekday(TransDate)=" & Weekday & " and t1.YearWeek = t2.YearWeek) " & " and t1.FeeGenerated = -1 order by ChildID, t1.EnrolmentID, YearWeek, t1.EntryType"
        Dim da As New OleDb.OleDbDataAdapter(sql, gblConnectionString)
        ' Positional binding: the four values must stay in this order, matching StartWeek,
        ' EndWeek, the outer CCBApprovalID and then the one inside the subquery.
        da.SelectCommand.Parameters.AddWithValue("StartWeek", If(startWeek, ""))
        da.SelectCommand.Parameters.AddWithValue("EndWeek", If(endWeek, ""))
        da.SelectCommand.Parameters.AddWithValue("CCBApprovalID", If(CCBApprovalID, ""))
        da.SelectCommand.Parameters.AddWithValue("CCBApprovalID2", If(CCBApprovalID, ""))
        da.Fill(mAttendanceDataSet.Tables("Transactions"))
    End Sub

    Private Sub loadTransactionsForKid(ByVal startWeek As String, ByVal endWeek As String, ByVal ChildID As Integer, ByVal typeOfCare As String, ByVal CCBApprovalID As String)
        ' Like the weekday loader, but restricted to one ChildID; the integer ID is concatenated
        ' into the SQL text while the week bounds and approval ID stay positional parameters in
        ' that order.
        Dim sql As String = " select Transactions.*,Trim(Children.Surname) & ' ' & Trim(Children.FirstName) AS ChildsFullName " & _
        " from Transactions,Children " & _
        " where Children.ID = Transactions.ChildID " & _
        " and Transactions.YearWeek >= ? " & _
        " and Transactions.YearWeek <= ? " & _
        " and Transactions.CCBApprovalID = ? " & _
        " and Transactions.ChildID = " & ChildID & " " & _
        " and (Transactions.EntryType = " & EntryTypes.Fees & " or Transactions.EntryType = " & EntryTypes.Surcharge & ") " & _
        " and Transactions.FeeGenerated = -1 " & _
        " order by ChildID, Transactions.EnrolmentID, YearWeek, Transactions.EntryType"
        Dim da As New OleDb.OleDbDataAdapter(sql, gblConnectionString)
        da.SelectCommand.Parameters.AddWithValue("StartWeek", If(startWeek, ""))
        da.SelectCommand.Parameters.AddWithValue("EndWeek", If(endWeek, ""))
        da.SelectCommand.Parameters.AddWithValue("CCBApprovalID", If(CCBApprovalID, ""))
        da.Fill(mAttendanceDataSet.Tables("Transactions"))

    End Sub

    Private Sub loadTransactionsForWeek(ByVal weekno As String, ByVal typeOfCare As String, ByVal CCBApprovalID As String)
        ' Unlike the other loaders this one takes a single week, also includes surcharge refunds,
        ' and requires the child to be visible; concatenating True writes the word True into the
        ' SQL text. The sort by entry type decides whether a fee row comes before a surcharge of
        ' the same group, and a surcharge can only attach to a session that an earlier fee row
        ' already created.
        Dim sql As String = " select Transactions.*,Trim(Children.Surname) & ' ' & Trim(Children.FirstName) AS ChildsFullName " & _
        " from Transactions,Children " & _
        " where Children.ID = Transactions.ChildID " & _
        " and Children.Visible = " & True & _
        " and Transactions.FeeGenerated = " & True & _
          " and Transactions.YearWeek = ? " & _
        " and Transactions.CCBApprovalID = ? " & _
        " and (Transactions.EntryType = " & EntryTypes.Fees & " or Transactions.EntryType = " & EntryTypes.Surcharge & " or Transactions.EntryType = " & EntryTypes.SurchargeRefund & ") " & _
        " order by ChildID, Transactions.EnrolmentID, YearWeek, Transactions.EntryType"
        Dim da As New OleDb.OleDbDataAdapter(sql, gblConnectionString)
        ' YearWeek and CCBApprovalID are bound by position in that order.
        da.SelectCommand.Parameters.AddWithValue("YearWeek", If(weekno, ""))
        da.SelectCommand.Parameters.AddWithValue("CCBApprovalID", If(CCBApprovalID, ""))
        da.Fill(mAttendanceDataSet.Tables("Transactions"))
    End Sub

    Private Sub SetAttendanceRow(ByVal attRow As DataRow, ByVal weekEndingDate As Date)
        ' Gives every accumulated column a starting zero, or "000:00" for the string hour columns,
        ' so the += steps in grouping add to numbers instead of DBNull. It also gives each
        ' attendance a fresh GUID as ServiceProviderAttendanceReference, which is the key the
        ' upload and synchronisation later use to match service responses back to local rows.
        With attRow
            .Item("ChgDate") = Today.ToString
            .Item("ChgUser") = clsCentreDetails.KMLoginUserID
            .Item("FaCSIAAttendanceID") = DBNull.Value
            .Item("ServiceProviderAttendanceReference") = Guid.NewGuid.ToString
            .Item("ServiceProviderAttendanceBatchNumber") = DBNull.Value
            .Item("ServiceProviderAttendanceBatchNumber") = DBNull.Value
            .Item("WeekEnding") = weekEndingDate
            .Item("FeeForChargedStandardHours") = 0
            .Item("FeeForChargedNonStandardHours") = 0
            .Item("CertifiedStandardHourlyRate") = 0
            .Item("CertifiedNonStandardHourlyRate") = 0
            .Item("FeeForChargedAllStandardHours") = 0
            .Item("TotalFee") = 0
            .Item("ChargedStandardHours") = "000:00"
            .Item("ChargedNonStandardHours") = "000:00"
            .Item("ChargedStandardHoursNum") = 0
            .Item("ChargedNonStandardHoursNum") = 0
            .Item("NumberofAbsences") = 0
            .Item("ClaimedPeriodsOf24HourCare") = 0
            .Item("ChargedJFAStandardHours") = "000:00"
            .Item("ChargedJFANonStandardHours") = "000:00"
            .Item("ChargedJFAStandardHoursNum") = 0
            .Item("ChargedJFANonStandardHoursNum") = 0
            .Item("FeeForChargedJFAStandardHours") = 0
            .Item("FeeForChargedJFANonStandardHours") = 0
            .Item("FeeForAllChargedJFAHours") = 0
            .Item("ClaimedMultipleChildCount") = 0
            .Item("TotalJFAFee") = 0
        End With
    End Sub


    ' I've tried to use DataTable.Select("Filter is provided here") to speed things up but it's still as slow !, and
    ' this proc should not be called more than it needs to
    ' the dataset is being searched on different column each time and dataset not indexed!
    Private Sub CheckAttendanceForMissingISS(ByVal attendance As DataRow, ByVal ds As DataSet)
        Dim attendanceSeq As Integer
        Dim sessions() As DataRow

        ' Reads the key assigned during grouping; every session created for this attendance was
        ' stamped with the same value.
        attendanceSeq = attendance("AttendanceSeq")

        ' DataTable.Select scans the whole sessions table for each attendance, which is why this
        ' check runs once per attendance and not once per session.
        sessions = ds.Tables("CCMSSessions").Select("AttendanceSeq = " & attendanceSeq)

        ' Only the failing case writes: MissingISS stays DBNull otherwise, and the upload treats
        ' DBNull as not missing. Rows without an enrolment ID get no sessions, so their "No
        ' Enrolment ID" error is never overwritten here.
        If Not CheckSessionsForISSMatching(sessions) Then
            attendance("Errors") = "ISS Session missing matching CCB Session"
            attendance("MissingISS") = True

        End If
    End Sub

    ''' <summary>
    ''' Returns False as soon as one session whose type contains "ISS" has no non-ISS session on the
    ''' same calendar day, and True otherwise, including for an empty array or one with no ISS
    ''' sessions. Example: an ISS session on a Tuesday passes when a "Std Hrs" session is also on
    ''' that Tuesday and fails when the only other session is on the Monday.
    ''' </summary>
    Private Function CheckSessionsForISSMatching(ByVal sessions() As DataRow) As Boolean
        For Each s As DataRow In sessions
            If s("SessionType").ToString.Contains("ISS") Then
                If Not FindMatchingCCB(s("SessionDate"), sessions) Then
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    Private Function FindMatchingCCB(ByVal dt As DateTime, ByVal sessions() As DataRow) As Boolean
        ' Compares only the Date part, so differing times of day on the same date still match; ISS
        ' sessions are skipped so an ISS session cannot match itself.
        For Each s As DataRow In sessions
            If Not s("SessionType").ToString.Contains("ISS") Then
                If CType(s("SessionDate"), Date).Date = dt.Date Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function


    Private Sub createSessionsAnAttendanceFromTransactions(ByVal typeOfCare As String, ByVal CCBApprovalID As String)
        ' Turned off because session rows go into CCMSSessions while their parent attendance rows
        ' still sit in the working table rather than in CCMSAttendance, so the foreign key from
        ' the relation would reject them. Turning it back on at the end checks every row at once
        ' and throws ConstraintException if any row still breaks a constraint.
        mAttendanceDataSet.EnforceConstraints = False

        Dim poCurrentTransaction As DataRow

        ' The previous-key sentinels start as -1 and empty strings so the first transaction opens
        ' a new group.
        Dim currentChildID As Integer = -1
        Dim previousChildID As Integer = -1

        Dim currentEnrolmentID As String = ""
        Dim previousEnrolmentID As String = ""

        Dim currentYearWeek As String = ""
        Dim previousYearWeek As String = ""

        Dim currentYearWeekStr As String
        ' Counts groups from 1 within this run; since the tables were just cleared, each
        ' AttendanceSeq is unique in the DataSet and links one attendance to its sessions.
        Dim attendanceSeq As Integer = 0
        Dim currentAttendanceRow As DataRow = Nothing
        Dim newAttendanceRow As DataRow
        Dim newSessionCreated As Boolean


        Dim weekEndingDate As DateTime
        Dim enrolmentIDCheckErrors As Integer = 0

        ' Per group, the distinct weekdays that had an absence session; its Count becomes
        ' NumberofAbsences. Example: absence sessions on Monday, Monday again and Wednesday give
        ' keys 1 and 3, so NumberofAbsences is 2.
        Dim absentDays As Hashtable = Nothing

        AllEnrolmentIDsFound = True
        For Each poCurrentTransaction In mAttendanceDataSet.Tables("Transactions").Rows


            currentYearWeekStr = poCurrentTransaction("YearWeek")
            currentYearWeek = currentYearWeekStr
            ' Each transaction's own YearWeek sets the week ending, six days after the date
            ' GetMondayDateFromYW returns for it.
            weekEndingDate = GetMondayDateFromYW(currentYearWeekStr).AddDays(6)

            currentChildID = poCurrentTransaction("ChildID")
            ' An empty enrolment ID is treated as missing by the checks below, which decide
            ' whether the group gets sessions at all.
            currentEnrolmentID = dbNullCheck(poCurrentTransaction("EnrolmentID"))
            ' A change in any of the three keys closes the current group and opens another. This
            ' only groups correctly because every loader sorts by ChildID, EnrolmentID and
            ' YearWeek first; unsorted input would split one child-week into several attendance
            ' rows.
            newSessionCreated = (currentChildID <> previousChildID) OrElse (currentEnrolmentID <> previousEnrolmentID) OrElse (currentYearWeek <> previousYearWeek)

            previousChildID = currentChildID
            previousEnrolmentID = currentEnrolmentID
            previousYearWeek = currentYearWeek

            If newSessionCreated Then

                ' The previous group's absence count is written now because absentDays is replaced
                ' a few lines below; the last group is finished after the loop.
                If Not currentAttendanceRow Is Nothing Then
                    currentAttendanceRow("NumberofAbsences") = absentDays.Count
                End If

                ' Rows are created in the working clone, which has the same columns as
                ' CCMSAttendance.
                newAttendanceRow = mAttendanceDataSet.Tables("Workingset_CCMSAttendance").NewRow
                attendanceSeq = attendanceSeq + 1
                newAttendanceRow("AttendanceSeq") = attendanceSeq
                newAttendanceRow("CCBApprovalID") = CCBApprovalID
                ' The raw column value is stored, so a missing enrolment ID stays DBNull in the
                ' row while the checks use the converted currentEnrolmentID.
                newAttendanceRow("FaCSIAEnrolmentID") = poCurrentTransaction("EnrolmentID")
                newAttendanceRow("ChildID") = currentChildID
                newAttendanceRow("FamilyID") = poCurrentTransaction("FamilyID")
                newAttendanceRow("YearWeek") = currentYearWeekStr
                newAttendanceRow("ChildsFullName") = poCurrentTransaction("ChildsFullName")
                ' A group without an enrolment ID is flagged, gets no SIOC value and, because of
                ' the check further down, no sessions or fees either, so it keeps the zero totals
                ' from SetAttendanceRow.
                If currentEnrolmentID = "" Then
                    newAttendanceRow("Errors") = "No Enrolment ID"
                    AllEnrolmentIDsFound = False
                Else
                    newAttendanceRow("SIOC") = GetSIOC(poCurrentTransaction("FamilyID"), currentYearWeekStr)
                End If
                ' Must run before the row is added and before any accumulation, because it
                ' supplies the zero starting values and the reference GUID.
                SetAttendanceRow(newAttendanceRow, weekEndingDate)

                mAttendanceDataSet.Tables("Workingset_CCMSAttendance").Rows.Add(newAttendanceRow)
                ' Seven slots, one per possible weekday key.
                absentDays = New Hashtable(7)

            Else
                ' Same child, enrolment and week as the previous transaction, so the rest of this
                ' transaction adds to the open row.
                newAttendanceRow = currentAttendanceRow
            End If

            currentAttendanceRow = newAttendanceRow
            If currentEnrolmentID <> "" Then
                ' Only fee transactions create sessions; surcharge and refund rows, handled below,
                ' adjust sessions that a fee row of the same group created earlier.
                If poCurrentTransaction("EntryType") = EntryTypes.Fees Then
                    For Each reader As DataRow In GetSessions(poCurrentTransaction, typeOfCare)
                        ' The session gets the current group's key, which ties it to the
                        ' attendance row through the relation once that row is imported into
                        ' CCMSAttendance.
                        reader("AttendanceSeq") = attendanceSeq

                        mAttendanceDataSet.Tables("CCMSSessions").Rows.Add(reader)
                        ' GetAbsentDay returns -1 for non-absence sessions, so only absence
                        ' sessions reach the set, and a second absence on the same weekday is not
                        ' counted again.
                        Dim absentDay As Integer = GetAbsentDay(reader)
                        If absentDay >= 0 AndAlso Not absentDays.ContainsKey(absentDay) Then
                            absentDays.Add(absentDay, absentDay)
                        End If

                        ' Each helper returns 0 for session types it does not handle, so every
                        ' session can be added to every total; the columns were zeroed by
                        ' SetAttendanceRow, so none of these additions meets DBNull.
                        newAttendanceRow("ClaimedPeriodsOf24HourCare") += GetClaimedPeriodsOf24HourCare(reader)
                        newAttendanceRow("ChargedStandardHoursNum") += GetChargedStandardHours(reader)
                        newAttendanceRow("ChargedNonStandardHoursNum") += GetChargedNonStandardHours(reader)
                        newAttendanceRow("ChargedJFAStandardHoursNum") += GetJFAChargedStandardHours(reader)
                        newAttendanceRow("ChargedJFANonStandardHoursNum") += GetJFAChargedNonStandardHours(reader)

                        ' The string forms are rebuilt from the running decimal totals after every
                        ' session so they always match the latest numbers the upload will send.
                        newAttendanceRow("ChargedStandardHours") = ReturnHourAsString(newAttendanceRow("ChargedStandardHoursNum"))
                        newAttendanceRow("ChargedNonStandardHours") = ReturnHourAsString(newAttendanceRow("ChargedNonStandardHoursNum"))
                        newAttendanceRow("ChargedJFAStandardHours") = ReturnHourAsString(newAttendanceRow("ChargedJFAStandardHoursNum"))
                        newAttendanceRow("ChargedJFANonStandardHours") = ReturnHourAsString(newAttendanceRow("ChargedJFANonStandardHoursNum"))

                        ' A session's fee lands in the standard or non-standard bucket by its
                        ' session type; a type matching neither list adds nothing to either.
                        newAttendanceRow("FeeForChargedStandardHours") += GetFeeForChargedStandardHours(reader)
                        newAttendanceRow("FeeForChargedNonStandardHours") += GetFeeForChargedNonStandardHours(reader)

                        Dim excursionCCBEligible As Boolean = False
                        Dim ExcursionPresent As Boolean = False
                        Dim ExcursionCost As Decimal = 0
                        ' For a transaction linked to an excursion, the Classifications row with
                        ' that ID decides eligibility; only an eligible excursion's cost is added,
                        ' here to the standard fee and, for JFA sessions, to the JFA standard fee
                        ' below. ExcursionCost stays 0 when there is no excursion or it is not
                        ' eligible.
                        If NumCheck(poCurrentTransaction("ExcursionID")) > 0 Then
                            ExcursionPresent = True
                            excursionCCBEligible = Vars.gblDBConnector.GetSQLValue("Select CCBEligible From Classifications Where id = " & poCurrentTransaction("ExcursionID"))
                            If excursionCCBEligible Then
                                ExcursionCost = DecCheck(poCurrentTransaction("ExcursionCost"))
                                newAttendanceRow("FeeForChargedStandardHours") += ExcursionCost
                            End If
                        End If


                        ' The JFA fee buckets follow the same type split but return 0 unless the
                        ' session has JFASession = "Y".
                        newAttendanceRow("FeeForChargedJFAStandardHours") += GetFeeForJFAChargedStandardHours(reader)
                        newAttendanceRow("FeeForChargedJFANonStandardHours") += GetFeeForJFAChargedNonStandardHours(reader)

                        If reader("JFASession") = "Y" Then
                            If ExcursionPresent Then
                                If excursionCCBEligible Then
                                    newAttendanceRow("FeeForChargedJFAStandardHours") += ExcursionCost
                                End If
                            End If
                        End If

                        ' The combined fee columns are recomputed from their parts after each
                        ' change rather than accumulated, so they cannot drift from the buckets.
                        newAttendanceRow("FeeForChargedAllStandardHours") = newAttendanceRow("FeeForChargedStandardHours") + newAttendanceRow("FeeForChargedNonStandardHours")
                        newAttendanceRow("FeeForAllChargedJFAHours") = newAttendanceRow("FeeForChargedJFAStandardHours") + newAttendanceRow("FeeForChargedJFANonStandardHours")

                        ' TotalFee takes every session's FeeCharged plus any eligible excursion
                        ' cost; TotalJFAFee takes the same amount only for JFA sessions. Example:
                        ' a JFA session charging 40 with an eligible excursion costing 10 adds 50
                        ' to both totals.
                        If reader("JFASession") = "Y" Then
                            newAttendanceRow("TotalJFAFee") += reader("FeeCharged") + ExcursionCost
                            newAttendanceRow("TotalFee") += reader("FeeCharged") + ExcursionCost

                        Else
                            newAttendanceRow("TotalFee") += reader("FeeCharged") + ExcursionCost
                        End If

                        Dim recovery As Integer = 0
                        ' The CCBSummary column read depends on the care type only while
                        ' ProgramConverted is empty; a care type not listed leaves recovery at 0.
                        ' GetScalar returns Nothing for a missing row or a null value, and
                        ' whatever NumCheck makes of it is compared with 0 below.
                        If clsCentreDetails.ProgramConverted = "" Then

                            Select Case typeOfCare
                                Case "LDC"
                                    recovery = NumCheck(GetScalar("SELECT CCBSpecialReason FROM CCBSummary Where YearWeek = ? and ChildID = ?", If(currentYearWeekStr, ""), currentChildID))
                                Case "BSC"
                                    recovery = NumCheck(GetScalar("SELECT CCBSpecialReasonBefore FROM CCBSummary Where YearWeek = ? and ChildID = ?", If(currentYearWeekStr, ""), currentChildID))
                                Case "ASC"
                                    recovery = NumCheck(GetScalar("SELECT CCBSpecialReasonAfter FROM CCBSummary Where YearWeek = ? and ChildID = ?", If(currentYearWeekStr, ""), currentChildID))
                                Case "OCC"
                                    recovery = NumCheck(GetScalar("SELECT CCBSpecialReason FROM CCBSummary Where YearWeek = ? and ChildID = ?", If(currentYearWeekStr, ""), currentChildID))
                                Case "FDC"
                                    recovery = NumCheck(GetScalar("SELECT CCBSpecialReason FROM CCBSummary Where YearWeek = ? and ChildID = ?", If(currentYearWeekStr, ""), currentChildID))
                                Case "VAC"
                                    recovery = NumCheck(GetScalar("SELECT CCBSpecialReasonVac FROM CCBSummary Where YearWeek = ? and ChildID = ?", If(currentYearWeekStr, ""), currentChildID))
                                Case "NANNY"
                                    recovery = NumCheck(GetScalar("SELECT CCBSpecialReason FROM CCBSummary Where YearWeek = ? and ChildID = ?", If(currentYearWeekStr, ""), currentChildID))
                            End Select

                        Else
                            recovery = NumCheck(GetScalar("SELECT CCBSpecialReason FROM CCBSummary Where YearWeek = ? and ChildID = ?", If(currentYearWeekStr, ""), currentChildID))
                        End If

                        ' The enrolment's Type from CCMSEnrolments is the second condition for
                        ' certifying rates below.
                        Dim EntitlementType As String = dbNullCheck(GetScalar("SELECT Type FROM CCMSEnrolments Where FaCSIAEnrolmentID = ?", currentEnrolmentID))

                        ' When recovery is positive or the enrolment type is "Service SCCB", both
                        ' certified rates become fee divided by hours, each 0 when its fee or
                        ' hours are not positive; for example 60 charged for 8 standard hours
                        ' gives 7.5. Otherwise only the standard rate is computed, set to 0 when
                        ' the current session's type contains "ISS", and the non-standard rate is
                        ' 0. This runs for every session from running totals, so the value left is
                        ' decided by the last session processed.
                        If recovery > 0 Or EntitlementType = "Service SCCB" Then
                            If DecCheck(newAttendanceRow("FeeForChargedStandardHours")) > 0 And DecCheck(newAttendanceRow("ChargedStandardHoursNum")) > 0 Then
                                newAttendanceRow("CertifiedStandardHourlyRate") = DecCheck(newAttendanceRow("FeeForChargedStandardHours")) / DecCheck(newAttendanceRow("ChargedStandardHoursNum"))
                            Else
                                newAttendanceRow("CertifiedStandardHourlyRate") = 0
                            End If

                            If DecCheck(newAttendanceRow("FeeForChargedNonStandardHours")) > 0 And DecCheck(newAttendanceRow("ChargedNonStandardHoursNum")) > 0 Then
                                newAttendanceRow("CertifiedNonStandardHourlyRate") = DecCheck(newAttendanceRow("FeeForChargedNonStandardHours")) / DecCheck(newAttendanceRow("ChargedNonStandardHoursNum"))
                            Else
                                newAttendanceRow("CertifiedNonStandardHourlyRate") = 0
                            End If

                        Else
                            If reader("SessionType").ToString.Contains("ISS") Then
                                newAttendanceRow("CertifiedStandardHourlyRate") = 0
                            ElseIf DecCheck(newAttendanceRow("FeeForChargedStandardHours")) > 0 And DecCheck(newAttendanceRow("ChargedStandardHoursNum")) > 0 Then
                                newAttendanceRow("CertifiedStandardHourlyRate") = DecCheck(newAttendanceRow("FeeForChargedStandardHours")) / DecCheck(newAttendanceRow("ChargedStandardHoursNum"))
                            Else
                                newAttendanceRow("CertifiedStandardHourlyRate") = 0
                            End If

                            newAttendanceRow("CertifiedNonStandardHourlyRate") = 0
                        End If

                    Next
                End If
                ' Jet surcharges always raise TotalFee and TotalJFAFee, and reach a session and
                ' the fee buckets only when the CCB flag is also set. Non-Jet surcharges count
                ' only when CCB is set. Example: an amount of 5 with Jet set and CCB clear adds 5
                ' to both totals and changes no session; with both flags clear it changes nothing.
                If poCurrentTransaction("EntryType") = EntryTypes.Surcharge Then
                    Dim poSessionDataRowArr As DataRow = Nothing
                    If BoolCheck(poCurrentTransaction("Jet")) = True Then
                        newAttendanceRow("TotalJFAFee") += poCurrentTransaction("Amount")
                        newAttendanceRow("TotalFee") += poCurrentTransaction("Amount")

                        If BoolCheck(poCurrentTransaction("CCB")) Then

                            ' Looks up the session on the transaction's date in this attendance,
                            ' restricted to JFA sessions for Jet surcharges; when none exists only
                            ' the totals above change.
                            poSessionDataRowArr = GetSessionForSurcharge(poCurrentTransaction, newAttendanceRow)
                            If poSessionDataRowArr IsNot Nothing Then
                                ' The session's own FeeCharged is raised so the uploaded session
                                ' shows the surcharged fee.
                                poSessionDataRowArr("FeeCharged") += poCurrentTransaction("Amount")
                                ' The two-argument helpers return the amount only for matching
                                ' session types, so the surcharge joins the same bucket as the
                                ' session's fee. Example: 3 on a "Non Std Hrs" JFA session adds 3
                                ' to the non-standard and JFA non-standard fees and 0 to the
                                ' standard ones.
                                newAttendanceRow("FeeForChargedStandardHours") += GetFeeForChargedStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedNonStandardHours") += GetFeeForChargedNonStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedJFAStandardHours") += GetFeeForJFAChargedStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedJFANonStandardHours") += GetFeeForJFAChargedNonStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))

                                newAttendanceRow("FeeForChargedAllStandardHours") = newAttendanceRow("FeeForChargedStandardHours") + newAttendanceRow("FeeForChargedNonStandardHours")
                                newAttendanceRow("FeeForAllChargedJFAHours") = newAttendanceRow("FeeForChargedJFAStandardHours") + newAttendanceRow("FeeForChargedJFANonStandardHours")

                                ' Only the standard certified rate is recomputed after a
                                ' surcharge, from the raised fee and unchanged hours; the
                                ' non-standard rate keeps its earlier value.
                                If DecCheck(newAttendanceRow("FeeForChargedStandardHours")) > 0 And DecCheck(newAttendanceRow("ChargedStandardHoursNum")) > 0 Then
                                    newAttendanceRow("CertifiedStandardHourlyRate") = DecCheck(newAttendanceRow("FeeForChargedStandardHours")) / DecCheck(newAttendanceRow("ChargedStandardHoursNum"))
                                Else
                                    newAttendanceRow("CertifiedStandardHourlyRate") = 0
                                End If
                            End If
                        End If

                    Else
                        If BoolCheck(poCurrentTransaction("CCB")) Then

                            ' For a non-Jet surcharge TotalFee rises before the session lookup, so
                            ' the total includes the amount even when no session on that date
                            ' exists.
                            newAttendanceRow("TotalFee") += poCurrentTransaction("Amount")
                            poSessionDataRowArr = GetSessionForSurcharge(poCurrentTransaction, newAttendanceRow)
                            If poSessionDataRowArr IsNot Nothing Then
                                poSessionDataRowArr("FeeCharged") += poCurrentTransaction("Amount")
                                newAttendanceRow("FeeForChargedStandardHours") += GetFeeForChargedStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedNonStandardHours") += GetFeeForChargedNonStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedJFAStandardHours") += GetFeeForJFAChargedStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedJFANonStandardHours") += GetFeeForJFAChargedNonStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))

                                newAttendanceRow("FeeForChargedAllStandardHours") = newAttendanceRow("FeeForChargedStandardHours") + newAttendanceRow("FeeForChargedNonStandardHours")
                                newAttendanceRow("FeeForAllChargedJFAHours") = newAttendanceRow("FeeForChargedJFAStandardHours") + newAttendanceRow("FeeForChargedJFANonStandardHours")

                                If DecCheck(newAttendanceRow("FeeForChargedStandardHours")) > 0 And DecCheck(newAttendanceRow("ChargedStandardHoursNum")) > 0 Then
                                    newAttendanceRow("CertifiedStandardHourlyRate") = DecCheck(newAttendanceRow("FeeForChargedStandardHours")) / DecCheck(newAttendanceRow("ChargedStandardHoursNum"))
                                Else
                                    newAttendanceRow("CertifiedStandardHourlyRate") = 0
                                End If
                            End If
                        End If
                    End If

                End If
                ' Refunds mirror the surcharge branch with subtraction, under the same Jet and CCB
                ' conditions. Example: a refund of 3 on a "Std Hrs" session lowers that session's
                ' FeeCharged, the standard fee and TotalFee by 3 each, and the standard rate is
                ' recomputed from the lower fee.
                If poCurrentTransaction("EntryType") = EntryTypes.SurchargeRefund Then
                    Dim poSessionDataRowArr As DataRow = Nothing
                    If BoolCheck(poCurrentTransaction("Jet")) = True Then
                        newAttendanceRow("TotalJFAFee") -= poCurrentTransaction("Amount")
                        newAttendanceRow("TotalFee") -= poCurrentTransaction("Amount")

                        If BoolCheck(poCurrentTransaction("CCB")) Then
                            poSessionDataRowArr = GetSessionForSurcharge(poCurrentTransaction, newAttendanceRow)
                            If poSessionDataRowArr IsNot Nothing Then
                                poSessionDataRowArr("FeeCharged") -= poCurrentTransaction("Amount")
                                newAttendanceRow("FeeForChargedStandardHours") -= GetFeeForChargedStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedNonStandardHours") -= GetFeeForChargedNonStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedJFAStandardHours") -= GetFeeForJFAChargedStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedJFANonStandardHours") -= GetFeeForJFAChargedNonStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))

                                newAttendanceRow("FeeForChargedAllStandardHours") = newAttendanceRow("FeeForChargedStandardHours") + newAttendanceRow("FeeForChargedNonStandardHours")
                                newAttendanceRow("FeeForAllChargedJFAHours") = newAttendanceRow("FeeForChargedJFAStandardHours") + newAttendanceRow("FeeForChargedJFANonStandardHours")

                                If DecCheck(newAttendanceRow("FeeForChargedStandardHours")) > 0 And DecCheck(newAttendanceRow("ChargedStandardHoursNum")) > 0 Then
                                    newAttendanceRow("CertifiedStandardHourlyRate") = DecCheck(newAttendanceRow("FeeForChargedStandardHours")) / DecCheck(newAttendanceRow("ChargedStandardHoursNum"))
                                Else
                                    newAttendanceRow("CertifiedStandardHourlyRate") = 0
                                End If
                            End If
                        End If
                    Else
                        If BoolCheck(poCurrentTransaction("CCB")) Then
                            newAttendanceRow("TotalFee") -= poCurrentTransaction("Amount")
                            poSessionDataRowArr = GetSessionForSurcharge(poCurrentTransaction, newAttendanceRow)
                            If poSessionDataRowArr IsNot Nothing Then
                                poSessionDataRowArr("FeeCharged") -= poCurrentTransaction("Amount")
                                newAttendanceRow("FeeForChargedStandardHours") -= GetFeeForChargedStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedNonStandardHours") -= GetFeeForChargedNonStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedJFAStandardHours") -= GetFeeForJFAChargedStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))
                                newAttendanceRow("FeeForChargedJFANonStandardHours") -= GetFeeForJFAChargedNonStandardHours(poSessionDataRowArr, CType(poCurrentTransaction("Amount"), Decimal))

                                newAttendanceRow("FeeForChargedAllStandardHours") = newAttendanceRow("FeeForChargedStandardHours") + newAttendanceRow("FeeForChargedNonStandardHours")
                                newAttendanceRow("FeeForAllChargedJFAHours") = newAttendanceRow("FeeForChargedJFAStandardHours") + newAttendanceRow("FeeForChargedJFANonStandardHours")

                                If DecCheck(newAttendanceRow("FeeForChargedStandardHours")) > 0 And DecCheck(newAttendanceRow("ChargedStandardHoursNum")) > 0 Then
                                    newAttendanceRow("CertifiedStandardHourlyRate") = DecCheck(newAttendanceRow("FeeForChargedStandardHours")) / DecCheck(newAttendanceRow("ChargedStandardHoursNum"))
                                Else
                                    newAttendanceRow("CertifiedStandardHourlyRate") = 0
                                End If
                            End If
                        End If
                    End If

                End If

            End If
        Next

        ' Finishes the last group. absentDays is set whenever currentAttendanceRow is, because
        ' both are assigned when the first group opens; an empty Transactions table leaves both
        ' Nothing and skips this.
        If Not currentAttendanceRow Is Nothing Then
            currentAttendanceRow("NumberofAbsences") = absentDays.Count
        End If


        ' check for missing ISS sessions here, will flag certain attendance with an error if it has one
        mAttendanceDataSet.Tables("Workingset_CCMSAttendance").DefaultView.Sort = "[ChildsFullName]"
        ' Walking the sorted DefaultView by index imports rows in ChildsFullName order. The ISS
        ' check runs first so its flags are part of each imported copy, and the copies keep their
        ' AttendanceSeq, which links them to the sessions already in CCMSSessions.
        For u As Integer = 0 To mAttendanceDataSet.Tables("Workingset_CCMSAttendance").Rows.Count - 1
            Dim att As DataRow = mAttendanceDataSet.Tables("Workingset_CCMSAttendance").DefaultView(u).Row
            CheckAttendanceForMissingISS(att, mAttendanceDataSet)

            ' ImportRow copies the row's values and state into CCMSAttendance; later changes to
            ' the working table do not reach the copy.
            mAttendanceDataSet.Tables("CCMSAttendance").ImportRow(att)

        Next

        ' Validates all rows now that every attendance row is in CCMSAttendance and every
        ' session's parent key exists there.
        mAttendanceDataSet.EnforceConstraints = True

        'Run a check for to see if the enrolment IDs need to be set and tell the user 
        If enrolmentIDCheckErrors > 0 Then
            MsgBox(enrolmentIDCheckErrors & " Enrolment IDs Checked" & vbCrLf & "You need to run the following procedure " & vbCrLf & vbCrLf & "Tools - File Cleanup - Check Enrolment IDs" & vbCrLf & "Then try this again ", , "Info")
        End If
    End Sub

    'When a surcharge has been applied this session has to be found to
    'update it with the information from the transaction
    Private Function GetSessionForSurcharge(ByVal transRow As DataRow, ByVal attendancRow As DataRow) As DataRow
        ' Gets a session. This should be unique
        Dim SessionRecords() As DataRow = Nothing

        Dim EnrolmentID As String = transRow("EnrolmentID").ToString
        ' TransDate gives the session date the surcharge belongs to.
        Dim sessionDate As Date = DateCheck(transRow("TransDate"))
        Dim SessionDateString As String

        ' The backslash escapes the slash so the date always uses '/' whatever the system date
        ' separator is, giving a year/month/day literal that the Select filter compares with
        ' SessionDate.
        SessionDateString = sessionDate.ToString("yyyy\/MM\/dd")
        Dim select_string As String = "SessionDate = '" & SessionDateString & "' and AttendanceSeq = " & CType(attendancRow("AttendanceSeq"), Integer)
        ' Jet surcharges may only attach to JFA sessions; others can match any session on that
        ' date.
        If BoolCheck(transRow("Jet")) Then
            select_string &= " and JFASession = 'Y'"
        End If

        ' A date equal to the default Date value skips the search, and the method then returns
        ' Nothing.
        If sessionDate <> Nothing Then
            SessionRecords = mAttendanceDataSet.Tables("CCMSSessions").Select(select_string)
        End If
        ' When several sessions share the date in this attendance, the first one Select returns
        ' takes the whole amount.
        If Not SessionRecords Is Nothing AndAlso SessionRecords.Length > 0 Then
            Return SessionRecords(0)
        Else
            Return Nothing
        End If
    End Function

    ' Reader is actually a DataRow
    Private Function GetSessions(ByVal reader As DataRow, ByVal typeOfCare As String) As ArrayList
        ' Picks the session creator for the care type; every creator gets the same DataSet. A care
        ' type other than the seven listed leaves session as Nothing, and the call below then
        ' throws a NullReferenceException that ends the grouping pass.
        Dim session As SessionCreator = Nothing

        Select Case typeOfCare
            Case "LDC"
                session = New SessionCreatorLDC(mAttendanceDataSet)
            Case "BSC"
                session = New SessionCreatorBSC(mAttendanceDataSet)
            Case "ASC"
                session = New SessionCreatorASC(mAttendanceDataSet)
            Case "OCC"
                session = New SessionCreatorOCC(mAttendanceDataSet)
            Case "FDC"
                session = New SessionCreatorFDC(mAttendanceDataSet)
            Case "VAC"
                session = New SessionCreatorVAC(mAttendanceDataSet)
            Case "NANNY"
                session = New SessionCreatorNAN(mAttendanceDataSet)
        End Select

        ' The returned list holds DataRows, which the grouping loop stamps with AttendanceSeq and
        ' adds to CCMSSessions.
        Return session.GetSessions(reader, typeOfCare)
    End Function

    Private Function GetAbsentDay(ByVal sessionrow As DataRow) As Integer
        ' For an absence-type session this returns its date's DayOfWeek as an integer, 0 for
        ' Sunday up to 6 for Saturday, and -1 for any other type; the grouping loop uses it as a
        ' set key to count distinct absence weekdays.
        Select Case sessionrow("SessionType").ToString
            Case "Hrs Absence", "Hrs Additional Absence", "Hrs 24 Hr Care Abs", _
                 "Hrs 24 Hr Care Add Abs", "Pupil Free Day Absence", "Pupil Free Day Add Abs", _
                 "Std Hrs Absence", "Std Hrs Additional Absence", "Std Hrs 24 Hr Care Abs", _
                 "Std Hrs 24 Hr Care Add Abs", "Non Std Hrs 24 Hr Care Abs", _
                 "Non Std Hrs 24 He Care Add Abs", "Non Std Hrs Absence", _
                 "Non Std Hrs Additional Absence"
                Return CType(sessionrow("SessionDate"), Date).DayOfWeek
            Case Else
                Return -1
        End Select
    End Function

    Private Function GetClaimedPeriodsOf24HourCare(ByVal sessionrow As DataRow) As Integer
        ' A session counts as one claimed 24-hour care period only when Start24HrCarePeriod is "Y"
        ' and its type is listed here or is "Nanny Std Hrs"; a "Y" on any other type counts 0.
        If sessionrow("Start24HrCarePeriod").ToString = "Y" Then
            Select Case sessionrow("SessionType").ToString
                Case "Std Hrs 24 Hour Care", "Non Std Hrs 24 Hour Care", "Std Hrs 24 Hr Care Abs", _
                     "Std Hrs 24 Hr Care Add Abs", "Non Std Hrs 24 Hr Care Abs", _
                     "Non Std Hrs 24 He Care Add Abs", "Hrs 24 Hour Care", "Hrs 24 Hour Care Abs", _
                     "Hrs 24 Hour Care Add Abs", "Pupil Free Day", "Additional Hours"
                    Return 1
                Case "Nanny Std Hrs"
                    Return 1
                Case Else
                    Return 0
            End Select
        Else
            Return 0
        End If
    End Function


    Private Function GetChargedStandardHours(ByVal sessionrow As DataRow) As Decimal
        ' Session type strings are matched exactly and case-sensitively, so a type spelled even
        ' slightly differently from these literals contributes no standard hours.
        Select Case sessionrow("SessionType").ToString
            Case "Std Hrs", "Std Hrs Absence", "Std Hrs Additional Absence", _
                 "Std Hrs 24 Hour Care", "Std Hr 24 Hr Care Abs", "Std Hr 24 Hr Care Add Abs", _
                 "Hrs", "Hrs Absence", "Hrs Additional Absence", "Hrs 24 Hour Care", _
                 "Hrs 24 Hr Care Abs", "Hrs 24 Hr Care Add Abs", "Pupil Free Day", _
                 "Pupil Free Day Absence", "Pupil Free Day Add Abs", "Additional Hours"
                Return sessionrow("SessionHoursNum")
            Case "Nanny Std Hrs"
                Return sessionrow("SessionHoursNum")
            Case Else
                Return 0
        End Select
    End Function

    Private Function GetChargedNonStandardHours(ByVal sessionrow As DataRow) As Decimal
        ' Only the listed non-standard types return hours; "Nanny Std Hrs" is counted as standard
        ' hours, so it returns 0 here.
        Select Case sessionrow("SessionType").ToString
            Case "Non Std Hrs", "Non Std Hrs Absence", "Non Std Hrs Additional Absence", "Non Std Hrs 24 Hour Care", "Non Std Hr 24 Hr Care Abs", "Non Std Hr 24 Hr Care Add Abs"
                Return sessionrow("SessionHoursNum")
            Case "Nanny Std Hrs"
                Return 0
            Case Else
                Return 0
        End Select
    End Function


    Private Function GetJFAChargedStandardHours(ByVal sessionrow As DataRow) As Decimal
        ' A session without "Y" in JFASession returns 0 before its type is looked at.
        If sessionrow("JFASession") = "Y" Then
            Select Case sessionrow("SessionType").ToString
                Case "Std Hrs", "Std Hrs Absence", "Std Hrs Additional Absence", "Std Hrs 24 Hour Care", _
                     "Std Hr 24 Hr Care Abs", "Std Hr 24 Hr Care Add Abs", "Hrs", "Hrs Absence", _
                     "Hrs Additional Absence", "Hrs 24 Hour Care", "Hrs 24 Hr Care Abs", _
                     "Hrs 24 Hr Care Add Abs", "Pupil Free Day", "Pupil Free Day Absence", _
                     "Pupil Free Day Add Abs", "Additional Hours"
                    Return sessionrow("SessionHoursNum")
                Case "Nanny Std Hrs"
                    Return sessionrow("SessionHoursNum")
                Case Else
                    Return 0
            End Select
        End If
        Return 0
    End Function

    Private Function GetJFAChargedNonStandardHours(ByVal sessionrow As DataRow) As Decimal
        ' Unlike GetChargedNonStandardHours, "Nanny Std Hrs" returns its hours here when the
        ' session is a JFA session.
        If sessionrow("JFASession") = "Y" Then
            Select Case sessionrow("SessionType").ToString
                Case "Non Std Hrs", "Non Std Hrs Absence", "Non Std Hrs Additional Absence", "Non Std Hrs 24 Hour Care", "Non Std Hr 24 Hr Care Abs", "Non Std Hr 24 Hr Care Add Abs"
                    Return sessionrow("SessionHoursNum")
                Case "Nanny Std Hrs"
                    Return sessionrow("SessionHoursNum")
                Case Else
                    Return 0
            End Select
        End If
        Return 0
    End Function

    Private Function GetFeeForChargedStandardHours(ByVal sessionrow As DataRow) As Decimal
        ' The one-argument forms pass the session's own FeeCharged, while the surcharge code calls
        ' the two-argument forms with the transaction amount, so both paths share one set of type
        ' rules.
        Return GetFeeForChargedStandardHours(sessionrow, sessionrow("FeeCharged"))
    End Function

    Private Function GetFeeForChargedNonStandardHours(ByVal sessionrow As DataRow) As Decimal
        Return GetFeeForChargedNonStandardHours(sessionrow, sessionrow("FeeCharged"))
    End Function

    Private Function GetCertifiedStandardHourlyRate(ByVal sessionrow As DataRow) As Decimal
        Return GetCertifiedStandardHourlyRate(sessionrow, sessionrow("FeeCharged"))
    End Function


    Private Function GetCertifiedNonStandardHourlyRate(ByVal sessionrow As DataRow) As Decimal
        Return GetCertifiedNonStandardHourlyRate(sessionrow, sessionrow("FeeCharged"))
    End Function

    Private Function GetFeeForJFAChargedStandardHours(ByVal sessionrow As DataRow) As Decimal
        Return GetFeeForJFAChargedStandardHours(sessionrow, sessionrow("FeeCharged"))
    End Function

    Private Function GetFeeForJFAChargedNonStandardHours(ByVal sessionrow As DataRow) As Decimal
        Return GetFeeForJFAChargedNonStandardHours(sessionrow, sessionrow("FeeCharged"))
    End Function


    ''' <summary>
    ''' Returns amt unchanged for standard-type sessions and 0 for any other type; it never reads
    ''' the session's own fee.
    ''' </summary>
    Private Function GetFeeForChargedStandardHours(ByVal sessionrow As DataRow, ByVal amt As Decimal) As Decimal
        Select Case sessionrow("SessionType").ToString
            Case "Std Hrs", "Std Hrs Absence", "Std Hrs Additional Absence", "Std Hrs 24 Hour Care", "Std Hr 24 Hr Care Abs", _
                 "Std Hr 24 Hr Care Add Abs", "Hrs", "Hrs Absence", "Hrs Additional Absence", "Hrs 24 Hour Care", "Hrs 24 Hr Care Abs", "Hrs 24 Hr Care Add Abs", _
                  "Pupil Free Day", "Pupil Free Day Absence", "Pupil Free Day Add Abs", "Additional Hours"
                Return amt
            Case "Nanny Std Hrs"
                Return amt
            Case Else
                Return 0
        End Select
    End Function


    ''' <summary>
    ''' Returns amt only for the listed non-standard types; "Nanny Std Hrs" goes to the standard
    ''' bucket instead.
    ''' </summary>
    Private Function GetFeeForChargedNonStandardHours(ByVal sessionrow As DataRow, ByVal amt As Decimal) As Decimal
        Select Case sessionrow("SessionType").ToString
            Case "Non Std Hrs", "Non Std Hrs Absence", "Non Std Hrs Additional Absence", "Non Std Hrs 24 Hour Care", "Non Std Hr 24 Hr Care Abs", "Non Std Hr 24 Hr Care Add Abs"
                Return amt
            Case "Nanny Std Hrs"
                Return 0
            Case Else
                Return 0
        End Select
    End Function


    ''' <summary>
    ''' Divides amt by the session's hours for standard types; for example 45 over 6 hours gives
    ''' 7.5. A session of zero hours makes the Decimal division throw DivideByZeroException.
    ''' </summary>
    Private Function GetCertifiedStandardHourlyRate(ByVal sessionrow As DataRow, ByVal amt As Decimal) As Decimal

        Select Case sessionrow("SessionType").ToString
            Case "Std Hrs", "Std Hrs Absence", "Std Hrs Additional Absence", "Std Hrs 24 Hour Care", "Std Hr 24 Hr Care Abs", _
                 "Std Hr 24 Hr Care Add Abs", "Hrs", "Hrs Absence", "Hrs Additional Absence", "Hrs 24 Hour Care", "Hrs 24 Hr Care Abs", "Hrs 24 Hr Care Add Abs", _
                  "Pupil Free Day", "Pupil Free Day Absence", "Pupil Free Day Add Abs", "Additional Hours"
                Return amt / CDec(sessionrow("SessionHoursNum"))
            Case "Nanny Std Hrs"
                Return amt / CDec(sessionrow("SessionHoursNum"))
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Same division for non-standard types only, with the same zero-hours failure.
    ''' </summary>
    Private Function GetCertifiedNonStandardHourlyRate(ByVal sessionrow As DataRow, ByVal amt As Decimal) As Decimal
        Select Case sessionrow("SessionType").ToString
            Case "Non Std Hrs", "Non Std Hrs Absence", "Non Std Hrs Additional Absence", "Non Std Hrs 24 Hour Care", "Non Std Hr 24 Hr Care Abs", "Non Std Hr 24 Hr Care Add Abs"
                Return amt / CDec(sessionrow("SessionHoursNum"))
            Case "Nanny Std Hrs"
                Return 0
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Like GetFeeForChargedStandardHours but only for JFA sessions.
    ''' </summary>
    Private Function GetFeeForJFAChargedStandardHours(ByVal sessionrow As DataRow, ByVal amt As Decimal) As Decimal
        If sessionrow("JFASession") = "Y" Then
            Select Case sessionrow("SessionType").ToString
                Case "Std Hrs", "Std Hrs Absence", "Std Hrs Additional Absence", "Std Hrs 24 Hour Care", "Std Hr 24 Hr Care Abs", "Std Hr 24 Hr Care Add Abs", "Hrs", "Hrs Absence", "Hrs Additional Absence", "Hrs 24 Hour Care", "Hrs 24 Hr Care Abs", "Hrs 24 Hr Care Add Abs", "Pupil Free Day", "Pupil Free Day Absence", "Pupil Free Day Add Abs", "Additional Hours"
                    Return amt
                Case "Nanny Std Hrs"
                    Return amt
                Case Else
                    Return 0
            End Select
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Like GetFeeForChargedNonStandardHours but only for JFA sessions; "Nanny Std Hrs" gives 0
    ''' here.
    ''' </summary>
    Private Function GetFeeForJFAChargedNonStandardHours(ByVal sessionrow As DataRow, ByVal amt As Decimal) As Decimal
        If sessionrow("JFASession") = "Y" Then
            Select Case sessionrow("SessionType").ToString
                Case "Non Std Hrs", "Non Std Hrs Absence", "Non Std Hrs Additional Absence", "Non Std Hrs 24 Hour Care", "Non Std Hr 24 Hr Care Abs", "Non Std Hr 24 Hr Care Add Abs"
                    Return amt
                Case "Nanny Std Hrs"
                    Return 0
                Case Else
                    Return 0
            End Select
        End If
        Return 0
    End Function


    Private Function GetMultipleChildCount(ByVal familyID As Integer, ByVal yw As String) As Integer
        ' Counts the distinct children of the family with fee transactions in the week and adds
        ' the family's SIOC value. Example: two children with fees and an SIOC of 1 give 3. The
        ' family ID is concatenated as an integer and the week is bound as a parameter.
        Dim sql As String = "select distinct [ChildID] from  Transactions where  Transactions.EntryType = " & EntryTypes.Fees & " AND Transactions.FamilyID = " & familyID & "  AND Transactions.YearWeek = ?"
        Dim dt As New DataTable
        Using da As New OleDb.OleDbDataAdapter(sql, gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("YearWeek", If(yw, ""))
            da.Fill(dt)
        End Using
        Return dt.Rows.Count + GetSIOC(familyID, yw)
    End Function


    Private Function GetSIOC(ByVal familyID As Integer, ByVal yw As String) As Integer
        ' Reads SiblingsInOtherCare from a CCBSummary row of that family and week whose four
        ' weekly hours columns add up to more than 0; ExecuteScalar takes the first such row, and
        ' no row gives Nothing before NumCheck.
        Return 0 + NumCheck(GetScalar("SELECT SiblingsInOtherCare FROM CCBSummary WHERE WeeklyHours + WeeklyHoursVac + WeeklyHoursASC + WeeklyHoursBSC > 0 AND CCBSummary.FamilyID = " & familyID & " AND CCBSummary.YearWeek = ?", If(yw, "")))
    End Function

    ''' <summary>
    ''' Opens and closes its own connection per call. Values bind by position in the order given,
    ''' and Nothing is sent as DBNull. A null column and an empty result both come back as Nothing,
    ''' so callers cannot tell them apart.
    ''' </summary>
    Private Function GetScalar(ByVal sql As String, ByVal ParamArray values() As Object) As Object
        Using cn As New OleDb.OleDbConnection(gblConnectionString)
            Using cmd As New OleDb.OleDbCommand(sql, cn)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, If(values(i), CObj(DBNull.Value)))
                Next
                cn.Open()
                Dim result As Object = cmd.ExecuteScalar()
                If IsDBNull(result) Then Return Nothing
                Return result
            End Using
        End Using
    End Function

    Private Function GetCCBSummaryValue(ByVal fldName As String, ByVal childID As String, ByVal yw As String) As Object
        ' An empty field name, which the reason helpers produce for unknown care types, returns
        ' Nothing without a query. The field name is concatenated into the SQL, so it must come
        ' from the fixed lists in those helpers; childID goes through CInt, which throws for
        ' non-numeric text.
        If fldName = "" Then Return Nothing
        Return GetScalar("SELECT " & fldName & " FROM CCBSummary WHERE ChildID = ? and YearWeek = ?", CInt(childID), If(yw, ""))
    End Function


    ''' <summary>
    ''' Maps the stored reason code in the care type's column: 1 gives "CRK", 2 gives "EXC", and
    ''' anything else, including Nothing for an unknown care type, gives "".
    ''' </summary>
    Private Function GetExtendedHoursReason(ByVal TypeOfCare As String, ByVal childID As String, ByVal yw As String) As String
        Dim fldName As String
        Select Case TypeOfCare
            Case "BSC"
                fldName = "ExtendedHoursReasonBSC"
            Case "ASC"
                fldName = "ExtendedHoursReasonASC"
            Case "VAC"
                fldName = "ExtendedHoursReasonVac"
            Case "LDC", "FDC", "OCC", "NANNY"
                fldName = "ExtendedHoursReason"
            Case Else
                fldName = ""
        End Select

        Dim res As Long = NumCheck(GetCCBSummaryValue(fldName, childID, yw))
        Select Case res
            Case 1
                Return "CRK"
            Case 2
                Return "EXC"
            Case Else
                Return ""
        End Select
    End Function


    ''' <summary>
    ''' The variant used while ProgramConverted is empty; it reads the Before and After columns for
    ''' BSC and ASC and has no NANNY case, so NANNY always yields "".
    ''' </summary>
    Private Function GetExtendedHoursReasonOld(ByVal TypeOfCare As String, ByVal childID As String, ByVal yw As String) As String
        Dim fldName As String
        Select Case TypeOfCare
            Case "BSC"
                fldName = "ExtendedHoursReasonBefore"
            Case "ASC"
                fldName = "ExtendedHoursReasonAfter"
            Case "VAC"
                fldName = "ExtendedHoursReasonVac"
            Case "LDC", "FDC", "OCC"
                fldName = "ExtendedHoursReason"
            Case Else
                fldName = ""
        End Select

        Dim res As Long = NumCheck(GetCCBSummaryValue(fldName, childID, yw))
        Select Case res
            Case 1
                Return "CRK"
            Case 2
                Return "EXC"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Reads the care type's own special-reason column only while ProgramConverted is empty;
    ''' otherwise it always reads CCBSpecialReason. Code 1 gives "CRK", 2 gives "TFH", anything else
    ''' "".
    ''' </summary>
    Private Function GetSpecialReason(ByVal TypeOfCare As String, ByVal childID As String, ByVal yw As String) As String
        Dim fldName As String
        Select Case TypeOfCare
            Case "BSC"
                fldName = "CCBSpecialReasonBSC"
            Case "ASC"
                fldName = "CCBSpecialReasonASC"
            Case "VAC"
                fldName = "CCBSpecialReasonVac"
            Case "LDC", "FDC", "OCC", "NANNY"
                fldName = "CCBSpecialReason"
            Case Else
                fldName = ""
        End Select

        If clsCentreDetails.ProgramConverted = "" Then
            Dim res As Long = NumCheck(GetCCBSummaryValue(fldName, childID, yw))
            Select Case res
                Case 1
                    Return "CRK"
                Case 2
                    Return "TFH"
                Case Else
                    Return ""
            End Select
        Else
            Dim res As Long = NumCheck(GetCCBSummaryValue("CCBSpecialReason", childID, yw))
            Select Case res
                Case 1
                    Return "CRK"
                Case 2
                    Return "TFH"
                Case Else
                    Return ""
            End Select
        End If
    End Function

    ''' <summary>
    ''' Same mapping as GetSpecialReason with the older Before and After column names and no NANNY
    ''' case.
    ''' </summary>
    Private Function GetSpecialReasonOld(ByVal TypeOfCare As String, ByVal childID As String, ByVal yw As String) As String
        Dim fldName As String
        Select Case TypeOfCare
            Case "BSC"
                fldName = "CCBSpecialReasonBefore"
            Case "ASC"
                fldName = "CCBSpecialReasonAfter"
            Case "VAC"
                fldName = "CCBSpecialReasonVac"
            Case "LDC", "FDC", "OCC"
                fldName = "CCBSpecialReason"
            Case Else
                fldName = ""
        End Select

        If clsCentreDetails.ProgramConverted = "" Then
            Dim res As Long = NumCheck(GetCCBSummaryValue(fldName, childID, yw))
            Select Case res
                Case 1
                    Return "CRK"
                Case 2
                    Return "TFH"
                Case Else
                    Return ""
            End Select
        Else
            Dim res As Long = NumCheck(GetCCBSummaryValue("CCBSpecialReason", childID, yw))
            Select Case res
                Case 1
                    Return "CRK"
                Case 2
                    Return "TFH"
                Case Else
                    Return ""
            End Select
        End If

    End Function

    ''' <summary>
    '''     Upload rows in the CCMSAttendance table that are selected and do not have a
    '''     recorded error
    ''' </summary>
    ''' <param name="TypeOfCare">Identifies kids on the basis of program they have been enrolled ie LDC, ASC or BSC specificly, not for CCMS</param>
    ''' <remarks></remarks>
    Public Function UploadSelectedAttendances(ByVal MaxInBatch As Integer, ByVal BatchNumber As String, ByVal CCBApprovalID As String, ByVal TypeOfCare As String)

        ' ErrorMsg gathers batch-level messages returned by the service; it is the function's
        ' result unless the authorised-person warning replaces it at the end.
        Dim ErrorMsg, sRtn As String

        ErrorMsg = ""
        ' One service proxy and one input object serve every batch; only TransactionId and the
        ' attendance list change between batches.
        Dim im As New EVNEFEN.CCMSAttendanceInterface.FaCSIAAttendanceInterface
        modCCMS.SetWebServiceFields(im)

        Dim ca As New EVNEFEN.CCMSAttendanceInterface.CreateAttendances_Input
        Dim cao As EVNEFEN.CCMSAttendanceInterface.CreateAttendances_Output
        Dim authorisedWarning As String = ""

        ' Loads the authorised person for this approval ID into clsCentreDetails before its values
        ' are copied onto the request; any warning left in authorisedWarning is returned instead
        ' of ErrorMsg.
        modCCMS.SetAuthorisedPersonDetails(CCBApprovalID, authorisedWarning)
        ca.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        ca.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
        ca.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID
        ca.SourceSystemCode = gblSourceSystemCode


        ' NewAttList holds the attendances of the batch being built and CheckAttendanceList the
        ' matching DataRows, kept in step so results can be written back to the rows that were
        ' sent. NewAttListCount is the suffix of the next batch number: with BatchNumber "B" the
        ' batches are "B1", "B2" and so on.
        Dim NewAttList As New ArrayList
        Dim NewAttListCount As Integer = 1
        Dim CurrBatchNo As String = ""
        Dim CheckAttendanceList As New ArrayList

        Dim nra As NewAttendance
        Dim j As Integer
        For Each r As DataRow In AttendanceDataSet.Tables("CCMSAttendance").Rows
            ' A row is sent only when Selected is True and MissingISS is DBNull or False; DBNull
            ' in Selected skips the row.
            If Not IsDBNull(r("Selected")) Then
                If CBool(r("Selected")) = True Then
                    If IsDBNull(r("MissingISS")) OrElse Not CBool(r("MissingISS")) Then

                        nra = New NewAttendance
                        ' The first row of each batch gets a new TransactionId and batch number,
                        ' and every row of the batch records both.
                        If NewAttList.Count = 0 Then
                            ca.TransactionId = Guid.NewGuid.ToString
                            CurrBatchNo = BatchNumber & NewAttListCount
                            NewAttListCount = NewAttListCount + 1
                        End If

                        ' Clears the row's Errors and copies its values and non-ISS sessions into
                        ' nra; the later Trim(r2("Errors")) checks depend on that empty string.
                        SetAttendanceForUpload(r, nra, TypeOfCare)

                        ' The reference GUID from SetAttendanceRow is what the service echoes back
                        ' and what the error and synchronisation lookups match on.
                        nra.ServiceProviderAttendanceReference = CType(r("ServiceProviderAttendanceReference"), String)
                        nra.ServiceProviderAttendanceBatchNumber = CurrBatchNo
                        r("TransactionID") = ca.TransactionId
                        r("BatchNumber") = CurrBatchNo
                        NewAttList.Add(nra)
                        CheckAttendanceList.Add(r)

                        ' A full batch is sent at once and the remainder after the loop.
                        ' NewAttList is cleared right after ToArray, so the next batch starts
                        ' empty while ca keeps its array.
                        If NewAttList.Count = MaxInBatch Then
                            ca.ListOfNewAttendances = CType(NewAttList.ToArray(GetType(NewAttendance)), CCMSAttendanceInterface.NewAttendance())
                            NewAttList.Clear()
                            Try
                                ' Marks every row of CCMSAttendance as unchanged, committing the
                                ' TransactionID, BatchNumber and cleared Errors values set so far.
                                AttendanceDataSet.Tables("CCMSAttendance").AcceptChanges()
                                'Get the reference number of the created session
                                cao = im.CreateAttendances(ca)
                                ' A return code above 0 counts as a batch failure and its message
                                ' is appended to ErrorMsg; CDbl throws on a non-numeric code,
                                ' which the Catch below turns into row errors.
                                If CDbl(cao.ReturnCode) > 0 Then
                                    ErrorMsg = ErrorMsg & cao.ReturnMessage.ToString
                                End If
                                ' Per-attendance failures are written onto local rows found by
                                ' reference, so rows that were sent but failed keep a non-empty
                                ' Errors value.
                                For j = 0 To cao.ListOfReceivedAttendances.Length - 1
                                    If CDbl(cao.ListOfReceivedAttendances(j).ReturnCode) > 0 Then
                                        Dim rows() As DataRow
                                        rows = AttendanceDataSet.Tables("CCMSAttendance").Select("ServiceProviderAttendanceReference = '" & cao.ListOfReceivedAttendances(j).ServiceProviderAttendanceReference & "'")
                                        For Each r2 As DataRow In rows
                                            r2("Errors") = "Session Error -" & cao.ListOfReceivedAttendances(j).ReturnMessage.ToString
                                        Next
                                    End If
                                Next
                                ' Rows of this batch with no error are marked Uploaded; this
                                ' relies on SetAttendanceForUpload having set every row's Errors
                                ' to at least an empty string.
                                For Each r2 As DataRow In CheckAttendanceList
                                    If Trim(r2("Errors")) = "" Then
                                        r2.BeginEdit()
                                        r2("Uploaded") = True
                                        r2.EndEdit()
                                    End If
                                Next
                                ' Queries the batch just sent; a non-empty result is the service's
                                ' message and is written onto rows of the batch that still have no
                                ' error.
                                sRtn = Attendances_Synchronize(AttendanceDataSet, CurrBatchNo, CCBApprovalID)
                                If Trim(sRtn) <> "" Then
                                    For Each r2 As DataRow In CheckAttendanceList
                                        If Trim(r2("Errors")) = "" Then
                                            r2.BeginEdit()
                                            r2("Errors") = sRtn
                                            r2.EndEdit()
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                                ' Any exception while sending or synchronising a batch becomes the
                                ' error of that batch's rows that have none; the loop then carries
                                ' on with the next rows.
                                For Each r2 As DataRow In CheckAttendanceList
                                    If Trim(r2("Errors")) = "" Then
                                        r2.BeginEdit()
                                        r2("Errors") = ex.Message
                                        r2.EndEdit()
                                    End If
                                Next
                            End Try

                            ' Emptied after each sent batch so the next batch's results are
                            ' written only to its own rows.
                            CheckAttendanceList.Clear()
                        End If
                    End If
                End If
            End If
        Next
        'send up remaindas 
        If NewAttList.Count > 0 Then
            ' Sends the last, partly filled batch in the same way; here a failing batch return
            ' code is also shown in a message box, while failures of full batches above only go
            ' into ErrorMsg.
            ca.ListOfNewAttendances = CType(NewAttList.ToArray(GetType(NewAttendance)), CCMSAttendanceInterface.NewAttendance())
            NewAttList.Clear()
            Try
                AttendanceDataSet.Tables("CCMSAttendance").AcceptChanges()
                cao = im.CreateAttendances(ca)
                If CDbl(cao.ReturnCode) > 0 Then
                    ErrorMsg = ErrorMsg & cao.ReturnMessage.ToString
                    MsgBox(ErrorMsg, , "Error Message from CCMS")
                End If

                For j = 0 To cao.ListOfReceivedAttendances.Length - 1
                    If CDbl(cao.ListOfReceivedAttendances(j).ReturnCode) > 0 Then
                        Dim rows() As DataRow
                        rows = AttendanceDataSet.Tables("CCMSAttendance").Select("ServiceProviderAttendanceReference = '" & cao.ListOfReceivedAttendances(j).ServiceProviderAttendanceReference & "'")
                        For Each r2 As DataRow In rows
                            r2("Errors") = "Session Error -" & cao.ListOfReceivedAttendances(j).ReturnMessage.ToString
                        Next
                    End If
                Next

                For Each r2 As DataRow In CheckAttendanceList
                    If Trim(r2("Errors")) = "" Then
                        r2.BeginEdit()
                        r2("Uploaded") = True
                        r2.EndEdit()
                    End If
                Next

                'download newly created attendance to make sure all is cool 
                Dim sRtnLast As String = ""
                ' Same synchronisation as for full batches, using CurrBatchNo, which still holds
                ' the last batch's number.
                sRtnLast = Attendances_Synchronize(AttendanceDataSet, CurrBatchNo, CCBApprovalID)
                If Trim(sRtnLast) <> "" Then
                    For Each r2 As DataRow In CheckAttendanceList
                        If Trim(r2("Errors")) = "" Then
                            r2.BeginEdit()
                            r2("Errors") = sRtnLast
                            r2.EndEdit()
                        End If
                    Next
                End If

            Catch ex As Exception
                For Each r2 As DataRow In CheckAttendanceList
                    If Trim(r2("Errors")) = "" Then
                        r2.BeginEdit()
                        r2("Errors") = ex.Message
                        r2.EndEdit()
                    End If
                Next
            End Try
            CheckAttendanceList.Clear()
        End If
        ' A non-empty authorised-person warning replaces ErrorMsg entirely rather than being
        ' appended.
        If authorisedWarning > "" Then
            ErrorMsg = authorisedWarning
        End If
        ' No return type is declared, so callers receive the message string as an Object.
        Return ErrorMsg

    End Function

    ''' <summary>
    '''     Communicates with the Centrelink Web Service to get current details of the
    '''     Attendances.
    ''' </summary>
    ''' <param name="ds">The data set for merging data to</param>
    ''' <returns>Error message if server returns a fault</returns>
    ''' <remarks></remarks>
    Public Function Attendances_Synchronize(ByVal ds As System.Data.DataSet, ByVal BatchNumber As String, ByVal CCBApprovalID As String) As String
        ' Queries the service for the attendances of one batch and copies what it returns into the
        ' database and into the matching rows of ds. Returns "" when the query succeeds, otherwise
        ' the service's message, which the upload then writes into row errors.
        Dim qa_input As EVNEFEN.CCMSAttendanceInterface.QueryAttendances_Input
        Dim qa_output As EVNEFEN.CCMSAttendanceInterface.QueryAttendances_Output

        ' You need to set the policy for the Web service by using
        ' the SetPolicy method. You can create a new instance of
        ' the Policy class and load the appropriate policy file
        ' to do this.
        Dim policy As New Policy()

        ' Next, create the PolicyAssertion and add it to the Policy
        ' instance.

        policy.Assertions.Add(New UsernameOverTransportAssertion)

        ' Create the proxy class instance.
        Dim si As New EVNEFEN.CCMSAttendanceInterface.FaCSIAAttendanceInterface()
        ' Create the qa_input and qa_output and schemas for the web service
        ' you are using

        qa_input = New EVNEFEN.CCMSAttendanceInterface.QueryAttendances_Input()
        ' This instance is replaced by the result of QueryAttendances below.
        qa_output = New EVNEFEN.CCMSAttendanceInterface.QueryAttendances_Output()

        ' Create a username token for security
        Dim token As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)
        Dim AttDT As New DataTable
        Dim cnt As Integer

        Application.DoEvents()
        ' The proxy is set up in order: address, username token credentials, the policy that sends
        ' that token over the transport, then SetProxy; all of it must be in place before
        ' QueryAttendances is called.
        si.Url = gblFaCSIA_URL
        ' Set the ClientCredentials on the proxy class
        si.SetClientCredential(Of UsernameToken)(token)
        ' Set the Policy on the proxy class
        si.SetPolicy(policy)
        SetProxy(si)


        ' Invoke the Web service
        qa_input.TransactionId = Guid.NewGuid().ToString()
        qa_input.SourceSystemCode = gblSourceSystemCode
        ' The query is keyed by approval ID and batch number, the same batch number the upload
        ' stamped on the rows it sent.
        qa_input.CCBApprovalId = CCBApprovalID
        qa_input.ServiceProviderAttendanceBatchNumber = BatchNumber
        ' Only page 001 with page size 050 is requested, so a batch is fully synchronised only
        ' when its attendances fit in one page.
        qa_input.PageSize = "050"
        qa_input.PageNumber = "001"
        qa_output = si.QueryAttendances(qa_input)
        ' Output Results
        If qa_output.ReturnMessage = "OK" Then

            ' Each returned attendance gets its own connection, adapter and Try, so an error on
            ' one marks only its matching rows and the loop continues with the next.
            For cnt = 0 To qa_output.ListOfAttendances.Length - 1
                Dim aTd As CCMSAttendanceInterface.Attendance = qa_output.ListOfAttendances(cnt)
                Dim atc() As DataRow
                Dim up As String = ""
                Dim ccmssql As String = ""
                ' Local rows are matched by the reference GUID that the upload sent.
                atc = ds.Tables("CCMSAttendance").Select("ServiceProviderAttendanceReference = '" & aTd.ServiceProviderAttendanceReference & "'")
                Using MyConnection As New OleDb.OleDbConnection(gblConnectionString)
                    Using MyData As New OleDb.OleDbDataAdapter("Select * from CCMSAttendance Where FaCSIAAttendanceId =  ?", MyConnection)
                        ' Looks for an already stored record with the service's attendance ID; an
                        ' ID of Nothing is bound as an empty string.
                        MyData.SelectCommand.Parameters.AddWithValue("FaCSIAAttendanceId", If(aTd.FaCSIAAttendanceId, ""))
                        ' Attaching the builder lets MyData.Update generate the INSERT or UPDATE
                        ' for the row added or changed below.
                        Dim myCB As New OleDb.OleDbCommandBuilder(MyData)
                        Using MyDS As New DataSet("tblAttendances")
                            Try

                                MyConnection.Open()
                                MyData.FillSchema(MyDS, SchemaType.Source, "tblAttendances")
                                MyData.Fill(MyDS, "tblAttendances")
                                ' The filled table is kept in dtAttendanceQuery and used through
                                ' that name below.
                                dtAttendanceQuery = MyDS.Tables("tblAttendances")
                                Try

                                    Application.DoEvents()
                                    'Update client registration details from response
                                    Dim CCBPercent As Decimal
                                    Dim PerfPercent As Decimal
                                    ' Both percentages start at 0 and are set in either branch
                                    ' below, so the CCBSummary update further down has them
                                    ' whether the record was inserted or refreshed.
                                    CCBPercent = 0
                                    PerfPercent = 0
                                    'When no attendances found
                                    If dtAttendanceQuery.Rows.Count = 0 Then
                                        ' No stored record yet: a complete row is built from the
                                        ' service response, stamped with the current time as
                                        ' DateUploaded, inserted through the adapter, and its
                                        ' changes accepted.
                                        Dim r = dtAttendanceQuery.NewRow
                                        r.Item("CCBApprovalId") = dbNullCheck(aTd.CCBApprovalId)
                                        r.Item("FaCSIAEnrolmentID") = dbNullCheck(aTd.FaCSIAEnrolmentId)
                                        r.Item("FaCSIAAttendanceID") = dbNullCheck(aTd.FaCSIAAttendanceId)
                                        r.Item("ServiceProviderAttendanceReference") = aTd.ServiceProviderAttendanceReference
                                        r.Item("ServiceProviderAttendanceBatchNumber") = aTd.ServiceProviderAttendanceBatchNumber
                                        r.Item("WeekEnding") = DateCheck(aTd.WeekEnding)
                                        r.Item("FeeForChargedStandardHours") = DecCheck(aTd.FeeForChargedStandardHours)
                                        r.Item("FeeForChargedNonStandardHours") = DecCheck(aTd.FeeForChargedNonStandardHours)
                                        r.Item("FeeForChargedAllStandardHours") = DecCheck(aTd.FeeForAllChargedHours)
                                        r.Item("TotalFee") = DecCheck(aTd.TotalFee)
                                        r.Item("ChargedStandardHours") = dbNullCheck(aTd.ChargedStandardHours)
                                        r.Item("ChargedNonStandardHours") = dbNullCheck(aTd.ChargedNonStandardHours)
                                        r.Item("IncreaseEntitlementReason") = dbNullCheck(aTd.IncreaseEntitlementReason)
                                        r.Item("IncreaseHoursReason") = dbNullCheck(aTd.IncreaseHoursReason)
                                        r.Item("NumberofAbsences") = NumCheck(aTd.NumberofAbsences)
                                        r.Item("ClaimedPeriodsOf24HourCare") = NumCheck(aTd.ClaimedPeriodsOf24HourCare)
                                        r.Item("ChargedJFAStandardHours") = dbNullCheck(aTd.ChargedJFAStandardHours)
                                        r.Item("ChargedJFANonStandardHours") = dbNullCheck(aTd.ChargedJFANonStandardHours)
                                        r.Item("FeeForChargedJFAStandardHours") = DecCheck(aTd.FeeForChargedJFAStandardHours)
                                        r.Item("FeeForChargedJFANonStandardHours") = DecCheck(aTd.FeeForChargedJFANonStandardHours)
                                        r.Item("FeeForAllChargedJFAHours") = DecCheck(aTd.FeeForAllChargedJFAHours)
                                        r.Item("CCBSchoolChild") = dbNullCheck(aTd.CCBSchoolChild)
                                        r.Item("ClaimedMultipleChildCount") = aTd.ClaimedMultipleChildCount
                                        r.Item("NominatedHours") = dbNullCheck(aTd.NominatedHours)
                                        r.Item("AttendanceStatus") = dbNullCheck(aTd.AttendanceStatus)
                                        r.Item("CCBPaymentStatus") = dbNullCheck(aTd.CCBPaymentStatus)
                                        r.Item("JFAPaymentStatus") = dbNullCheck(aTd.JFAPaymentStatus)
                                        r.Item("CentrelinkInterfaceStatus") = dbNullCheck(aTd.CentrelinkInterfaceStatus)
                                        r.Item("CCBTotalFeeReduction") = DecCheck(aTd.CCBTotalFeeReduction)
                                        r.Item("CCBAdjustments") = DecCheck(aTd.CCBAdjustments)
                                        r.Item("CCBPayToService") = DecCheck(aTd.CCBPayToService)
                                        r.Item("JFATotalEntitlement") = DecCheck(aTd.JFATotalEntitlement)
                                        r.Item("JFAAdjustments") = DecCheck(aTd.JFAAdjustments)
                                        r.Item("JFAPayToService") = DecCheck(aTd.JFAPayToService)
                                        r.Item("CCBTotalHours") = dbNullCheck(aTd.CCBTotalHours)
                                        r.Item("JFATotalHours") = dbNullCheck(aTd.JFATotalHours)
                                        r.Item("CCBType") = dbNullCheck(aTd.CCBType)
                                        r.Item("CCBMethod") = dbNullCheck(aTd.CCBMethod)
                                        r.Item("CCBPercentage") = DecCheck(aTd.CCBPercentage)
                                        CCBPercent = DecCheck(qa_output.ListOfAttendances(cnt).CCBPercentage)
                                        r.Item("CCBStandardHoursFeeReduction") = DecCheck(aTd.CCBStandardHoursFeeReduction)
                                        r.Item("CCBNonStandardHoursFeeReduction") = DecCheck(aTd.CCBNonStandardHoursFeeReduction)
                                        r.Item("CCBStandardHours") = DecCheck(aTd.CCBStandardHours)
                                        r.Item("CCBNonStandardHours") = dbNullCheck(aTd.CCBNonStandardHours)
                                        r.Item("CCBCalculationDetails") = dbNullCheck(aTd.CCBCalculationDetails)
                                        r.Item("CCBIneligible") = dbNullCheck(aTd.CCBIneligible)
                                        r.Item("CCBIneligibleReason") = dbNullCheck(aTd.CCBIneligibleReason)
                                        r.Item("CCBLDCPartTimeRate") = DecCheck(aTd.CCBLDCPartTimeRate)
                                        PerfPercent = DecCheck(qa_output.ListOfAttendances(cnt).CCBLDCPartTimeRate)
                                        r.Item("CCBNumberofAbsencesPaid") = NumCheck(aTd.CCBNumberofAbsencesPaid)
                                        r.Item("CCBPeriodof24HourCarePaid") = NumCheck(aTd.CCBPeriodof24HourCarePaid)
                                        r.Item("CCBMultipleChildCount") = NumCheck(aTd.CCBMultipleChildCount)
                                        r.Item("JFAStandardHoursEntitlement") = DecCheck(aTd.JFAStandardHoursEntitlement)
                                        r.Item("JFANonStandardHoursEntitlement") = DecCheck(aTd.JFANonStandardHoursEntitlement)
                                        r.Item("JFAStandardHours") = dbNullCheck(aTd.JFAStandardHours)
                                        r.Item("JFANonStandardHours") = dbNullCheck(aTd.JFANonStandardHours)
                                        r.Item("JFACalculationDetails") = dbNullCheck(aTd.JFACalculationDetails)
                                        r.Item("JFAIneligible") = dbNullCheck(aTd.JFAIneligible)
                                        r.Item("JFAIneligibleReason") = dbNullCheck(aTd.JFAIneligibleReason)
                                        r.Item("YTDAbsences") = NumCheck(aTd.YTDAbsences)
                                        r.Item("CentrelinkProcessedDate") = DateCheck(aTd.CentrelinkProcessedDate)
                                        r.Item("CCBRecovery") = dbNullCheck(aTd.CCBRecovery)
                                        r.Item("DateUploaded") = Now
                                        dtAttendanceQuery.Rows.Add(r)
                                        MyData.Update(MyDS, "tblAttendances")
                                        MyDS.Tables("tblAttendances").AcceptChanges()
                                    Else
                                        ' A stored record only has its statuses, processed date
                                        ' and recovery plan date refreshed; the other stored
                                        ' values are left as they were.
                                        Dim dr As DataRow = dtAttendanceQuery.Rows(0)
                                        dr.Item("AttendanceStatus") = dbNullCheck(aTd.AttendanceStatus)
                                        dr.Item("CCBPaymentStatus") = dbNullCheck(aTd.CCBPaymentStatus)
                                        dr.Item("CentrelinkInterfaceStatus") = dbNullCheck(aTd.CentrelinkInterfaceStatus)
                                        dr.Item("CentrelinkProcessedDate") = dbNullCheck(aTd.CentrelinkProcessedDate)
                                        dr.Item("RecoveryPlanDate") = DateCheck(aTd.RecoveryPlanDate)
                                        MyData.Update(MyDS, "tblAttendances")
                                        MyDS.Tables("tblAttendances").AcceptChanges()
                                        CCBPercent = DecCheck(qa_output.ListOfAttendances(cnt).CCBPercentage)
                                        PerfPercent = DecCheck(qa_output.ListOfAttendances(cnt).CCBLDCPartTimeRate)

                                    End If
                                    'update Ccb summary to make a record of the percentage of the attendance
                                    'need to locate the child which is a job in itself 
                                    Dim NewYearWeek As String = ""
                                    Dim ChildID As Long
                                    Dim ccmsSummSQL As String = ""

                                    ' The service attendance ID is written to CCBSummary only for
                                    ' Processed, Processing or Submitted attendances; for any
                                    ' other status the column is set to an empty string.
                                    Dim attendanceStatus As String = dbNullCheck(aTd.AttendanceStatus)
                                    ' The week ending is turned back into a year-week to find the
                                    ' CCBSummary row to update.
                                    NewYearWeek = clsYearWeekDates.GetYWFromDate(DateCheck(aTd.WeekEnding))
                                    If attendanceStatus = "Processed" Or attendanceStatus = "Processing" Or attendanceStatus = "Submitted" Then
                                        up = dbNullCheck(aTd.FaCSIAAttendanceId)
                                    Else
                                        up = ""
                                    End If
                                    ' Finds the child through the stored attendance and its
                                    ' enrolment, on the connection opened above. If nothing
                                    ' matches, ExecuteScalar returns Nothing, which converts to 0
                                    ' for a Long, so the updates below then target ChildID 0.
                                    ccmssql = "SELECT CCMSEnrolments.ChildID " &
                                    "FROM (CCMSAttendance INNER JOIN CCMSEnrolments ON CCMSAttendance.FaCSIAEnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) " &
                                    "INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID " &
                                    " Where CCMSAttendance.FaCSIAAttendanceID = ? "
                                    Dim comm As OleDb.OleDbCommand = New OleDb.OleDbCommand(ccmssql, MyConnection)
                                    comm.CommandType = CommandType.Text
                                    comm.CommandText = ccmssql
                                    comm.Parameters.AddWithValue("FaCSIAAttendanceID", dbNullCheck(aTd.FaCSIAAttendanceId))
                                    ChildID = comm.ExecuteScalar
                                    comm.Dispose()

                                    Application.DoEvents()

                                    'end of children record 
                                    Dim CcmsSummaryUpdate As String = ""
                                    ' The approval ID decides which CCBSummary columns get the
                                    ' attendance ID and percentages. While ProgramConverted is
                                    ' empty two statements are built, ccmssql for the older column
                                    ' names and ccmsSummSQL for the newer ones; otherwise only
                                    ' ccmsSummSQL. String.Format fills the column suffix: for BSC
                                    ' with CCBPercent 80 and PerfPercent 0 the fragment becomes ",
                                    ' CCBPercentBefore = 80, PartTimeLoading = 0"; the converted
                                    ' fragment has no placeholder, so Format leaves it unchanged.
                                    Select Case CCBApprovalID
                                        Case clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDOCC, clsCentreDetails.ServiceCCBApprovalIDFDC, clsCentreDetails.ServiceCCBApprovalIDNAN
                                            If clsCentreDetails.ProgramConverted = "" Then
                                                'make oit so that the percentages are worked out
                                                CcmsSummaryUpdate = ", CCBPercent{0} = " & CCBPercent & ", PartTimeLoading = " & PerfPercent
                                                CcmsSummaryUpdate = String.Format(CcmsSummaryUpdate, "")
                                                ccmssql = "Update CCBSummary Set AttendanceID = ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID
                                                ccmsSummSQL = "Update CCBSummary Set AttendanceID = ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID
                                            Else
                                                CcmsSummaryUpdate = ", CCBPercentage = " & CCBPercent & ", PartTimeLoading = " & PerfPercent
                                                CcmsSummaryUpdate = String.Format(CcmsSummaryUpdate, "")
                                                ccmsSummSQL = "Update CCBSummary Set AttendanceID = ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID
                                            End If
                                        Case clsCentreDetails.ServiceCCBApprovalIDBSC
                                            If clsCentreDetails.ProgramConverted = "" Then
                                                'make oit so that the percentages are worked out
                                                CcmsSummaryUpdate = ", CCBPercent{0} = " & CCBPercent & ", PartTimeLoading = " & PerfPercent
                                                CcmsSummaryUpdate = String.Format(CcmsSummaryUpdate, "Before")
                                                ccmssql = "Update CCBSummary Set AttendanceIDBefore = ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID
                                                ccmsSummSQL = "Update CCBSummary Set AttendanceIDBSC = ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID
                                            Else
                                                CcmsSummaryUpdate = ", CCBPercentage = " & CCBPercent & ", PartTimeLoading = " & PerfPercent
                                                CcmsSummaryUpdate = String.Format(CcmsSummaryUpdate, "Before")
                                                ccmsSummSQL = "Update CCBSummary Set AttendanceIDBSC = ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID
                                            End If
                                        Case clsCentreDetails.ServiceCCBApprovalIDASC
                                            If clsCentreDetails.ProgramConverted = "" Then
                                                'make oit so that the percentages are worked out
                                                CcmsSummaryUpdate = ", CCBPercent{0} = " & CCBPercent & ", PartTimeLoading = " & PerfPercent
                                                CcmsSummaryUpdate = String.Format(CcmsSummaryUpdate, "After")
                                                ccmssql = "Update CCBSummary Set AttendanceIDAfter =  ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID
                                                ccmsSummSQL = "Update CCBSummary Set AttendanceIDASC =  ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID
                                            Else
                                                CcmsSummaryUpdate = ", CCBPercentage = " & CCBPercent & ", PartTimeLoading = " & PerfPercent
                                                CcmsSummaryUpdate = String.Format(CcmsSummaryUpdate, "After")
                                                ccmsSummSQL = "Update CCBSummary Set AttendanceIDASC =  ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID
                                            End If
                                        Case clsCentreDetails.ServiceCCBApprovalIDVAC
                                            If clsCentreDetails.ProgramConverted = "" Then
                                                'make oit so that the percentages are worked out
                                                CcmsSummaryUpdate = ", CCBPercent{0} = " & CCBPercent & ", PartTimeLoading = " & PerfPercent
                                                CcmsSummaryUpdate = String.Format(CcmsSummaryUpdate, "Vac")
                                                ccmssql = "Update CCBSummary Set AttendanceIDVAC =    ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID
                                                ccmsSummSQL = "Update CCBSummary Set AttendanceIDVAC =    ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID
                                            Else
                                                CcmsSummaryUpdate = ", CCBPercentage = " & CCBPercent & ", PartTimeLoading = " & PerfPercent
                                                CcmsSummaryUpdate = String.Format(CcmsSummaryUpdate, "Vac")
                                                ccmsSummSQL = "Update CCBSummary Set AttendanceIDVAC =    ?" & CcmsSummaryUpdate & " Where YearWeek  = ? and ChildID = " & ChildID

                                            End If
                                        Case Else
                                            ' An approval ID matching no centre service clears the
                                            ' parameter so the updates below are skipped. The
                                            ' parameter is ByVal, so the caller is unaffected, but
                                            ' it stays empty for the remaining attendances of this
                                            ' call.
                                            CCBApprovalID = ""
                                    End Select


                                    'run it 
                                    If CCBApprovalID > "" Then
                                        ' The older-column statement runs first, only while
                                        ' ProgramConverted is empty; both statements bind
                                        ' AttendanceID and then YearWeek by position.
                                        If clsCentreDetails.ProgramConverted = "" Then
                                            Try
                                                Dim myCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(ccmssql, New OleDb.OleDbConnection(gblConnectionString))
                                                myCmd.Connection.Open()
                                                myCmd.CommandType = CommandType.Text
                                                myCmd.CommandText = ccmssql
                                                myCmd.Parameters.AddWithValue("AttendanceID", If(up, ""))
                                                myCmd.Parameters.AddWithValue("YearWeek", If(NewYearWeek, ""))
                                                myCmd.ExecuteNonQuery()
                                                Application.DoEvents()
                                                myCmd.Connection.Dispose()
                                                myCmd.Dispose()

                                            Catch ex As Exception
                                                Throw
                                            End Try
                                        End If
                                        Try
                                            ' The command is created with ccmssql, but CommandText
                                            ' is replaced with ccmsSummSQL before execution, so
                                            ' this block always runs the newer-column statement.
                                            Dim myCmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(ccmssql, New OleDb.OleDbConnection(gblConnectionString))
                                            myCmd.Connection.Open()
                                            myCmd.CommandType = CommandType.Text
                                            myCmd.CommandText = ccmsSummSQL
                                            myCmd.Parameters.AddWithValue("AttendanceID", If(up, ""))
                                            myCmd.Parameters.AddWithValue("YearWeek", If(NewYearWeek, ""))
                                            myCmd.ExecuteNonQuery()
                                            Application.DoEvents()
                                            myCmd.Connection.Dispose()
                                            myCmd.Dispose()

                                        Catch ex As Exception
                                            Throw
                                        End Try
                                    End If

                                    ' Rows matched by reference are marked Synchronized and given
                                    ' the service's attendance ID only after the database writes
                                    ' succeeded.
                                    For Each r2 As DataRow In atc
                                        r2.BeginEdit()
                                        r2("Synchronized") = True
                                        r2("FaCSIAAttendanceID") = dbNullCheck(aTd.FaCSIAAttendanceId)
                                        r2.EndEdit()
                                    Next
                                Catch ex As Exception
                                    ' Rethrown to the outer Catch, which records the failure on
                                    ' the matched rows.
                                    Throw
                                End Try

                            Catch ex As Exception

                                ' A failure for one attendance becomes a "Synchronization error"
                                ' on its matching rows, overwriting any earlier error text, and
                                ' the loop moves on.
                                For Each r3 As DataRow In atc
                                    r3.BeginEdit()
                                    r3("Errors") = "Synchronization error - " & ex.Message
                                    r3.EndEdit()
                                Next

                            End Try

                        End Using
                    End Using
                End Using
            Next
            ' Reached after every returned attendance was processed; per-attendance failures are
            ' on the rows, not in the return value.
            Return ""

        ElseIf qa_output Is Nothing Then
            Return ""
        Else
            ' A service message other than "OK" is returned as the error for the whole batch.
            Return qa_output.ReturnMessage
        End If

    End Function

    ''' <summary>
    ''' Fills one NewAttendance from a CCMSAttendance row and that row's non-ISS sessions, after
    ''' clearing the row's Errors so the upload can tell new failures apart.
    ''' </summary>
    Private Sub SetAttendanceForUpload(ByVal src As DataRow, ByVal AttendanceDetail As NewAttendance, ByVal TypeOfCare As String)
        Dim strFaCSIAEnrolmentId As String = ""
        With AttendanceDetail
            ' Clearing here also removes errors set during generation, such as "No Enrolment ID",
            ' once a row is chosen for upload.
            src("Errors") = ""

            .CCBApprovalId = src("CCBApprovalID")

            strFaCSIAEnrolmentId = String.Format("{0}", src("FaCSIAEnrolmentID"))

            .FaCSIAEnrolmentId = src("FaCSIAEnrolmentID")
            .WeekEnding = src("WeekEnding")
            ' Each Specified flag tells XML serialisation to send its value-type field; a field
            ' whose flag stays False is left out of the request.
            .WeekEndingSpecified = True

            .FeeForChargedStandardHours = src("FeeForChargedStandardHours")
            .FeeForChargedStandardHoursSpecified = True


            .FeeForChargedNonStandardHours = src("FeeForChargedNonStandardHours")
            .FeeForChargedNonStandardHoursSpecified = True

            .CertifiedNonStandardHourlyRate = src("CertifiedNonStandardHourlyRate")
            .CertifiedNonStandardHourlyRateSpecified = True

            .FeeForAllChargedHours = src("FeeForChargedAllStandardHours")
            .FeeForAllChargedHoursSpecified = True

            .TotalFee = src("TotalFee")
            .TotalFeeSpecified = True

            .ChargedStandardHours = src("ChargedStandardHours")
            .ChargedNonStandardHours = src("ChargedNonStandardHours")

            .NumberofAbsences = src("NumberofAbsences")
            .ClaimedPeriodsOf24HourCare = src("ClaimedPeriodsOf24HourCare")

            .ChargedJFAStandardHours = src("ChargedJFAStandardHours")
            .ChargedJFANonStandardHours = src("ChargedJFANonStandardHours")

            .FeeForChargedJFAStandardHours = src("FeeForChargedJFAStandardHours")
            .FeeForChargedJFAStandardHoursSpecified = True

            .FeeForChargedJFANonStandardHours = src("FeeForChargedJFANonStandardHours")
            .FeeForChargedJFANonStandardHoursSpecified = True
            .FeeForAllChargedJFAHours = src("FeeForAllChargedJFAHours")
            .FeeForAllChargedJFAHoursSpecified = True

            ' The multiple child count is worked out from the database at upload time; the row's
            ' own ClaimedMultipleChildCount stays at the 0 set during generation.
            .ClaimedMultipleChildCount = GetMultipleChildCount(src("FamilyID"), src("YearWeek"))

            ' The older reason helpers read the Before and After column names and are used while
            ' ProgramConverted is empty.
            If clsCentreDetails.ProgramConverted = "" Then
                .IncreaseEligibleHoursReason = GetExtendedHoursReasonOld(TypeOfCare, src("ChildID"), src("YearWeek"))
                .IncreaseEntitlementReason = GetSpecialReasonOld(TypeOfCare, src("ChildID"), src("YearWeek"))
            Else
                .IncreaseEligibleHoursReason = GetExtendedHoursReason(TypeOfCare, src("ChildID"), src("YearWeek"))
                .IncreaseEntitlementReason = GetSpecialReason(TypeOfCare, src("ChildID"), src("YearWeek"))
            End If

            ' The certified standard rate is sent only when there is an entitlement reason or the
            ' enrolment type is "Service SCCB"; otherwise 0 is sent. Format with "N2" rounds it to
            ' two decimal places, so 7.456 becomes 7.46.
            Dim reason As Object = GetScalar("Select Type From CCMSEnrolments Where FaCSIAEnrolmentID = ?", strFaCSIAEnrolmentId)
            If (.IncreaseEntitlementReason > "" Or reason = "Service SCCB") Then
                .CertifiedStandardHourlyRate = Format(src("CertifiedStandardHourlyRate"), "N2")
                .CertifiedStandardHourlyRateSpecified = True
            Else
                .CertifiedStandardHourlyRate = 0
                .CertifiedStandardHourlyRateSpecified = True
            End If

            .TotalJFAFee = src("TotalJFAFee")
            .TotalFeeSpecified = True

            Dim reading As Session

            Dim sessions As New ArrayList
            ' Sessions are found through the relation on AttendanceSeq, which works because rows
            ' imported into CCMSAttendance kept the key their sessions were stamped with.
            Dim sessRows() As DataRow = src.GetChildRows("CCMSAttendance_CCMSSessions")

            For Each sessr As DataRow In sessRows
                ' ISS sessions exist only for the matching check during generation and are never
                ' sent.
                If Not sessr("SessionType").ToString.Contains("ISS") Then
                    reading = New Session

                    With reading
                        .AdditionalAbsenceReason = sessr("AdditionalAbsenceReason").ToString
                        .AttendedHours = sessr("AttendedHours").ToString
                        .CarerId = sessr("CarerId").ToString
                        .FeeCharged = CType(sessr("FeeCharged"), Decimal)
                        .FeeChargedSpecified = True
                        .JFASession = CType(sessr("JFASession"), String)
                        .PreschoolHours = sessr("PreschoolHours").ToString
                        .PreschoolIndicator = sessr("PreschoolIndicator").ToString
                        .ServiceProviderSessionReference = sessr("ServiceProviderSessionReference").ToString
                        .SessionDate = CType(sessr("SessionDate"), Date)
                        .SessionDateSpecified = True
                        ' Start and end times go through ConvertSessionTime, and TimeIn1 and
                        ' TimeOut1 repeat the same two values.
                        .SessionEndTime = ConvertSessionTime(sessr, "EndTime")
                        .SessionHours = sessr("SessionHours").ToString

                        .SessionStartTime = ConvertSessionTime(sessr, "StartTime")

                        .SessionType = sessr("SessionType").ToString
                        .Start24HrCarePeriod = sessr("Start24HrCarePeriod").ToString
                        .TimeIn1 = ConvertSessionTime(sessr, "StartTime")
                        .TimeOut1 = ConvertSessionTime(sessr, "EndTime")

                        ' ISCaseId is set only when the column has a value, leaving the field
                        ' unset otherwise.
                        If Not IsDBNull(sessr("ISCaseId")) Then
                            .ISCaseId = CType(sessr("ISCaseId"), String)
                        End If

                    End With

                    sessions.Add(reading)
                End If
            Next

            .ListOfSessions = CType(sessions.ToArray(GetType(Session)), CCMSAttendanceInterface.Session())

        End With
    End Sub

    ''' <summary>
    ''' Produces date-and-time text with a 24-hour hour and a literal T between date and time. It
    ''' first formats with a 12-hour clock and AM or PM, and for PM values rebuilds the hour by hand
    ''' from fixed positions counted from the end of the string.
    ''' </summary>
    Private Function ConvertSessionTime(ByVal inRow As DataRow, ByVal StartOrEndTime As String) As String
        Dim tmp As String

        If StartOrEndTime = "StartTime" Then
            tmp = Format(inRow("SessionStartTime"), "yyyy-MM-dd hh:mm:ss tt")
        Else
            tmp = Format(inRow("SessionEndTime"), "yyyy-MM-dd hh:mm:ss tt")
        End If


        ' Trace for 14:30: the 12-hour text ends "02:30:00 PM"; the two characters starting 11
        ' from the end are "02", so hr is 14; the three characters starting 12 from the end, " 02"
        ' with its space, become "T14", and cutting the last six characters, ":00 PM", leaves the
        ' date followed by "T14:30". For 12:15 PM, 12 + 12 = 24 is set back to 12.
        If tmp.Substring(tmp.Length - 2) = "PM" Then
            Dim hr As Integer

            hr = CType(tmp.Substring(tmp.Length - 11, 2), Integer) + 12
            If hr = 24 Then
                hr = 12
            End If

            Dim hourText As String
            hourText = tmp.Substring(tmp.Length - 12, 3)
            tmp = tmp.Replace(hourText, "T" & hr)

            tmp = tmp.Substring(0, tmp.Length - 6)

        Else

            If StartOrEndTime = "StartTime" Then
                ' For AM values the time is formatted directly; the uppercase T is not a date
                ' format letter, so it appears literally between date and time.
                tmp = Format(inRow("SessionStartTime"), "yyyy-MM-ddThh:mm")
            Else
                tmp = Format(inRow("SessionEndTime"), "yyyy-MM-ddThh:mm")
            End If


        End If

        Return tmp

    End Function


End Class
