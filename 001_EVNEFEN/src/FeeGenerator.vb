''' <summary>
''' Generates weekly fees on a child's fee rows in Transactions by copying session cost, times and
''' hours onto rows whose date falls on a selected weekday, then keeps the child's CCBSummary row
''' for that week in step. The seven day flags, Weekno and _SessionsTable are shared state:
''' LoadSessions must fill _SessionsTable before GenerateFeesFor or CopyCostToTransactions runs,
''' since both look sessions up there by SessionID. GenerateFeesFor handles one child and week: it
''' checks enrolment IDs, loads the summary and fee rows through OleDb adapters, fills or clears
''' fees, saves them, then runs the modCCBCalc steps and saves the summary. GenerateFee2 walks a
''' children table, prepares each summary row and calls UpdateTransaction per care type, which
''' reloads the rows and fills them through CopyCostToTransactions. Progress and problems are
''' reported through the GenerateProgress and GenerateMessage events.
''' </summary>
Public Class FeeGenerator
    ''' <summary>
    ''' A fee row is processed only when the flag for its TransDate's weekday is True, so with every
    ''' flag False no row is filled or cleared.
    ''' </summary>
    Public Property Monday() As Boolean
    Public Property Tuesday() As Boolean
    Public Property Wednesday() As Boolean
    Public Property Thursday() As Boolean
    Public Property Friday() As Boolean
    Public Property Saturday() As Boolean
    Public Property Sunday() As Boolean
    ''' <summary>
    ''' YearWeek value that UpdateTransaction and GenerateFee2 use to pick the week's transaction
    ''' and summary rows.
    ''' </summary>
    Public Property Weekno() As String
    ''' <summary>
    ''' Set by GenerateFee2 to the number of child rows, giving the total against which
    ''' GenerateProgress counts.
    ''' </summary>
    Public Property TotalCount As Integer
    ''' <summary>
    ''' Filled by LoadSessions with one row per session (SessionID, SessionName, ClassName,
    ''' SessionDescription, Hours, Start, Finish, Cost).
    ''' </summary>
    Dim _SessionsTable As DataTable

    Public Event GenerateProgress(ByVal sender As Object, ByVal e As GenerateProgressEventArgs)

    Public Event GenerateMessage(ByVal sender As Object, ByVal e As GenerateMessageEventArgs)

    ''' <summary>
    ''' Built on the first UpdateTransaction call over the whole Transactions table and reused for
    ''' every later save.
    ''' </summary>
    Private TransDa As IDataAdapter
    ''' <summary>
    ''' Holds the Children, CCBSummary and Transactions tables for the bulk path; GenerateFee2
    ''' replaces it with a new DataSet.
    ''' </summary>
    Dim _Data As DataSet

    ''' <summary>
    ''' strComment is both a mode flag ("Single Generate" enables message boxes and generation) and
    ''' the text written to each row's Comments. ProcessEvent "Generate" fills fees, "RemoveFees"
    ''' clears them. FeesGenerated is ByRef and accumulates, so a caller can total several calls:
    ''' each generated row adds Amount plus ExcursionCost, each removed row subtracts them.
    ''' strProgressComment receives the reason whenever the method stops early.
    ''' </summary>
    Public Sub GenerateFeesFor(ByVal ChildID As Long, ByVal FamilyID As Long, ByVal strYearWeek As String, Optional ByRef strComment As String = "", Optional ByRef strProgressComment As String = "", Optional ByVal ProcessEvent As String = "", Optional ByRef FeesGenerated As Decimal = 0)
        Dim IsOK As Boolean = True
        ' When the lookup for a fee row already tied to uploaded attendance (AttendanceID above
        ' the empty string) yields a number above zero, the whole child-week is left alone.
        Dim NoGenerate As Long = NumCheck(Vars.gblDBConnector.GetSQLValue("Select * From Transactions Where YearWeek = '" & Replace(strYearWeek, "'", "''") & "' and ChildID =" & ChildID & " and AttendanceID > '' "))
        If NoGenerate > 0 Then
            strProgressComment = "Attendance Uploaded - " & Vars.gblDBConnector.GetSQLValue("Select Firstname & '  ' & Surname as ChildFullName From Children Where ID = " & ChildID)
            Exit Sub
        End If
        ' Check pass that runs before anything is changed. A row with no TOC shows the child's
        ' name in a message box and ends the method. For each of the four listed care types whose
        ' centre approval ID is set, the row's date must resolve to an enrolment ID; other care
        ' types pass unchecked.
        Dim td As DataTable = Vars.gblDBConnector.GetDataTable("Select * From Transactions Where YearWeek = '" & Replace(strYearWeek, "'", "''") & "' and ChildID =" & ChildID & " and EntryType = " & EntryTypes.Fees)
        ' The loop keeps going after a missing enrolment ID, so IsOK records whether any row
        ' lacked one.
        For Each tr As DataRow In td.Rows
            If IsDBNull(tr("TOC")) Then
                MsgBox(CStr(Vars.gblDBConnector.GetSQLValue("Select Surname + ' ' + Firstname as ChildsName From Children Where ID = " & ChildID)), MsgBoxStyle.OkOnly, "Check Booking ")
                Exit Sub
            End If
            Select Case CType(tr("TOC"), TypeOfCare)
                Case TypeOfCare.LongDayCare
                    If Not clsCentreDetails.ServiceCCBApprovalIDLDC = "" Then
                        Dim CHK As String = DataEntryGenerator.GetEnrolmentID(CInt(ChildID), CType(tr("TransDate"), Date), TypeOfCare.LongDayCare)
                        If CHK = "" Then
                            IsOK = False
                        End If
                    End If
                Case TypeOfCare.BeforeSchoolCare
                    If Not clsCentreDetails.ServiceCCBApprovalIDBSC = "" Then
                        If DataEntryGenerator.GetEnrolmentID(CInt(ChildID), CType(tr("TransDate"), Date), TypeOfCare.BeforeSchoolCare) = "" Then
                            IsOK = False
                        End If
                    End If
                Case TypeOfCare.AfterSchoolCare

                    If Not clsCentreDetails.ServiceCCBApprovalIDASC = "" Then
                        If DataEntryGenerator.GetEnrolmentID(CInt(ChildID), CType(tr("TransDate"), Date), TypeOfCare.AfterSchoolCare) = "" Then
                            IsOK = False
                        End If
                    End If
                Case TypeOfCare.VacationalCare
                    If Not clsCentreDetails.ServiceCCBApprovalIDVAC = "" Then
                        If DataEntryGenerator.GetEnrolmentID(CInt(ChildID), CType(tr("TransDate"), Date), TypeOfCare.VacationalCare) = "" Then
                            IsOK = False
                        End If
                    End If
            End Select
        Next
        ' A missing enrolment ID ends the call before any fee row or summary is touched; the help
        ' message box appears only in single-generate mode.
        If IsOK = False Then
            strProgressComment = "No Enrolment ID for  " & Vars.gblDBConnector.GetSQLValue("Select Firstname & '  ' & Surname as ChildFullName From Children Where ID = " & ChildID)
            If strComment = "Single Generate" Then
                MsgBox("To Create an Enrolment ID - go to  " & vbNewLine & " Enrolments " & vbNewLine & "   Create Enrolments " _
        & vbNewLine & "      Start Date is the Monday of the week they started. ", MsgBoxStyle.OkOnly, "No Enrolment ID")
            End If
            Exit Sub

        End If


        ' Loads this child's CCBSummary row for the week; the command builder gives fDa the
        ' commands that fDa.Update uses at the end.
        Dim SumFields As String = modSingleGetRoutines.GetSummaryFields()


        Dim fDa As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("Select " & SumFields & " From CCBSummary where ChildID = " _
                  & ChildID & " and YearWeek = '" & Replace(strYearWeek, "'", "''") & "'", Vars.gblDBConnector.GetConnectionString)
        Dim Data As DataSet = New DataSet
        Dim table As DataTable = New DataTable
        Dim cb As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(fDa)
        table.TableName = "CCBSummary_Table"
        fDa.Fill(table)
        Data.Tables.Add(table)
        Dim SummRow As DataRow
        ' An existing summary row is reused; otherwise a new row keyed by child, family and week
        ' is added so the final fDa.Update inserts it.
        If table.Rows.Count > 0 Then
            SummRow = table.Rows(0)
        Else
            SummRow = table.NewRow
            SummRow("ChildID") = ChildID
            SummRow("FamilyID") = FamilyID
            SummRow("YearWeek") = strYearWeek
            Dim WeeklyHours As Decimal = DecCheck(SummRow("WeeklyHours"))

            Data.Tables("CCBSummary_Table").Rows.Add(SummRow)
        End If

        ' The fee rows are loaded again through an adapter with a command builder so the edits
        ' below can be written back.
        Dim da As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("Select * From Transactions Where YearWeek = '" _
               & Replace(strYearWeek, "'", "''") & "' and ChildID =" & ChildID & " and EntryType = " & EntryTypes.Fees, modPublicVars.gblConnectionString)
        Dim dbcb As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(da)
        Dim ttable As DataTable = New DataTable
        ttable.TableName = "Transaction_Table"
        da.Fill(ttable)
        ' OverwriteChanges makes the generated UPDATE and DELETE match on the primary key only, so
        ' values changed elsewhere since the fill do not block the save.
        dbcb.ConflictOption = ConflictOption.OverwriteChanges


        ' The ID key lets the command builder build key-based updates for these rows.
        ttable.PrimaryKey = New DataColumn() _
        {ttable.Columns("ID")}
        If Data.Tables.Contains("Transaction_Table") Then Data.Tables.Remove("Transaction_Table")
        Data.Tables.Add(ttable)

        For Each tr As DataRow In Data.Tables("Transaction_Table").Rows
            ' A row with a null TransDate keeps DayValid False and is skipped. Example: a
            ' Wednesday row while Wednesday is False is also skipped.
            Dim DayValid As Boolean = False
            If Not IsDBNull(tr("TransDate")) Then
                Dim TransDate As DateTime = CDate(tr("TransDate"))
                Dim DayOfTrans As DayOfWeek = TransDate.DayOfWeek
                If (DayOfTrans = DayOfWeek.Monday AndAlso Monday) OrElse _
                   (DayOfTrans = DayOfWeek.Tuesday AndAlso Tuesday) OrElse _
                   (DayOfTrans = DayOfWeek.Wednesday AndAlso Wednesday) OrElse _
                   (DayOfTrans = DayOfWeek.Thursday AndAlso Thursday) OrElse _
                   (DayOfTrans = DayOfWeek.Friday AndAlso Friday) OrElse _
                   (DayOfTrans = DayOfWeek.Saturday AndAlso Saturday) OrElse _
                   (DayOfTrans = DayOfWeek.Sunday AndAlso Sunday) Then
                    DayValid = True
                Else
                    DayValid = False
                End If
            End If
            If DayValid Then
                Dim CanProcess As Boolean = True
                ' Unlike the check pass, a null TOC here only records a message and skips this
                ' row; the Catch ends the method, without saving, only if the name lookup itself
                ' throws.
                If IsDBNull(tr("TOC")) Then
                    Try
                        Dim ChildsName As String = ""
                        ChildsName = Vars.gblDBConnector.GetSQLValue("Select Surname & ' '  & Firstname as Fullname From Children Where ID = " & ChildID)
                        strProgressComment = ChildsName & " - Type Of Care Not Entered for one of the days booked."
                        CanProcess = False
                    Catch ex As Exception
                        Exit Sub

                    End Try

                End If
                ' Generation needs a row not yet generated, generate or single mode, and a known
                ' TOC. Removal is the ElseIf, so it reaches every other valid-day row when
                ' ProcessEvent is "RemoveFees"; with "Single Generate" and "RemoveFees", rows
                ' whose FeeGenerated is False are generated instead.
                If tr("FeeGenerated") = False And (ProcessEvent = "Generate" Or strComment = "Single Generate") _
            And CanProcess Then

                    Dim EnrolmentID As String = DataEntryGenerator.GetEnrolmentID(CInt(ChildID), CType(tr("Transdate"), Date), CType(NumCheck(tr("TOC")), TypeOfCare))
                    'Get ApprovalID
                    Dim ApprovalID As String = DataEntryGenerator.GetApprovalID(CType(NumCheck(tr("TOC")), TypeOfCare))

                    ' A row whose EntryID matches no loaded session is left unchanged and adds
                    ' nothing to FeesGenerated.
                    Dim fiRows() As DataRow = Me._SessionsTable.Select("SessionID = " & tr("EntryID"))
                    If fiRows.Length > 0 Then

                        tr("ChgDate") = Today
                        tr("ChgUser") = clsCentreDetails.KMLoginUserID

                        ' These two session types charge 0 but still receive times, hours, IDs and
                        ' the generated flag.
                        If tr("SessionType").ToString = "Make Up Day" Or tr("SessionType").ToString = "Zero Fee Session" Then

                            tr("Amount") = 0
                        Else
                            tr("Amount") = fiRows(0)("Cost")
                        End If

                        ' With a positive ExcursionID the cost is taken from that classification's
                        ' SubsidyValue; otherwise the row's own ExcursionCost is kept and still
                        ' counted. Example: Amount 95 and ExcursionCost 20 add 115 to
                        ' FeesGenerated.
                        If NumCheck(tr("ExcursionID")) > 0 Then
                            tr("ExcursionCost") = DecCheck(Vars.gblDBConnector.GetSQLValue("Select SubsidyValue From Classifications Where ID = " & NumCheck(tr("ExcursionID"))))
                        End If
                        FeesGenerated = FeesGenerated + (DecCheck(tr("Amount")) + DecCheck(tr("ExcursionCost")))
                        tr("Arrival") = fiRows(0)("Start")
                        tr("Departure") = fiRows(0)("Finish")
                        tr("Hours") = fiRows(0)("Hours")
                        tr("SessionName") = fiRows(0)("SessionName")


                        tr("FeeGenerated") = True
                        tr("Comments") = strComment
                        tr("EnrolmentID") = EnrolmentID
                        tr("CCBApprovalID") = ApprovalID

                        ' Mid keeps only the first 70 characters of the session description.
                        tr("Description") = Mid(CType(fiRows(0).Item("SessionDescription"), String), 1, 70)
                    End If
                ElseIf ProcessEvent = "RemoveFees" Then
                    tr("FeeGenerated") = False
                    ' Only the flag is cleared; Amount stays on the row while its value plus
                    ' ExcursionCost is taken off the running total.
                    FeesGenerated = FeesGenerated - (DecCheck(tr("Amount")) + DecCheck(tr("ExcursionCost")))


                End If


            End If
        Next

        ' Fee rows are saved before the summary steps, which then run on the same SummRow in this
        ' order: summarise, CCB, payment due, fee relief.
        da.Update(Data.Tables("Transaction_Table"))
        da.Dispose()
        modCCBCalc.SummariseTransactions(strYearWeek, ChildID, FamilyID, SummRow)
        modCCBCalc.CalculateCCB(SummRow)
        modCCBCalc.CalculatePaymentDue(SummRow)
        ' OSHC centres get fee relief for before school, after school and vacation care; every
        ' other centre type gets long day care only.
        If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then
            modCCBCalc.CreateFeeReliefTransactions(SummRow, "BSC")
            modCCBCalc.CreateFeeReliefTransactions(SummRow, "ASC")
            modCCBCalc.CreateFeeReliefTransactions(SummRow, "VAC")
        Else
            modCCBCalc.CreateFeeReliefTransactions(SummRow, "LDC")

        End If
        ' The summary row is saved, inserted if it was new, before the family-wide empty-record
        ' check runs for the week.
        fDa.Update(Data.Tables("CCBSummary_Table"))
        Data.AcceptChanges()
        modCCBCalc.CheckforEmptyCCBSummaryRecord(FamilyID, strYearWeek)
    End Sub
    ''' <summary>
    ''' Marks every fee row of each listed child for the given care type and week as generated, with
    ''' no weekday filter, copying Cost, Start, Finish and Hours from the Sessions table when the
    ''' session is found. TOC arrives as text and is converted with CInt.
    ''' </summary>
    Public Sub GenerateFeesFor2(ByVal TableOfChildren As DataTable, ByVal TOC As String, ByVal YearWeekNo As String)
        Dim tt As DataTable
        Dim ClassID As Long
        With TableOfChildren
            For Each row As DataRow In .Rows
                tt = Vars.gblDBConnector.GetDataTable("select * From Transactions where ChildID = " & row("ID") & " and TOC = " & CInt(TOC) & " and YearWeek = '" _
                                                      & Replace(YearWeekNo, "'", "''") & "' and EntryType = " & EntryTypes.Fees)


                With tt
                    For Each tr As DataRow In .Rows
                        tr.BeginEdit()
                        tr("FeeGenerated") = Vars.gblDBConnector.GetBool(True)
                        ' EntryID is the row's session ID, as in GenerateFeesFor. Amount and
                        ' times are copied only when that session exists.
                        ClassID = NumCheck(tr("EntryID"))
                        Dim cRow As IDataReader
                        Dim sefDb As IDbConnection
                        ' A fresh connection is opened for each row's session lookup and closed
                        ' once the values are copied.
                        sefDb = Vars.gblDBConnector.GetDbConnection

                        cRow = Vars.gblDBConnector.GetDataReader("Select * From Sessions Where ID = " _
                            & ClassID, sefDb)

                        If cRow.Read Then
                            tr("Amount") = cRow("Cost")
                            tr("Arrival") = cRow("Start")
                            tr("Departure") = cRow("Finish")
                            tr("Hours") = cRow("Hours")
                        End If


                        tr.EndEdit()
                        sefDb.Close()
                        ' The row is saved before its changes are accepted.
                        DatabaseUtils.UpdateTableData(tt, "Transactions", Nothing)
                        ' Accepting after each save means that on the next pass only that next
                        ' row's edits are pending.
                        tt.AcceptChanges()
                    Next
                End With

            Next
        End With

    End Sub
    ''' <summary>
    ''' Copies a child's default CCB settings onto its summary row. Reason codes below zero are
    ''' stored as null rather than as numbers; example: an ExtendedHoursReason of -1 becomes DBNull
    ''' while 0 is kept as 0. CCBPercentage comes from the child's EstimatedCCBPercentage.
    ''' </summary>
    Public Sub InitDefaultSummaryData(ByVal summRow As DataRow, ByVal mchildRow As DataRow)
        summRow("SchoolAge") = Vars.DBToBool(mchildRow("SchoolAge"))
        summRow("SiblingsInOtherCare") = Vars.DBToInt(mchildRow("SiblingsInOtherCare"))
        summRow("EstimateCCR") = Vars.DBToBool(mchildRow("EstimateCCR"))
        summRow("EstimateCCR50") = Vars.DBToBool(mchildRow("EstimateCCR50"))

        summRow("CCBPercentage") = Vars.DBToDec(mchildRow("EstimatedCCBPercentage"))
        If Vars.DBToInt(mchildRow("ExtendedHoursReason")) >= 0 Then
            summRow("ExtendedHoursReason") = Vars.DBToInt(mchildRow("ExtendedHoursReason"))
        Else
            summRow("ExtendedHoursReason") = DBNull.Value
        End If
        If Vars.DBToInt(mchildRow("CCBSpecialReason")) >= 0 Then
            summRow("CCBSpecialReason") = Vars.DBToInt(mchildRow("CCBSpecialReason"))
        Else
            summRow("CCBSpecialReason") = DBNull.Value
        End If

        summRow("NominatedCCBHours") = Vars.DBToDec(mchildRow("NominatedCCBHours"))
        summRow("CCBPercentage") = Vars.DBToDec(mchildRow("EstimatedCCBPercentage"))
        If Vars.DBToInt(mchildRow("ExtendedHoursReason")) >= 0 Then
            summRow("ExtendedHoursReason") = Vars.DBToInt(mchildRow("ExtendedHoursReason"))
        Else
            summRow("ExtendedHoursReason") = DBNull.Value
        End If
        If Vars.DBToInt(mchildRow("CCBSpecialReason")) >= 0 Then
            summRow("CCBSpecialReason") = Vars.DBToInt(mchildRow("CCBSpecialReason"))
        Else
            summRow("CCBSpecialReason") = DBNull.Value
        End If

        summRow("NominatedCCBHours") = Vars.DBToDec(mchildRow("NominatedCCBHours"))
        summRow("CCBPercentage") = Vars.DBToDec(mchildRow("EstimatedCCBPercentage"))
        If Vars.DBToInt(mchildRow("ExtendedHoursReason")) >= 0 Then
            summRow("ExtendedHoursReason") = Vars.DBToInt(mchildRow("ExtendedHoursReason"))
        Else
            summRow("ExtendedHoursReason") = DBNull.Value
        End If
        If Vars.DBToInt(mchildRow("CCBSpecialReason")) >= 0 Then
            summRow("CCBSpecialReason") = Vars.DBToInt(mchildRow("CCBSpecialReason"))
        Else
            summRow("CCBSpecialReason") = DBNull.Value
        End If

        summRow("NominatedCCBHours") = Vars.DBToDec(mchildRow("NominatedCCBHours"))
        summRow("CCBPercentage") = Vars.DBToDec(mchildRow("EstimatedCCBPercentage"))
        If Vars.DBToInt(mchildRow("ExtendedHoursReason")) >= 0 Then
            summRow("ExtendedHoursReason") = Vars.DBToInt(mchildRow("ExtendedHoursReason"))
        Else
            summRow("ExtendedHoursReason") = DBNull.Value
        End If
        If Vars.DBToInt(mchildRow("CCBSpecialReason")) >= 0 Then
            summRow("CCBSpecialReason") = Vars.DBToInt(mchildRow("CCBSpecialReason"))
        Else
            summRow("CCBSpecialReason") = DBNull.Value
        End If

        summRow("NominatedCCBHours") = Vars.DBToDec(mchildRow("NominatedCCBHours"))
    End Sub
    ''' <summary>
    ''' Reports a problem by raising GenerateMessage; with no handler attached the message is
    ''' dropped.
    ''' </summary>
    Private Sub ErrorMsg(ByVal msg As String)
        Dim e As GenerateMessageEventArgs = New GenerateMessageEventArgs
        e.Message = msg
        RaiseEvent GenerateMessage(Me, e)
    End Sub
    ''' <summary>
    ''' Fills the fee rows in _Data's Transactions table from _SessionsTable for rows on selected
    ''' weekdays that are not yet generated, then sets enrolment and approval IDs. A row is marked
    ''' generated only when its enrolment ID, session type and, for ISS or FSF hours, its case ID
    ''' are all present; otherwise a GenerateMessage is raised and the row stays ungenerated.
    ''' </summary>
    Private Sub CopyCostToTransactions(ByVal childRow As DataRow, ByVal toc As TypeOfCare, ByVal approvalID As String)

        ' Sorting by EntryID groups rows of the same session, so each session is looked up once
        ' per run of equal IDs.
        _Data.Tables("Transactions").DefaultView.Sort = "EntryID"
        Dim EntryID As Integer
        Dim LastEntry As Integer
        ' Cost starts at -1 and LastEntry at 0, so nothing is copied to a row until a session
        ' lookup has found its session. A lookup that finds none sets it back to -1, so that row
        ' keeps its own amount and times.
        Dim Cost As Decimal = -1
        Dim Start As Date = Nothing
        Dim Finish As Date = Nothing
        Dim Hours As Decimal = 0
        For Each t2 As DataRowView In _Data.Tables("Transactions").DefaultView
            EntryID = CInt(t2("EntryID"))
            ' Example: EntryIDs 7, 7, 9 in sorted order cause lookups for 7 and 9 only; the second
            ' 7 reuses the cached cost and times.
            If EntryID <> LastEntry Then
                Cost = -1
                Dim sRows() As DataRow = Me._SessionsTable.Select("SessionID  =" & EntryID)
                If sRows.Length > 0 Then
                    With sRows(0)
                        Cost = CDec(.Item("Cost"))
                        Start = CDate(.Item("Start"))
                        Finish = CDate(.Item("Finish"))
                        Hours = CDec(.Item("Hours"))
                    End With
                End If
                LastEntry = EntryID
            End If
            If Not IsDBNull(t2("TransDate")) Then
                Dim DateOfService As Date = CDate(t2("TransDate"))
                Dim DayOfService As DayOfWeek = DateOfService.DayOfWeek
                If (DayOfService = DayOfWeek.Monday AndAlso Monday) OrElse _
                   (DayOfService = DayOfWeek.Tuesday AndAlso Tuesday) OrElse _
                   (DayOfService = DayOfWeek.Wednesday AndAlso Wednesday) OrElse _
                   (DayOfService = DayOfWeek.Thursday AndAlso Thursday) OrElse _
                   (DayOfService = DayOfWeek.Friday AndAlso Friday) OrElse _
                   (DayOfService = DayOfWeek.Saturday AndAlso Saturday) OrElse _
                   (DayOfService = DayOfWeek.Sunday AndAlso Sunday) Then
                    ' Rows already generated keep their amounts; null or False counts as not
                    ' generated.
                    If (IsDBNull(t2("FeeGenerated"))) OrElse CBool(t2("FeeGenerated")) = False Then
                        If Cost >= 0 Then
                            t2.Row("Amount") = Cost
                            t2.Row("Arrival") = Start
                            t2.Row("Departure") = Finish
                            t2.Row("Hours") = Hours

                        End If
                        'Get Enrolment ID
                        Dim sEnrolmentID As String = DataEntryGenerator.GetEnrolmentID(CInt(childRow("ID")), DateOfService, toc)
                        ' Without an enrolment ID the row gets a "Not Enrolled" message and stays
                        ' ungenerated, though any session amount and times were already copied.
                        If sEnrolmentID <> "" Then

                            t2("EnrolmentID") = sEnrolmentID
                            t2("CCBApprovalID") = approvalID

                            If IsDBNull(t2("SessionType")) Then
                                ErrorMsg(childRow("Surname") & " " & childRow("Firstname") & " Session Type Missing ")
                            Else
                                Select Case CType(t2("SessionType"), String)
                                    ' Hours-based ISS and FSF sessions need a case ID found
                                    ' through the enrolment ID. With none found the row is marked
                                    ' "Missing" and left ungenerated; with one found the amount is
                                    ' set to zero and the row is generated.
                                    Case "ISS T1 Hrs", "ISS T2 Hrs", "ISS Regular Hrs", "ISS Pupil Free Day Hrs", "FSF Hrs", "ISS Absence"
                                        t2("ISCaseID") = Vars.gblDBConnector.GetSQLValue("Select ISCaseID from ISCase where EnrolmentID = '" & Replace(sEnrolmentID, "'", "''") & "'")
                                        If IsDBNull(t2("ISCaseID")) Then
                                            ErrorMsg(childRow("Surname") & " " & childRow("Firstname") & " ISS Hours but no CASE ID - Sync Enrolments ")
                                            t2("ISCaseID") = "Missing"
                                        Else

                                            t2.Row("Amount") = 0
                                            t2("FeeGenerated") = True
                                        End If
                                    ' Any other session type is marked generated with the copied
                                    ' session cost.
                                    Case Else
                                        t2("FeeGenerated") = True
                                End Select

                            End If
                        Else
                            ErrorMsg(childRow("Surname") & " " & childRow("Firstname") & "  Not Enrolled ")
                        End If
                    End If
                End If
            End If


        Next

    End Sub


    ''' <summary>
    ''' Reloads one child's fee rows for one care type and the week in Weekno, fills them through
    ''' CopyCostToTransactions, and saves them through the shared TransDa adapter.
    ''' </summary>
    Private Sub UpdateTransaction(ByVal childRow As DataRow, ByVal toc As TypeOfCare, ByVal approvalID As String)

        If TransDa Is Nothing Then
            Dim cn As IDbConnection = Vars.gblDBConnector.GetDbConnection
            TransDa = Vars.gblDBConnector.BuildDataAdapter(cn, "select * from Transactions", "Transactions")
        End If
        Dim table As DataTable = Vars.gblDBConnector.GetDataTable("select * from Transactions where ChildID = " _
            & childRow("ID") & " and TOC = " & CInt(toc) & " and YearWeek = '" & Replace(Weekno, "'", "''") & "' and EntryType = " & EntryTypes.Fees)
        table.TableName = "Transactions"
        ' The earlier Transactions table is replaced, so CopyCostToTransactions sees only this
        ' child's rows for this care type.
        If _Data.Tables.Contains("Transactions") Then _Data.Tables.Remove("Transactions")
        _Data.Tables.Add(table)

        CopyCostToTransactions(childRow, toc, approvalID)


        TransDa.Update(_Data)


    End Sub

    ''' <summary>
    ''' Only sessions whose classification has TypeID 1 are loaded; SessionDescription is the
    ''' classification code, " - ", then the session name.
    ''' </summary>
    Public Sub LoadSessions()

        _SessionsTable = Vars.gblDBConnector.GetDataTable("Select Sessions.ID as SessionID, Sessions.Name as SessionName,Classifications.Name as ClassName," _
                                                     & "Classifications.Code & ' - ' & Sessions.Name as SessionDescription, " _
                                                     & " Hours, Start,Finish,Cost from Sessions,Classifications " _
                                                     & " where Classifications.ID = Sessions.ClassID and Classifications.TypeID = " _
                                                     & 1)

    End Sub
    ''' <summary>
    ''' Bulk generation over the children in _Data for the week in Weekno. Per child it raises
    ''' progress, prepares the CCBSummary row, runs UpdateTransaction for each care type the centre
    ''' offers, and saves the DataSet before moving on.
    ''' </summary>
    Public Sub GenerateFee2()
        Dim i As Integer
        _Data = New DataSet
        Call LoadSessions()
        Me.TotalCount = _Data.Tables("Children").Rows.Count

        Dim da As IDataAdapter

        Dim cn As IDbConnection = Vars.gblDBConnector.GetDbConnection
        da = Vars.gblDBConnector.BuildDataAdapter(cn, "Select * from CCBSummary", "CCBSummary")
        i = 0
        For Each tr As DataRow In _Data.Tables("Children").Rows
            i += 1
            Dim pvArgs As New GenerateProgressEventArgs
            pvArgs.TotalProcessed = i
            RaiseEvent GenerateProgress(Me, pvArgs)

            Dim Summrow As DataRow
            ' An existing summary is refreshed from the child's defaults only while BookedHours is
            ' zero or less. Example: 0 refreshes, 12.5 keeps the stored values.
            Dim SummRows() As DataRow = _Data.Tables("CCBSummary").Select("ChildID = " & tr("ID") & " and YearWeek = '" & Replace(Me.Weekno, "'", "''") & "'")
            If SummRows.Length > 0 Then

                Summrow = SummRows(0)
                If DecCheck(Summrow("BookedHours")) <= 0 Then
                    Call InitDefaultSummaryData(Summrow, tr)
                End If
            Else
                Summrow = _Data.Tables("CCBSummary").NewRow
                Summrow("ChildID") = tr("ID")
                Summrow("FamilyID") = tr("FamilyID")
                Summrow("YearWeek") = Me.Weekno
                Call InitDefaultSummaryData(Summrow, tr)
                _Data.Tables("CCBSummary").Rows.Add(Summrow)
            End If


            ' OSHC centres run three passes, one per care type; each pass replaces the
            ' Transactions table before filling it.
            Select Case clsCentreDetails.CentreType
                Case TypeOfCentre.LongDayCare
                    UpdateTransaction(tr, TypeOfCare.LongDayCare, clsCentreDetails.ServiceCCBApprovalDateLDC)

                Case TypeOfCentre.Occasional
                    UpdateTransaction(tr, TypeOfCare.OccasionalCare, clsCentreDetails.ServiceCCBApprovalDateLDC)
                Case TypeOfCentre.FamilyDayCare
                    UpdateTransaction(tr, TypeOfCare.FamilyDayCare, clsCentreDetails.ServiceCCBApprovalDateLDC)
                Case TypeOfCentre.OSHC

                    UpdateTransaction(tr, TypeOfCare.BeforeSchoolCare, clsCentreDetails.ServiceCCBApprovalDateBSC)
                    UpdateTransaction(tr, TypeOfCare.AfterSchoolCare, clsCentreDetails.ServiceCCBApprovalDateASC)
                    UpdateTransaction(tr, TypeOfCare.VacationalCare, clsCentreDetails.ServiceCCBApprovalDateVAC)

            End Select
            ' Saving after each child writes that child's summary and fee changes before the next
            ' child is processed.
            da.Update(_Data)

        Next
    End Sub
End Class
