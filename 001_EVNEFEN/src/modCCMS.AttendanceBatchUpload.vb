' Sends the selected attendance rows for one approval ID to a SOAP attendance service in batches
' of at most Max. Each row becomes a NewAttendance, and its sessions are built by GetSessions from
' the row's records in the Transactions table. After each batch call, per-attendance return codes
' are matched back to rows through the TransactionID reference. Rows with no error are then marked
' Uploaded, and Attendances_Synchronize runs with that batch's number. The client is set up once,
' before any batch, with a plain-text username token under a username-over-transport policy.
Imports System.Data.OleDb
Imports EVNEFEN.CCMSAttendanceInterface
Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.Security.Tokens

Partial Module modCCMS

#Region "Attendances"

    ''' <summary>
    ''' Batches rows by filling listOfNewAttendances until it holds Max entries, sending it, and
    ''' starting over. The rows of the current batch are kept in dispAttendences so that service
    ''' results and exceptions can be written back to exactly those rows.
    ''' </summary>
    Public Function Attendances_Create(ByVal ds As dsAttendances, ByVal Max As Integer, ByVal CCBApprovalID As String, ByVal BatchNumber As String) As String

        Dim retStr As String = ""
        Dim iCount As Integer

        ' The policy carries a username-over-transport assertion, so the token set below is sent
        ' as plain text and relies on the transport for protection.
        Dim policyB As Policy = New Policy

        Dim assertion As New UsernameOverTransportAssertion()
        policyB.Assertions.Add(assertion)
        Dim client As New FaCSIAAttendanceInterface
        Dim listOfNewAttendances() As NewAttendance = Nothing
        Dim createAttendances As New CreateAttendances_Input
        Dim createAttendancesOutput As New CreateAttendances_Output

        Dim token As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)
        Dim oleDB As OleDbCommand = Nothing
        Dim oleDR As OleDbDataReader
        Dim dispAttendences As List(Of dsAttendances.DispAttendencesRow) = Nothing

        client.Url = gblFaCSIA_URL
        client.SetClientCredential(Of UsernameToken)(token)
        client.SetPolicy(policyB)

        ' This call comes before the three assignments below, which read the clsCentreDetails
        ' authorised-person fields after it runs.
        SetAuthorisedPersonDetails(CCBApprovalID, Nothing)
        createAttendances.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        createAttendances.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
        createAttendances.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID
        SetProxy(client)

        createAttendances.SourceSystemCode = gblSourceSystemCode
        ' iTel is the index of the last filled slot in the open batch, and -1 means no batch is
        ' open. iCount1 numbers the batches, so BatchNumber "B" yields "B1", "B2" and so on.
        Dim iTel As Integer = -1
        Dim iCount1 As Integer = 0
        Dim batchNumber1 As String = ""

        For Each dispEnrolRow As dsAttendances.DispAttendencesRow In ds.DispAttendences
            ' Rows that are not selected or belong to another approval ID are skipped without
            ' closing the open batch.
            If dispEnrolRow.Selected = True And dispEnrolRow.CCBApprovalID = CCBApprovalID Then
                ' Opening a batch gives it an empty array, a new request TransactionId, a new row
                ' list and the next batch number.
                If iTel < 0 Then
                    ReDim listOfNewAttendances(-1)
                    createAttendances.TransactionId = Guid.NewGuid.ToString
                    dispAttendences = New List(Of dsAttendances.DispAttendencesRow)
                    iCount1 = iCount1 + 1
                    batchNumber1 = BatchNumber & CStr(iCount1)
                End If
                iTel = iTel + 1
                ' ReDim Preserve grows the array by one slot per row while keeping the attendances
                ' already built.
                ReDim Preserve listOfNewAttendances(iTel)
                listOfNewAttendances(iTel) = New NewAttendance
                dispAttendences.Add(dispEnrolRow)
                With listOfNewAttendances(iTel)
                    ' Clearing Errors matters because later steps treat a blank Errors value as
                    ' "no failure yet" when deciding what to mark Uploaded or overwrite.
                    dispEnrolRow.Errors = ""
                    .CCBApprovalId = dispEnrolRow.CCBApprovalID
                    .FaCSIAEnrolmentId = dispEnrolRow.FaCSIAEnrolmentID
                    ' The fresh GUID is stored on the row and sent as the attendance reference.
                    ' The service echoes it in ServiceProviderAttendanceReference, which is how
                    ' failures are matched back to rows after the call.
                    dispEnrolRow.TransactionID = Guid.NewGuid.ToString
                    .ServiceProviderAttendanceReference = dispEnrolRow.TransactionID
                    .ServiceProviderAttendanceBatchNumber = batchNumber1
                    .WeekEnding = dispEnrolRow.WeekEnding
                    .WeekEndingSpecified = True
                    .FeeForChargedStandardHours = dispEnrolRow.FeeForChargedStandardHours
                    .FeeForChargedStandardHoursSpecified = True
                    ' Non-standard hours and fees are always sent as zero or "000:00". Each
                    ' Specified flag is set so the XML serializer emits the matching value-type
                    ' field.
                    .FeeForChargedNonStandardHours = 0
                    .FeeForChargedNonStandardHoursSpecified = True
                    .FeeForAllChargedHours = dispEnrolRow.FeeForAllChargedHours
                    .FeeForAllChargedHoursSpecified = True
                    .TotalFee = dispEnrolRow.TotalFee
                    .TotalFeeSpecified = True
                    .ChargedStandardHours = ReturnHourAsString(dispEnrolRow.ChargedStandardHours)
                    .ChargedNonStandardHours = "000:00"
                    .NumberofAbsences = CStr(dispEnrolRow.NumberOfAbsences)
                    .ClaimedPeriodsOf24HourCare = CStr(dispEnrolRow.ClaimedPeriodsof24HourCare)
                    .ChargedJFAStandardHours = ReturnHourAsString(dispEnrolRow.ChargedJFAStandardHours)
                    .ChargedJFANonStandardHours = "000:00"
                    .FeeForChargedJFAStandardHours = dispEnrolRow.FeeforChargedJFAStandardHours
                    .FeeForChargedJFAStandardHoursSpecified = True
                    .FeeForChargedJFANonStandardHours = 0
                    .FeeForChargedJFANonStandardHoursSpecified = True
                    .FeeForAllChargedJFAHours = dispEnrolRow.FeeForAllChargedJFAHours
                    .FeeForAllChargedJFAHoursSpecified = True
                    .ClaimedMultipleChildCount = CStr(dispEnrolRow.ClaimedMultipleChildCount)

                    .IncreaseEligibleHoursReason = dispEnrolRow.ExtendedHoursReason
                    .IncreaseEntitlementReason = dispEnrolRow.SpecialReason
                    .TotalJFAFee = dispEnrolRow.TotalJFAFee

                    ' Each row gets its own command and connection, and the Finally block closes
                    ' both.
                    oleDB = New OleDbCommand
                    Try
                    With oleDB
                        .Connection = New OleDbConnection(gblConnectionString)
                        .Connection.Open()
                        .CommandType = CommandType.Text
                        ' OleDb binds ? placeholders by position, not by name, so the five
                        ' AddWithValue calls must stay in this order. ChildID appears twice in the
                        ' text and is therefore supplied twice.
                        .CommandText = " Select * from Transactions " & _
                                             " Where ChildID = ? And YearWeek = ? " & _
                                             " AND Transactions.ChildID = ? AND Transactions.TOC = ? And Transactions.EnrolmentID = ? " & _
                                             " And EntryType = 2 "
                        .Parameters.AddWithValue("@ChildID", dispEnrolRow.ChildID)
                        .Parameters.AddWithValue("@YearWeek", dispEnrolRow.YearWeek)
                        .Parameters.AddWithValue("@TransChildID", dispEnrolRow.ChildID)
                        .Parameters.AddWithValue("@TOC", dispEnrolRow.TypeOfCareCode)
                        .Parameters.AddWithValue("@EnrolmentID", dispEnrolRow.FaCSIAEnrolmentID)
                        oleDR = .ExecuteReader
                    End With

                    iCount = 0
                    ' Sessions from every matching Transactions record are pooled into one list
                    ' for this attendance.
                    Dim arrList As New ArrayList

                    Do While oleDR.Read
                        arrList.AddRange(GetSessions(oleDR, CStr(dispEnrolRow.TypeOfCareCode)))
                    Loop
                    iCount = arrList.Count

                    ' ToArray with the Session type yields a typed array for ListOfSessions rather
                    ' than an object array.
                    listOfNewAttendances(iTel).ListOfSessions = arrList.ToArray(GetType(Session))

                    MessageText = "Number Of Sessions: (" & CStr(iCount) & ")"
                    Finally
                    ' The reader and connection are closed even if the query or GetSessions
                    ' throws. There is no Catch here, so such an exception leaves
                    ' Attendances_Create.
                    If oleDR IsNot Nothing Then oleDR.Close()
                    If oleDB.Connection IsNot Nothing Then oleDB.Connection.Close()
                    oleDB = Nothing
                    End Try

                    ' Commits the Errors and TransactionID edits across the whole dataset, so
                    ' those rows no longer show as modified.
                    ds.AcceptChanges()
                End With

                ' The batch is sent once it holds Max attendances; with Max 50, the 50th selected
                ' row triggers the call. If Max is zero or less, this never matches, and every row
                ' goes out in the single call after the loop.
                If iTel = Max - 1 Then
                    createAttendances.ListOfNewAttendances = listOfNewAttendances
                    Try

                        createAttendancesOutput = client.CreateAttendances(createAttendances)
                        ' A positive request-level ReturnCode is treated as failure, and its
                        ' message is appended to retStr.
                        If createAttendancesOutput.ReturnCode > 0 Then
                            retStr = retStr & createAttendancesOutput.ReturnMessage.ToString
                        End If
                        For i As Integer = 0 To createAttendancesOutput.ListOfReceivedAttendances.Length - 1
                            If createAttendancesOutput.ListOfReceivedAttendances(i).ReturnCode > 0 Then
                                ' The filter finds the row whose TransactionID equals the echoed
                                ' reference, and the service's message is recorded on it with a
                                ' "Session Error -" prefix.
                                Dim drs As DataRow() = ds.DispAttendences.Select("TransactionID = '" & createAttendancesOutput.ListOfReceivedAttendances(i).ServiceProviderAttendanceReference & "'")
                                For j As Integer = 0 To drs.Length - 1
                                    CType(drs(j), dsAttendances.DispAttendencesRow).Errors = "Session Error -" & createAttendancesOutput.ListOfReceivedAttendances(i).ReturnMessage.ToString
                                Next
                            End If
                        Next

                        ' Only rows in this batch whose Errors is still blank count as accepted
                        ' and are marked Uploaded.
                        For Each uploadRow As dsAttendances.DispAttendencesRow In dispAttendences
                            If Trim(uploadRow.Errors) = "" Then
                                With uploadRow
                                    .BeginEdit()
                                    .Uploaded = True
                                    .EndEdit()
                                End With
                            End If
                        Next

                        ' A non-blank result from Attendances_Synchronize is copied onto this
                        ' batch's still error-free rows. Those rows keep the Uploaded flag set
                        ' just above.
                        Dim strErr As String = Attendances_Synchronize(ds, batchNumber1, CCBApprovalID)
                        If Trim(strErr) <> "" Then
                            For Each dispAttendanceRow In dispAttendences
                                If Trim(dispAttendanceRow.Errors) = "" Then
                                    With dispAttendanceRow
                                        .BeginEdit()
                                        .Errors = strErr
                                        .EndEdit()
                                    End With
                                End If
                            Next
                        End If

                    Catch ex As Exception
                        ' An exception from the call, the result handling or the synchronize step
                        ' is written only to rows with no error yet. Rows already marked Uploaded
                        ' keep that flag.
                        For Each failedRow As dsAttendances.DispAttendencesRow In dispAttendences
                            If Trim(failedRow.Errors) = "" Then
                                With failedRow
                                    .BeginEdit()
                                    .Errors = ex.Message
                                    .EndEdit()
                                End With
                            End If
                        Next
                    End Try
                    ' Closing the batch makes the next selected row open a new one with a new
                    ' batch number.
                    iTel = -1
                End If
            End If
        Next
        ' Sends the partial batch left over by the loop: with 120 selected rows and Max 50, two
        ' batches go out in the loop and the last 20 go out here. If nothing was selected, iTel is
        ' still -1 and no call is made.
        If iTel >= 0 Then
            createAttendances.ListOfNewAttendances = listOfNewAttendances
            Try

                createAttendancesOutput = client.CreateAttendances(createAttendances)
                If createAttendancesOutput.ReturnCode > 0 Then
                    retStr = retStr & createAttendancesOutput.ReturnMessage.ToString
                End If
                For i As Integer = 0 To createAttendancesOutput.ListOfReceivedAttendances.Length - 1
                    If createAttendancesOutput.ListOfReceivedAttendances(i).ReturnCode > 0 Then
                        Dim drs As DataRow() = ds.DispAttendences.Select("TransactionID = '" & createAttendancesOutput.ListOfReceivedAttendances(i).ServiceProviderAttendanceReference & "'")
                        For j As Integer = 0 To drs.Length - 1
                            CType(drs(j), dsAttendances.DispAttendencesRow).Errors = "Session Error -" & createAttendancesOutput.ListOfReceivedAttendances(i).ReturnMessage.ToString
                        Next
                    End If
                Next

                ' As in the loop, rows of this final batch with no service error are marked
                ' Uploaded.
                For Each dispEnrolRow As dsAttendances.DispAttendencesRow In dispAttendences
                    If Trim(dispEnrolRow.Errors) = "" Then
                        With dispEnrolRow
                            .BeginEdit()
                            .Uploaded = True
                            .EndEdit()
                        End With
                    End If
                Next

                ' The synchronize step uses the final batch's number, and its error text fills
                ' only blank Errors values.
                Dim strErr As String = Attendances_Synchronize(ds, batchNumber1, CCBApprovalID)
                If Trim(strErr) <> "" Then
                    For Each dispAttendanceRow In dispAttendences
                        If Trim(dispAttendanceRow.Errors) = "" Then
                            With dispAttendanceRow
                                .BeginEdit()
                                .Errors = strErr
                                .EndEdit()
                            End With
                        End If
                    Next
                End If


            Catch ex As Exception
                ' A failure anywhere in the final send is recorded on every row of the last batch
                ' that has no error yet.
                For Each dispEnrolRow As dsAttendances.DispAttendencesRow In dispAttendences
                    If Trim(dispEnrolRow.Errors) = "" Then
                        With dispEnrolRow
                            .BeginEdit()
                            .Errors = ex.Message
                            .EndEdit()
                        End With
                    End If
                Next
            End Try
            iTel = -1

        End If

        retStr = ""
        Return retStr
    End Function

    ''' <summary>
    ''' Turns one Transactions record into one or more Session objects. The arrival-to-departure
    ''' span is cut into a first "standard" session capped at standardHours and further sessions
    ''' capped at nonStandardHours. The record's Amount is shared across those sessions by minutes.
    ''' </summary>
    Private Function GetSessions(ByVal reader As OleDbDataReader, ByVal typeOfCareCode As String) As ArrayList
        Dim arrList As New ArrayList
        Dim standardSessionName As String
        Dim nonStandardSessionName As String
        Dim nonStandardSessionNumber As String = Nothing
        Dim standardHours As Decimal
        Dim nonStandardHours As Decimal
        Dim standardAbsence As Decimal
        Dim nonStandardAbsence As Decimal
        Dim pupilFreeDay As Boolean = False
        Dim StartTime As DateTime
        Dim EndTime As DateTime
        Dim TotalHours As TimeSpan
        Dim totalAttendedHours As TimeSpan
        Dim feeTemp As Decimal
        Dim totalFee As Decimal
        Dim totalAttendedTemp As Decimal

        ' Sets the per-session hour caps for each care code. Any other code throws
        ' ArgumentException, which passes through the caller's Finally and out of
        ' Attendances_Create.
        Select Case typeOfCareCode
            Case "0", "3"
                standardHours = 12
                nonStandardHours = 12
                standardAbsence = 12
                nonStandardAbsence = 12
            Case "1"  'BF
                standardHours = 2
                nonStandardHours = 10
                standardAbsence = 2
                nonStandardAbsence = 2
            Case "2"  'OSHC
                standardHours = 3.5D
                nonStandardHours = 8.5D
                standardAbsence = 3.5D
                nonStandardAbsence = 3.5D
            Case "5"  'VAC
                standardHours = 9
                nonStandardHours = 9
                standardAbsence = 9
                nonStandardAbsence = 9
            Case Else
                Throw New ArgumentException("Unknown type of care code: " & typeOfCareCode)
        End Select

        nonStandardSessionNumber = Nothing

        ' For an absent record, both session names become absence names and the caps switch to the
        ' absence caps. A non-blank AbsComments makes it an additional absence and becomes
        ' AdditionalAbsenceReason on every session.
        If BoolCheck(reader("Absent")) Then
            If dbNullCheck(reader("AbsComments")) = "" Then
                standardSessionName = "Hrs Absence"
                nonStandardSessionName = "Hrs Absence"
            Else
                standardSessionName = "Hrs Additional Absence"
                nonStandardSessionName = "Hrs Additional Absence"
                nonStandardSessionNumber = CStr(reader("AbsComments"))
            End If
            standardHours = standardAbsence
            nonStandardHours = nonStandardAbsence
        Else

            standardSessionName = "Hrs"
            nonStandardSessionName = "Additional Hours"

            ' MakeUpDay sets pupilFreeDay, which later zeroes each session's fee. PupilFreeDay
            ' only renames the first session and raises its cap to 12 hours. If both are set, the
            ' name is "Pupil Free Day" and the fees are still zeroed.
            If BoolCheck(reader("MakeUpDay")) Then
                pupilFreeDay = True
                standardSessionName = "Make Up Day"
            End If

            If BoolCheck(reader("PupilFreeDay")) Then
                standardHours = 12
                standardSessionName = "Pupil Free Day"
            End If


        End If

        ' Takes the calendar date from TransDate and only the hour and minute from Arrival and
        ' Departure, dropping seconds. A departure before arrival gives a negative span, and no
        ' sessions are produced.
        StartTime = New DateTime(CDate(reader("TransDate")).Year, CDate(reader("TransDate")).Month, CDate(reader("TransDate")).Day, CDate(reader("Arrival")).Hour, CDate(reader("Arrival")).Minute, 0)
        EndTime = New DateTime(CDate(reader("TransDate")).Year, CDate(reader("TransDate")).Month, CDate(reader("TransDate")).Day, CDate(reader("Departure")).Hour, CDate(reader("Departure")).Minute, 0)

        TotalHours = EndTime.Subtract(StartTime)

        totalAttendedHours = TotalHours

        ' feeTemp keeps the full Amount for proportional shares, while totalFee tracks what is
        ' left to allocate.
        feeTemp = reader("Amount")
        totalFee = feeTemp

        If Not IsDBNull(reader("AttendedHours")) Then
            totalAttendedTemp = reader("AttendedHours")
        Else
            totalAttendedTemp = reader("Hours")
        End If

        Dim iCount As Integer = 0
        Dim startTime1 As DateTime = StartTime
        Dim endTime1 As DateTime = EndTime

        ' Each pass carves one capped session off the remaining span until no minutes are left.
        Do While TotalHours.TotalMinutes > 0

            iCount = iCount + 1

            Dim wrkSession As New CCMSAttendanceInterface.Session
            Dim wrkHours As TimeSpan
            Dim wrkHoursMin As Decimal

            ' Code "1" fills backward from departure, and other codes fill forward from arrival.
            ' For 07:00–19:00 under code "2", the sessions are 07:00–10:30 (3.5 h cap) and then
            ' 10:30–19:00 (8.5 h). Under code "1", they are 17:00–19:00 and then 07:00–17:00.
            If typeOfCareCode = "1" Then
                wrkHours = endTime1.Subtract(StartTime)
            Else
                wrkHours = EndTime.Subtract(startTime1)
            End If

            ' ** Naam van die Sessie Bepaal **
            With wrkSession
                If iCount = 1 Then
                    .SessionType = standardSessionName
                    wrkHoursMin = standardHours
                Else
                    .SessionType = nonStandardSessionName
                    wrkHoursMin = nonStandardHours
                End If

                ' The uncapped value is the whole span still unassigned, so the cap decides how
                ' much this session takes.
                If wrkHours.TotalHours > wrkHoursMin Then
                    wrkHours = TimeSpan.FromHours(wrkHoursMin)
                End If

                If typeOfCareCode = "1" Then
                    .SessionStartTime = endTime1.Subtract(wrkHours)
                    .SessionEndTime = endTime1
                Else
                    .SessionStartTime = startTime1
                    .SessionEndTime = startTime1.Add(wrkHours)
                End If

                .SessionHours = ReturnHourAsString(wrkHours)

                ' A present child's attended hours equal the session hours, while an absence
                ' records zero attended time.
                If BoolCheck(reader("Absent")) = False Then
                    .AttendedHours = .SessionHours
                Else
                    .AttendedHours = "000:00"
                    .AdditionalAbsenceReason = nonStandardSessionNumber
                End If

                ' Moving the boundary to the edge of this session makes the next pass start where
                ' this one stopped.
                If typeOfCareCode = "1" Then
                    endTime1 = CDate(.SessionStartTime)
                Else
                    startTime1 = CDate(.SessionEndTime)
                End If

                TotalHours = TotalHours.Subtract(wrkHours)
                ' The JET column maps to JFASession "Y" or "N".
                If BoolCheck(reader("JET")) Then
                    .JFASession = "Y"
                Else
                    .JFASession = "N"
                End If

                ' ** Fooi Bepaal **
                If TotalHours.TotalMinutes > 0 Then
                    ' Each session except the last gets Amount × session minutes ÷ total minutes,
                    ' rounded to cents. The last session takes the remainder, so the sessions add
                    ' up to Amount exactly: with 100.00 over 720 minutes, 210 minutes gives 29.17
                    ' and the rest gets 70.83.
                    .FeeCharged = CDec(Math.Round(feeTemp / totalAttendedHours.TotalMinutes * wrkHours.TotalMinutes, 2))
                    totalFee = totalFee - .FeeCharged
                Else
                    .FeeCharged = totalFee
                    totalFee = totalFee - .FeeCharged
                End If

                ' Zeroing happens after the remainder is computed, so totalFee still runs down as
                ' if the fee had been charged.
                If pupilFreeDay Then
                    .FeeCharged = 0
                End If

                .MoreThanFour = "N"
                ' Every session gets its own new GUID reference.
                .ServiceProviderSessionReference = System.Guid.NewGuid.ToString
                .SessionDate = CDate(reader("TransDate"))
                .Start24HrCarePeriod = ""

                ' The first in/out times repeat the session bounds, so each session reports one
                ' continuous stay.
                .TimeIn1 = .SessionStartTime
                .TimeOut1 = .SessionEndTime
                ' Preschool details are set only when the column is non-null and non-blank, and
                ' then the preschool hours equal the session hours.
                If Not IsDBNull(reader("PreSchool")) AndAlso Trim(reader("PreSchool").ToString) <> "" Then
                    .PreschoolIndicator = CStr(reader("PreSchool"))
                    .PreschoolHours = .SessionHours
                End If

            End With
            arrList.Add(wrkSession)

        Loop

        Return arrList

    End Function


#End Region

End Module
