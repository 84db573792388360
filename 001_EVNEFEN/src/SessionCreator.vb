''' <summary>
''' Splits one attendance record into a run of capped sessions and builds them as new rows of the
''' "CCMSSessions" table. Subclass constructors set the hour caps, TypeOfCare and the dataset.
''' GetSessions then calls SetSessionTypes to pick the session names and the two caps for the
''' record's type. It walks from arrival to departure cutting sessions and apportions the fee across
''' them, and SetAdditionalFields fills the shared columns on each row. Rows come from NewRow and
''' are not added to the table; the caller gets them in an ArrayList.
''' </summary>
Public MustInherit Class SessionCreator
    ''' <summary>
    ''' Its "CCMSSessions" table supplies the schema for every new session row. The subclass
    ''' constructor sets it.
    ''' </summary>
    Protected mAttendanceDataSet As DataSet

    ''' <summary>
    ''' Caps in hours, set by subclass constructors. SetSessionTypes copies one pair of them into
    ''' NormalHourPart and AddHourPart.
    ''' </summary>
    Protected NormalHrs As Decimal
    Protected AdditionalHrs As Decimal
    Protected AbsHrs As Decimal
    Protected AdditionalAbsHrs As Decimal
    ''' <summary>
    ''' Cap for the first session (NormalHourPart) and for every later session (AddHourPart) of the
    ''' current record. Both are recomputed on each SetSessionTypes call.
    ''' </summary>
    Protected NormalHourPart As Decimal
    Protected AddHourPart As Decimal
    ''' <summary>
    ''' First-session cap used instead of NormalHrs for the special types in the second Case of
    ''' SetSessionTypes.
    ''' </summary>
    Protected MaxNormalHrs As Decimal

    ''' <summary>
    ''' Values written to the SessionType column: the first for the first session, the second for
    ''' each later one.
    ''' </summary>
    Protected SessionTypeNormal As String
    Protected SessionTypeAddl As String
    Protected AdditionalAbsenceReason As String
    ''' <summary>
    ''' Set by the subclass; an "FDC" value switches the two absence types to the Std/Non Std names
    ''' and the normal caps.
    ''' </summary>
    Protected TypeOfCare As String
    ''' <summary>
    ''' Every branch assigns all four names and caps, so nothing carries over from the previous
    ''' record. Unlisted types fall to Case Else and behave like "Hrs".
    ''' </summary>
    Protected Sub SetSessionTypes(ByVal DBSessionType As String)
        Select Case DBSessionType
            Case "Hrs"
                SessionTypeNormal = "Hrs"
                SessionTypeAddl = "Additional Hours"
                SessionTypeAddl = "Hrs"
                NormalHourPart = NormalHrs
                AddHourPart = AdditionalHrs

            ' These types keep their own name for every session and take MaxNormalHrs as the first
            ' cap. With ASC, a 10-hour Make Up Day stays one 10-hour session instead of splitting
            ' at 3.5 hours.
            Case "Make Up Day", "Zero Fee Session", "Cessation of Care", "Pupil Free Day Absence", "Pupil Free Day Add Abs", "ISS Absence", "ISS Regular Hrs", "ISS Pupil Free Day Hrs", "FSF Hrs", "ISS T1 Hrs", "ISS T2 Hrs", "ISS Out of Home Care Hrs"
                SessionTypeNormal = DBSessionType
                SessionTypeAddl = DBSessionType
                NormalHourPart = MaxNormalHrs
                AddHourPart = AdditionalHrs
            ' The long stored name is written to rows as the short "Pupil Free Day Add Abs".
            Case "Pupil Free Day Add Absence"
                SessionTypeNormal = "Pupil Free Day Add Abs"
                SessionTypeAddl = "Pupil Free Day Add Abs"
                NormalHourPart = NormalHrs
                AddHourPart = AdditionalHrs
            Case "Pupil Free Day"
                SessionTypeNormal = "Pupil Free Day"
                SessionTypeAddl = "Pupil Free Day"
                NormalHourPart = NormalHrs
                AddHourPart = AdditionalHrs
            ' Uses the absence caps, so an ASC record of 5 hours splits into 3.5 + 1.5.
            Case "Hrs Absence"
                SessionTypeNormal = "Hrs Absence"
                SessionTypeAddl = "Hrs Absence"
                NormalHourPart = AbsHrs
                AddHourPart = AdditionalAbsHrs
                If TypeOfCare = "FDC" Then
                    SessionTypeNormal = "Std Hrs Absence"
                    SessionTypeAddl = "Non Std Hrs Absence"
                    NormalHourPart = NormalHrs
                    AddHourPart = AdditionalHrs
                End If
            Case "Hrs Additional Absence"
                SessionTypeNormal = "Hrs Additional Absence"
                SessionTypeAddl = "Hrs Additional Absence"
                NormalHourPart = AbsHrs
                AddHourPart = AdditionalAbsHrs
                If TypeOfCare = "FDC" Then
                    SessionTypeNormal = "Std Hrs Additional Absence"
                    SessionTypeAddl = "Non Std Hrs Additional Absence"
                    NormalHourPart = NormalHrs
                    AddHourPart = AdditionalHrs
                End If
            ' The first session gets the Std name and every later session gets the matching Non
            ' Std name.
            Case "Std Hrs"
                SessionTypeNormal = "Std Hrs"
                SessionTypeAddl = "Non Std Hrs"
                NormalHourPart = NormalHrs
                AddHourPart = AdditionalHrs
            Case "Std Hrs Absence"
                SessionTypeNormal = "Std Hrs Absence"
                SessionTypeAddl = "Non Std Hrs Absence"
                NormalHourPart = NormalHrs
                AddHourPart = AdditionalHrs
            Case "Std Hrs Additional Absence"
                SessionTypeNormal = "Std Hrs Additional Absence"
                SessionTypeAddl = "Non Std Hrs Additional Absence"
                NormalHourPart = NormalHrs
                AddHourPart = AdditionalHrs
            Case "Non Std Hrs"
                SessionTypeNormal = "Non Std Hrs"
                SessionTypeAddl = "Non Std Hrs"
                NormalHourPart = NormalHrs
                AddHourPart = AdditionalHrs
            Case "Non Std Hrs Absence"
                SessionTypeNormal = "Non Std Hrs Absence"
                SessionTypeAddl = "Non Std Hrs Absence"
                NormalHourPart = NormalHrs
                AddHourPart = AdditionalHrs
            Case "Non Std Hrs Additional Absence"
                SessionTypeNormal = "Non Std Hrs Additional Absence"
                SessionTypeAddl = "Non Std Hrs Additional Absence"
                NormalHourPart = NormalHrs
                AddHourPart = AdditionalHrs
            Case "Nanny Std Hrs"
                ' Additional sessions use the same name, with the additional cap.
                SessionTypeNormal = "Nanny Std Hrs"
                SessionTypeAddl = "Nanny Std Hrs"
                NormalHourPart = NormalHrs
                AddHourPart = AdditionalHrs
            Case Else
                SessionTypeNormal = "Hrs"
                SessionTypeAddl = "Additional Hours"
                SessionTypeAddl = "Hrs"
                NormalHourPart = NormalHrs
                AddHourPart = AdditionalHrs
        End Select
    End Sub

    ''' <summary>
    ''' Fills the columns every session row shares. It must run after SessionStartTime and
    ''' SessionEndTime are set, since TimeIn1 and TimeOut1 copy them.
    ''' </summary>
    Protected Sub SetAdditionalFields(ByVal reader As DataRow, ByVal SessRow As DataRow)
        With SessRow
            If BoolCheck(reader("JET")) Then
                .Item("JFASession") = "Y"
            Else
                .Item("JFASession") = "N"
            End If
            .Item("MoreThanFour") = "N"
            ' A fresh GUID per row, so sessions cut from one record never share a reference.
            .Item("ServiceProviderSessionReference") = Guid.NewGuid.ToString
            .Item("SessionDate") = reader("TransDate")
            .Item("Start24HrCarePeriod") = ""
            .Item("TimeIn1") = .Item("SessionStartTime")
            .Item("TimeOut1") = .Item("SessionEndTime")
            ' Preschool columns are written only for a positive hour count; a null or zero count
            ' leaves them untouched.
            If Not IsDBNull(reader("PreSchoolHours")) AndAlso CDec(reader("PreSchoolHours")) > 0 Then
                .Item("PreschoolIndicator") = "Inhouse"
                .Item("PreschoolHours") = ReturnHourAsString(reader("PreschoolHours"))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Cuts the span from arrival to departure into contiguous sessions moving forward from
    ''' arrival, and returns the rows in time order.
    ''' </summary>
    Public Overridable Function GetSessions(ByVal reader As DataRow, ByVal typeOfCare As String) As ArrayList
        Dim SessArray As New ArrayList
        Dim SessType As String
        Dim SessDir As Date, SessDep As Date
        Dim remainingDuration As TimeSpan
        Dim DayDuration As TimeSpan
        Dim FeeToCharge As Decimal
        Dim FeeToApportion As Decimal
        Dim curHoursNum As Decimal
        Dim MaxSessDuration As Decimal
        Dim SessStart As Date
        Dim SessionNum As Integer


        SessType = reader("SessionType").ToString
        ' Must run before the loop, which reads the names and caps it sets.
        SetSessionTypes(SessType)

        ' AdditionalAbsenceReason is read only for these types; for any other type it is cleared.
        If SessType = "Hrs Additional Absence" OrElse SessType = "Pupil Free Day Add Absence" OrElse SessType = "Pupil Free Day Add Abs" Then
            AdditionalAbsenceReason = reader("AbsComments").ToString
        Else
            AdditionalAbsenceReason = Nothing
        End If

        ' Both ends keep only hour and minute, placed on the TransDate day. For Nanny, an Arrival
        ' date earlier than the Departure date moves departure to the day after TransDate.
        If clsCentreDetails.CentreType = TypeOfCentre.Nanny Then
            SessDir = New Date(CDate(reader("TransDate")).Year, CDate(reader("TransDate")).Month, CDate(reader("TransDate")).Day, CDate(reader("Arrival")).Hour, CDate(reader("Arrival")).Minute, 0)
            SessDep = New Date(CDate(reader("TransDate")).Year, CDate(reader("TransDate")).Month, CDate(reader("TransDate")).Day, CDate(reader("Departure")).Hour, CDate(reader("Departure")).Minute, 0)
            If CDate(reader("Arrival")).Date < CDate(reader("Departure")).Date Then
                Dim NextDay As Date = DateAdd(DateInterval.Day, 1, CDate(reader("TransDate")))
                SessDep = New Date(NextDay.Year, NextDay.Month, NextDay.Day, CDate(reader("Departure")).Hour, CDate(reader("Departure")).Minute, 0)
            End If
        Else
            ' Both times land on TransDate, so a departure earlier than arrival gives a negative
            ' span and an empty list.
            SessDir = New Date(CDate(reader("TransDate")).Year, CDate(reader("TransDate")).Month, CDate(reader("TransDate")).Day, CDate(reader("Arrival")).Hour, CDate(reader("Arrival")).Minute, 0)
            SessDep = New Date(CDate(reader("TransDate")).Year, CDate(reader("TransDate")).Month, CDate(reader("TransDate")).Day, CDate(reader("Departure")).Hour, CDate(reader("Departure")).Minute, 0)
        End If

        remainingDuration = SessDep.Subtract(SessDir)
        ' DayDuration keeps the full span as the fee denominator while remainingDuration counts
        ' down.
        DayDuration = remainingDuration
        FeeToCharge = DecCheck(reader("Amount"))
        ' FeeToApportion tracks the fee not yet handed out, so the last session absorbs rounding.
        FeeToApportion = FeeToCharge
        If Not IsDBNull(reader("AttendedHours")) Then
            curHoursNum = CDec(reader("AttendedHours"))
        Else
            curHoursNum = CDec(reader("Hours"))
        End If
        SessionNum = 0
        SessStart = SessDir
        ' The loop only ends if every cap is above zero; a zero cap leaves remainingDuration unchanged.
        While remainingDuration.TotalMinutes > 0
            SessionNum += 1
            Dim SessRow As DataRow
            Dim SessHr As TimeSpan
            SessRow = mAttendanceDataSet.Tables("CCMSSessions").NewRow

            ' Uncapped, this span from the current start to departure equals remainingDuration.
            SessHr = SessDep.Subtract(SessStart)


            With SessRow
                If SessionNum = 1 Then
                    .Item("SessionType") = SessionTypeNormal
                    MaxSessDuration = NormalHourPart
                Else
                    .Item("SessionType") = SessionTypeAddl
                    MaxSessDuration = AddHourPart
                End If
                ' For ASC "Hrs", 14:00 to 19:00 is 5 hours. Session 1 is capped at 3.5
                ' (14:00-17:30), and session 2 takes the remaining 1.5 under the 8.5 cap
                ' (17:30-19:00).
                If SessHr.TotalHours > MaxSessDuration Then
                    SessHr = TimeSpan.FromHours(MaxSessDuration)
                End If
                .Item("SessionStartTime") = SessStart
                .Item("SessionEndTime") = SessStart.Add(SessHr)
                .Item("SessionHours") = ReturnHourAsString(SessHr)
                .Item("SessionHoursNum") = SessHr.TotalHours

                ' Absence types record zero attended hours and carry the reason; all other types
                ' report the session length as attended.
                If SessType = "Pupil Free Day Absence" OrElse SessType = "Pupil Free Day Add Abs" OrElse SessType = "Pupil Free Day Add Absence" OrElse SessType = "Hrs Absence" OrElse SessType = "Hrs Additional Absence" OrElse SessType = "Cessation of Care" Then
                    .Item("AttendedHours") = "000:00"
                    .Item("AdditionalAbsenceReason") = AdditionalAbsenceReason
                Else
                    .Item("AttendedHours") = .Item("SessionHours")
                End If
                ' The next session starts where this one ended, keeping sessions contiguous.
                SessStart = CDate(.Item("SessionEndTime"))

                remainingDuration = remainingDuration.Subtract(SessHr)
                ' While time remains, the fee is split by minutes and rounded to cents with
                ' Math.Round's default banker's rounding. The final session takes the remainder so
                ' the parts sum to Amount. A fee of 50 over the 5-hour example gives 50/300*210 =
                ' 35.00, then 15.
                If remainingDuration.TotalMinutes > 0 Then
                    .Item("FeeCharged") = Math.Round(CDbl(FeeToCharge) / DayDuration.TotalMinutes * SessHr.TotalMinutes, 2)
                    FeeToApportion = FeeToApportion - .Item("FeeCharged")
                Else
                    .Item("FeeCharged") = FeeToApportion
                    FeeToApportion = FeeToApportion - .Item("FeeCharged")
                End If
                If Not IsDBNull(reader("ISCaseId")) Then
                    .Item("ISCaseId") = reader("ISCaseId")
                End If
                ' Called last so TimeIn1 and TimeOut1 copy the final start and end.
                SetAdditionalFields(reader, SessRow)
            End With

            SessArray.Add(SessRow)

        End While
        For Each row As DataRow In SessArray

        Next
        Return SessArray
    End Function
End Class
