' Reconciles one child's session rows for a day with rows in the Transactions table, writing
' through either the shared connection string or Vars.gblDBConnector. Regular sessions go through
' SyncChildsAccountWithSessions. It folds them into one day row, compares that row with the day's
' existing regular rows, and then does nothing, deletes one row, updates one or inserts one. ISS
' sessions go through SyncChildsAccountWithISSSessions. It looks for a row per session by start
' time, inserts one where none exists, and clears the week's checked ISS rows when it finds
' duplicates. The two methods filter on opposite sets of SessionType values, so neither reads or
' removes the other's rows.
Partial Module modCCBCalc

    ''' <summary>
    ''' Makes one pass over DailySessions in array order to build the day's figures, then reads the
    ''' child's regular rows for that date and care type and brings them in line. The date, IDs and
    ''' flags used afterwards all come from the last row that joined the block.
    ''' </summary>
    Private Sub SyncChildsAccountWithSessions(DailySessions() As DataRow, _
                                              PassedIn_YearWeek As String, _
                                              PassedIn_CareType As Integer, _
                                              TransDescriptionPreFix As String, _
                                              PassedIn_ChildID As Long)

        ' These are the same three ISS types that SyncChildsAccountWithISSSessions selects, so
        ' this method never compares against or deletes ISS rows.
        Dim strRegularSessionsClause As String = " (SessionType <> 'ISS Regular Hrs' And SessionType <> 'ISS Absence' And SessionType <> 'Hrs Additional Absence' )"

        MFDEBUG("enter SYncChlidAWS")
        Dim DailySessionsLast As Integer = DailySessions.Length - 1

        Dim intSessionHours As Decimal = 0
        Dim curSessionFee As Decimal = 0


        ' These hold the joined block's first start and the end of the last session chained onto
        ' it. Nothing, the default Date, marks that no session has joined yet.
        Dim datFirstSessionStartTime As Date = Nothing
        Dim datFinalSessionEndTime As Date = Nothing

        ' These are the hours and fees of sessions that did not chain onto the block. They are
        ' added to the block's totals when the row is written.
        Dim curDailyTotalHours As Decimal = 0
        Dim curDailyTotalFees As Decimal = 0

        ' These are the times of the most recent session outside the block. Only the comparison of
        ' the second and later transaction rows uses them.
        Dim datSessionStartTime As Date = Nothing
        Dim datSessionEndTime As Date = Nothing


        ' This starts as the passed ID, but each joined row's ChildsID overwrites it. It keeps the
        ' passed value only when there are no rows.
        Dim lngChildsID As Long = PassedIn_ChildID
        Dim lngFamilyID As Long


        Dim strFaCSIAEnrolmentID As String = ""
        Dim strFaCSIAAttendanceID As String = ""
        Dim astrCCBApprovalID As String = ""

        Dim datSessionDate As Date = Nothing
        Dim strSessionType As String = ""
        Dim blnJFA As Boolean = False
        Dim strAdditonalAbsenceReason As String = ""
        Dim strAttendanceStatus As String = ""
        Dim strIridiumReference As String = ""

        Dim strTransWhereClause As String
        Dim strTransSelectSQL As String

        Dim daDailyTransactions As DataTable
        Dim blnChildHasTransRecord As Boolean
        Dim lngTransactionID As Long

        Dim intTransCount As Integer = 0
        ' This starts True, so the comparison loop can only clear it. With no transaction rows it
        ' stays True, which is why the exit test also requires a count above zero.
        Dim blnMatchFoundonTransRecord As Boolean = True

        Dim strEnrolmentIDonTrans As String
        Dim strAttendanceIDonTrans As String

        Dim strSessionTypeonTrans As String

        Dim strAdditonalAbsenceReasonOnTrans As String

        ' Worked example: sessions 07:00-09:00 (2h, 20), 09:00-12:00 (3h, 30) and 14:00-16:00 (2h,
        ' 15) give a block of 07:00-12:00 with 5 hours and fee 50, plus daily totals of 2 hours
        ' and 15. The row written then holds 07:00, 12:00, 7 hours and 65.
        For incr As Integer = 0 To DailySessionsLast


            ' A row joins when it is the first row or when it starts exactly at the block's
            ' current end. Rows outside the block never move datFinalSessionEndTime, so a later
            ' row starting at that same end can still join after a gap.
            If datFinalSessionEndTime = DailySessions(incr).Item("SessionStartTime") _
            Or datFinalSessionEndTime = Nothing Then

                If datFirstSessionStartTime = Nothing Then
                    datFirstSessionStartTime = DailySessions(incr).Item("SessionStartTime")
                End If

                datFinalSessionEndTime = DailySessions(incr).Item("SessionEndTime")

                intSessionHours += ReturnStringAsHours(DailySessions(incr).Item("SessionHours").ToString)
                curSessionFee += DecCheck(DailySessions(incr).Item("FeeCharged"))

                ' Every joined row overwrites these values, so the last joined row's identifiers,
                ' date, type and flags are the ones compared and written.
                lngChildsID = DailySessions(incr).Item("ChildsID")
                lngFamilyID = DailySessions(incr).Item("FamilyID")


                strFaCSIAEnrolmentID = DailySessions(incr).Item("FaCSIAEnrolmentID")
                strFaCSIAAttendanceID = DailySessions(incr).Item("FaCSIAAttendanceID")
                astrCCBApprovalID = DailySessions(incr).Item("CCBApprovalID")

                datSessionDate = DailySessions(incr).Item("SessionDate")
                strSessionType = DailySessions(incr).Item("SessionType")
                ' JFASession is text, and only an exact "Y" sets the flag.
                blnJFA = IIf(DailySessions(incr).Item("JFASession") = "Y", True, False)
                strAdditonalAbsenceReason = DailySessions(incr).Item("AdditionalAbsenceReason")
                strAttendanceStatus = DailySessions(incr).Item("AttendanceStatus")
                strIridiumReference = DailySessions(incr).Item("ServiceProviderSessionReference").ToString


            Else


                ' For rows outside the block, only the latest start and end are kept, while their
                ' hours and fees keep adding up.
                datSessionStartTime = DailySessions(incr).Item("SessionStartTime")

                curDailyTotalHours += ReturnStringAsHours(DailySessions(incr).Item("SessionHours").ToString)
                curDailyTotalFees += DecCheck(DailySessions(incr).Item("FeeCharged"))

                datSessionEndTime = DailySessions(incr).Item("SessionEndTime")

            End If

        Next


        ' The filter uses the values the insert below writes (ChildID, the session date, EntryType
        ' 2 and TOC), so a row inserted here is found by the next call for the same day. The
        ' escaped slashes make Format emit literal "/" for the #...# date literal.
        strTransWhereClause = " Where " & _
                              "ChildID = " & lngChildsID & " And " & _
                              "TransDate = #" & Format(datSessionDate, "MM\/dd\/yyyy") & "# And " & _
                              "EntryType = 2  And " & _
                              "TOC = " & PassedIn_CareType & " And " & _
                              strRegularSessionsClause

        ' Ordering by Arrival puts the earliest row first, which is the row checked against the
        ' joined block.
        strTransSelectSQL = " Select * From Transactions " & strTransWhereClause & _
                              " Order By Arrival "

        daDailyTransactions = Vars.gblDBConnector.GetDataTable(strTransSelectSQL)

        blnChildHasTransRecord = False
        lngTransactionID = Nothing

        ' Each row is checked field by field against the session values. Any difference clears the
        ' match flag, and nothing sets it back to True.
        For Each drDailyTransactions As DataRow In daDailyTransactions.Rows()

            blnChildHasTransRecord = True
            lngTransactionID = drDailyTransactions.Item("ID")

            intTransCount += 1

            strEnrolmentIDonTrans = drDailyTransactions.Item("EnrolmentID").ToString


            If strEnrolmentIDonTrans <> strFaCSIAEnrolmentID Then
                blnMatchFoundonTransRecord = False
            End If

            strAttendanceIDonTrans = drDailyTransactions.Item("AttendanceID").ToString

            If strAttendanceIDonTrans <> strFaCSIAAttendanceID Then blnMatchFoundonTransRecord = False

            If drDailyTransactions.Item("TransDate") <> datSessionDate Then blnMatchFoundonTransRecord = False

            ' The first row is checked against the block's times, and every later row against the
            ' last outside session's times. In the worked example, rows of 07:00-12:00 and
            ' 14:00-16:00 both pass.
            If intTransCount = 1 Then

                ' Only the HH:mm text is compared, so seconds and the date part of Arrival and
                ' Departure are ignored.
                If Format(drDailyTransactions.Item("Arrival"), "HH:mm") <> Format(datFirstSessionStartTime, "HH:mm") Then blnMatchFoundonTransRecord = False

                If Format(drDailyTransactions.Item("Departure"), "HH:mm") <> Format(datFinalSessionEndTime, "HH:mm") Then blnMatchFoundonTransRecord = False

            Else

                If Format(drDailyTransactions.Item("Arrival"), "HH:mm") <> Format(datSessionStartTime, "HH:mm") Then blnMatchFoundonTransRecord = False

                If Format(drDailyTransactions.Item("Departure"), "HH:mm") <> Format(datSessionEndTime, "HH:mm") Then blnMatchFoundonTransRecord = False

            End If

            strSessionTypeonTrans = drDailyTransactions.Item("SessionType").ToString
            If strSessionTypeonTrans <> strSessionType Then
                blnMatchFoundonTransRecord = False
            End If

            If drDailyTransactions.Item("Jet") <> blnJFA Then
                blnMatchFoundonTransRecord = False
            End If

            ' For a null AbsComments column, ToString gives an empty string before the comparison.
            strAdditonalAbsenceReasonOnTrans = drDailyTransactions.Item("AbsComments").ToString
            If strAdditonalAbsenceReasonOnTrans <> strAdditonalAbsenceReason Then
                blnMatchFoundonTransRecord = False
            End If

        Next

        ' One or more rows that all matched end the call with nothing written, so the delete below
        ' only runs when some field differs.
        If blnMatchFoundonTransRecord And intTransCount > 0 Then
            Exit Sub
        End If

        ' Only the last row read is deleted, and any error is reported. With a count above 1,
        ' neither the update nor the insert below runs in this call.
        If intTransCount > 1 Then

            Try
                Using sqlTransCnn As New OleDb.OleDbConnection(gblConnectionString)
                    ' Each later call that still finds a mismatch removes one more row, until a
                    ' single row is left for the update branch.
                    Dim sqlTransCmd As New OleDb.OleDbCommand("Delete From Transactions where ID = " & lngTransactionID, sqlTransCnn)
                    sqlTransCnn.Open()
                    sqlTransCmd.ExecuteNonQuery()
                    sqlTransCnn.Close()
                End Using

            Catch ex As Exception
                MsgBox("Deleting Transaction Record While Checking Data Against Session Details", MsgBoxStyle.OkOnly, "Delete Failed")
            End Try

        End If

        ' With exactly one row, the loop has set blnChildHasTransRecord to True, so the inner test
        ' always passes and that row is updated in place.
        If intTransCount = 1 And blnMatchFoundonTransRecord = False Then

            Dim cnBookingsCheckCmd As New OleDb.OleDbCommand

            cnBookingsCheckCmd.Connection = New OleDb.OleDbConnection(gblConnectionString)
            cnBookingsCheckCmd.Connection.Open()
            cnBookingsCheckCmd.CommandType = CommandType.Text

            If blnChildHasTransRecord = True Then ' ie we want to update the existing record


                ' TransDate goes through SqlDate, while Arrival and Departure are written as
                ' quoted Date text and Jet as the Boolean's text.
                Try


                    ' Arrival and Departure come from the joined block only. Amount and Hours
                    ' also add in the fees and hours of the sessions outside the block.
                    cnBookingsCheckCmd.CommandText = "Update Transactions Set" & _
                            " Amount = " & curSessionFee + curDailyTotalFees & ", " & _
                            "Hours = " & intSessionHours + curDailyTotalHours & ", " & _
                            "EnrolmentID = '" & Replace(strFaCSIAEnrolmentID, "'", "''") & "', " & _
                            "AttendanceID = '" & Replace(strFaCSIAAttendanceID, "'", "''") & "', " & _
                            "SessionType = '" & Replace(strSessionType, "'", "''") & "', " & _
                            "TransDate = " & SqlDate(datSessionDate) & ", " & _
                            "Arrival = '" & datFirstSessionStartTime & "', " & _
                            "Departure = '" & datFinalSessionEndTime & "', " & _
                            "Jet = " & blnJFA & ", " & _
                            "FeeGenerated = True , " & _
                            "AbsComments = '" & Replace(strAdditonalAbsenceReason, "'", "''") & "' " & _
                            "Where ID = " & lngTransactionID


                    MFDEBUG(cnBookingsCheckCmd.CommandText)
                    cnBookingsCheckCmd.ExecuteNonQuery()

                Catch ex As Exception
                    ' This failure is reported to the user, as are the delete and insert
                    ' failures.
                    MsgBox("Updating Transaction Record While Checking Data Against Session Details", MsgBoxStyle.OkOnly, "Update Failed")
                End Try

            End If

            ' Execution reaches here after the Catch too, so the connection opened above is closed
            ' even when the update fails.
            cnBookingsCheckCmd.Connection.Close()

        End If

        ' The day is inserted as a single row with the joined block's times. Sessions outside the
        ' block get no row of their own, but their fees and hours are added to this one.
        If intTransCount = 0 _
        And DailySessions.Length > 0 Then

            ' The statement is built and run inside this Try, so any failure ends in the single
            ' message below.
            Try

                Dim strCheckedDescripter As String
                Dim strDayOfWeek As String
                Dim intDayOfWeekNo As Integer

                Dim strChecked As String

                Dim strTransDescription As String

                ' The fixed SessionName "Session*" and Comments "Checked" are written here. The
                ' ISS method's delete also filters on Comments = 'Checked', but its SessionType
                ' clause keeps these regular rows out of that delete.
                strCheckedDescripter = "Session*"
                strDayOfWeek = Format(datSessionDate, "ddd")
                ' DayOfWeek converts with Sunday = 0 through Saturday = 6, so a Monday gets 1.
                ' "ddd" gives the current culture's short day name.
                intDayOfWeekNo = CInt(datSessionDate.DayOfWeek)
                strChecked = "Checked"

                strTransDescription = TransDescriptionPreFix & " - Session*"


                ' The inner Try/Finally closes the connection even when ExecuteNonQuery throws,
                ' and the exception then reaches the outer Catch.
                Dim cnNewTrans As New OleDb.OleDbConnection(gblConnectionString)
                Dim strNewTransInsertSQL As String


                ' EntryID is written as 0 and EntryType as 2. TransDate is the quoted text of the
                ' session date, while ChgDate goes through SqlDate.
                strNewTransInsertSQL = "Insert Into Transactions " & _
                                        " (ChgDate, ChgUser, ChildID, FamilyID, " & _
                                        " YearWeek, TransDate, EntryID, EntryType, " & _
                                        " Amount, SessionType, SessionName, DayOfWeekStr, " & _
                                        " DayOfWeekNo, Hours, Arrival, Departure, " & _
                                        " Jet, Comments, Description, TOC, " & _
                                        " AttendanceID, EnrolmentID, CCBApprovalID, FeeGenerated, " & _
                                        " ServiceProviderSessionReference )" & _
                                        " Values (" & _
                                        SqlDate(Now) & "," & _
                                        clsCentreDetails.KMLoginUserID & "," & _
                                        lngChildsID & "," & _
                                        lngFamilyID & "," & _
                                        " '" & Replace(PassedIn_YearWeek, "'", "''") & "', " & _
                                        "'" & datSessionDate & "', " & _
                                        0 & "," & _
                                        2 & ", " & _
                                        curSessionFee + curDailyTotalFees & ", " & _
                                        "'" & Replace(strSessionType, "'", "''") & "', " & _
                                        "'" & strCheckedDescripter & "', " & _
                                        "'" & strDayOfWeek & "', " & _
                                        intDayOfWeekNo & ", " & _
                                        intSessionHours + curDailyTotalHours & ", " & _
                                        "'" & datFirstSessionStartTime & "', " & _
                                        "'" & datFinalSessionEndTime & "'," & _
                                        blnJFA & ", " & _
                                        "'" & strChecked & "', " & _
                                        "'" & Replace(strTransDescription, "'", "''") & "', " & _
                                        PassedIn_CareType & ", " & _
                                        "'" & Replace(strFaCSIAAttendanceID, "'", "''") & "' , " & _
                                        "'" & Replace(strFaCSIAEnrolmentID, "'", "''") & "', " & _
                                        "'" & Replace(astrCCBApprovalID, "'", "''") & "', " & _
                                        "  True, " & _
                                        "'" & Replace(strIridiumReference, "'", "''") & "' )"


                cnNewTrans.Open()
                Try
                    Dim cnNewTransCmd As New OleDb.OleDbCommand(strNewTransInsertSQL, cnNewTrans)
                    cnNewTransCmd.ExecuteNonQuery()
                Finally
                    cnNewTrans.Close()
                End Try


            Catch ex As Exception
                MsgBox("Inserting Transaction Record While Checking Data Against Session Details", MsgBoxStyle.OkOnly, "Insert Failed")

            End Try

        End If


    End Sub

    ''' <summary>
    ''' Handles ISS sessions one at a time instead of joining them. Each session is checked on its
    ''' own against the child's ISS rows for its date, and gets its own zero-amount row when none
    ''' starts at its start time. An existing matching row is kept or deleted, never updated.
    ''' </summary>
    Private Sub SyncChildsAccountWithISSSessions(DailySessions() As DataRow, _
                                              PassedIn_YearWeek As String, _
                                              PassedIn_CareType As Integer, _
                                              TransDescriptionPreFix As String, _
                                              PassedIn_ChildID As Long)

        ' This is the exact complement of the regular filter. It has no EntryType or TOC
        ' condition, so ISS rows of any entry type and care type for the date are considered.
        Dim strISSSessionsClause As String = " (SessionType =  'ISS Regular Hrs' Or SessionType =  'ISS Absence'  Or SessionType =  'Hrs Additional Absence' )"

        Dim DailySessionsLast As Integer = DailySessions.Length - 1

        Dim intSessionHours As Decimal = 0
        Dim curSessionFee As Decimal = 0


        Dim datFirstSessionStartTime As Date = Nothing
        Dim datFinalSessionEndTime As Date = Nothing

        Dim datSessionStartTime As Date = Nothing
        Dim datSessionEndTime As Date = Nothing


        Dim lngChildsID As Long = PassedIn_ChildID
        Dim lngFamilyID As Long


        Dim strFaCSIAEnrolmentID As String = ""
        Dim strFaCSIAAttendanceID As String = ""
        Dim astrCCBApprovalID As String = ""

        Dim datSessionDate As Date = Nothing
        Dim strSessionType As String = ""
        Dim blnJFA As Boolean = False
        Dim strAdditonalAbsenceReason As String = ""
        Dim strAttendanceStatus As String = ""
        Dim strIridiumReference As String = ""

        For incr As Integer = 0 To DailySessionsLast

            ' Every iteration resets these from the current row alone, so nothing carries over
            ' between sessions. The fee is fixed at 0.
            datFirstSessionStartTime = DailySessions(incr).Item("SessionStartTime")
            datFinalSessionEndTime = DailySessions(incr).Item("SessionEndTime")

            intSessionHours = ReturnStringAsHours(DailySessions(incr).Item("SessionHours").ToString)
            curSessionFee = 0

            lngChildsID = DailySessions(incr).Item("ChildsID")
            lngFamilyID = DailySessions(incr).Item("FamilyID")

            strFaCSIAEnrolmentID = DailySessions(incr).Item("FaCSIAEnrolmentID")
            strFaCSIAAttendanceID = DailySessions(incr).Item("FaCSIAAttendanceID")
            astrCCBApprovalID = DailySessions(incr).Item("CCBApprovalID")

            datSessionDate = DailySessions(incr).Item("SessionDate")
            strSessionType = DailySessions(incr).Item("SessionType")
            blnJFA = IIf(DailySessions(incr).Item("JFASession") = "Y", True, False)
            strAdditonalAbsenceReason = DailySessions(incr).Item("AdditionalAbsenceReason")
            strAttendanceStatus = DailySessions(incr).Item("AttendanceStatus")
            strIridiumReference = DailySessions(incr).Item("ServiceProviderSessionReference").ToString

            Dim strCheckedDescripter As String
            Dim strDayOfWeek As String
            Dim intDayOfWeekNo As Integer

            Dim strChecked As String

            Dim strTransDescription As String

            ' SessionName is the session type with an asterisk, for example "ISS Absence*".
            ' DayOfWeekStr is not written for ISS rows.
            strCheckedDescripter = strSessionType & "*"
            strDayOfWeek = Format(datSessionDate, "ddd")
            intDayOfWeekNo = CInt(datSessionDate.DayOfWeek)
            strChecked = "Checked"

            strTransDescription = TransDescriptionPreFix & " - ISS Session*"

            Dim daExistingISSTrans As DataTable

            ' This query runs again for each session, so deletes and inserts made by earlier
            ' iterations of this loop can change what it returns.
            daExistingISSTrans = Vars.gblDBConnector.GetDataTable("Select * From Transactions" & _
                                                      " Where ChildID = " & PassedIn_ChildID & _
                                                      " and TransDate = " & SqlDate(DailySessions(incr).Item("SessionDate")) & _
                                                      " And " & strISSSessionsClause)
            ' Of those rows, only the ones that start when this session starts (compared as HH:mm,
            ' as the regular check compares them) are this session's, so each ISS session of the
            ' day gets a row of its own.
            Dim drThisSessionsISSTrans() As DataRow = daExistingISSTrans.Select().Where(Function(drISSTrans) Format(drISSTrans.Item("Arrival"), "HH:mm") = Format(datFirstSessionStartTime, "HH:mm")).ToArray()

            ' A single matching row counts as already recorded. Nothing is changed even if its
            ' hours, IDs or other fields differ.
            If drThisSessionsISSTrans.Length > 0 Then

                ' With duplicates, every checked ISS row for the child in the whole YearWeek is
                ' removed, not only this date's rows, and no row is inserted for this session in
                ' this call. Sessions handled later in the same call query again, so their removed
                ' rows count as missing and are inserted afresh.
                If drThisSessionsISSTrans.Length > 1 Then

                    Vars.gblDBConnector.ExecuteNonQuery("Delete From Transactions" & _
                                                      " Where ChildID = " & PassedIn_ChildID & _
                                                      " and YearWeek = '" & Replace(PassedIn_YearWeek, "'", "''") & "'" & _
                                                      " and Comments = 'Checked'" & _
                                                      " and  " & strISSSessionsClause)

                End If

            Else


                Dim strISSTransInsertSQL As String

                ' Hours come from this session alone, and Amount is curSessionFee, which is always
                ' 0 here. The other columns follow the regular insert, without DayOfWeekStr.
                strISSTransInsertSQL = "Insert Into Transactions " & _
                                        " (ChgDate, ChgUser, ChildID, FamilyID, " & _
                                        " YearWeek, TransDate, EntryID, EntryType, " & _
                                        " Amount, SessionType, SessionName, " & _
                                        " DayOfWeekNo, Hours, Arrival, Departure, " & _
                                        " Jet, Comments, Description, TOC, " & _
                                        " AttendanceID, EnrolmentID, CCBApprovalID, FeeGenerated, " & _
                                        " ServiceProviderSessionReference )" & _
                                        " Values (" & _
                                        SqlDate(Now) & "," & _
                                        clsCentreDetails.KMLoginUserID & "," & _
                                        lngChildsID & "," & _
                                        lngFamilyID & "," & _
                                        " '" & Replace(PassedIn_YearWeek, "'", "''") & "', " & _
                                        "'" & datSessionDate & "', " & _
                                        0 & "," & _
                                        2 & ", " & _
                                        curSessionFee & ", " & _
                                        "'" & Replace(strSessionType, "'", "''") & "', " & _
                                        "'" & Replace(strCheckedDescripter, "'", "''") & "', " & _
                                        intDayOfWeekNo & ", " & _
                                        intSessionHours & ", " & _
                                        "'" & datFirstSessionStartTime & "', " & _
                                        "'" & datFinalSessionEndTime & "'," & _
                                        blnJFA & ", " & _
                                        "'" & strChecked & "', " & _
                                        "'" & Replace(strTransDescription, "'", "''") & "', " & _
                                        PassedIn_CareType & ", " & _
                                        "'" & Replace(strFaCSIAAttendanceID, "'", "''") & "' , " & _
                                        "'" & Replace(strFaCSIAEnrolmentID, "'", "''") & "', " & _
                                        "'" & Replace(astrCCBApprovalID, "'", "''") & "', " & _
                                        "  True, " & _
                                        "'" & Replace(strIridiumReference, "'", "''") & "' )"

                ' This runs through Vars.gblDBConnector with no Try around it, so a failure is not
                ' caught in this method.
                Vars.gblDBConnector.ExecuteNonQuery(strISSTransInsertSQL)

            End If

        Next

    End Sub

End Module
