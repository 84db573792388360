''' <summary>
''' Configures SessionCreator for "BSC" with a 2-hour first session and 10-hour later sessions, and
''' replaces GetSessions with a version that cuts backwards from departure. The first session is the
''' end of the stay, finishing at departure, and each later one ends where the previous began. Any
''' time beyond the 2-hour cap therefore lands at the start of the stay. Shared columns are filled
''' inline rather than through SetAdditionalFields.
''' </summary>
Public Class SessionCreatorBSC
    Inherits SessionCreator
    Public Sub New(ByVal ds As DataSet)
        NormalHrs = 2
        AdditionalHrs = 10
        MaxNormalHrs = 12
        AbsHrs = 2
        AdditionalAbsHrs = 2
        TypeOfCare = "BSC"
        mAttendanceDataSet = ds
    End Sub

    ''' <summary>
    ''' Rows come back latest first. Take arrival 06:30 and departure 09:00 (2.5 hours) with a fee
    ''' of 30. Session 1 is capped to 07:00-09:00 with fee 30/150*120 = 24.00, and session 2 is
    ''' 06:30-07:00 with the remaining 6.
    ''' </summary>
    Public Overrides Function GetSessions(ByVal reader As DataRow, ByVal typeOfCare As String) As ArrayList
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
        Dim SessEnd As Date
        Dim SessionNum As Integer

        SessType = reader("SessionType").ToString
        SetSessionTypes(SessType)

        ' Only this type reads a reason here; the Pupil Free Day additional-absence types get
        ' none.
        If SessType = "Hrs Additional Absence" Then
            AdditionalAbsenceReason = reader("AbsComments").ToString
        Else
            AdditionalAbsenceReason = Nothing
        End If

        ' Both times land on TransDate with no next-day handling, so a departure before arrival
        ' yields no sessions.
        SessDir = New Date(CDate(reader("TransDate")).Year, CDate(reader("TransDate")).Month, CDate(reader("TransDate")).Day, CDate(reader("Arrival")).Hour, CDate(reader("Arrival")).Minute, 0)
        SessDep = New Date(CDate(reader("TransDate")).Year, CDate(reader("TransDate")).Month, CDate(reader("TransDate")).Day, CDate(reader("Departure")).Hour, CDate(reader("Departure")).Minute, 0)
        remainingDuration = SessDep.Subtract(SessDir)
        DayDuration = remainingDuration
        FeeToCharge = reader("Amount")
        FeeToApportion = FeeToCharge
        If Not IsDBNull(reader("AttendedHours")) Then
            curHoursNum = reader("AttendedHours")
        Else
            curHoursNum = reader("Hours")
        End If
        SessionNum = 0
        SessStart = SessDir
        ' SessEnd is the moving end point; SessStart stays at arrival throughout.
        SessEnd = SessDep

        While remainingDuration.TotalMinutes > 0
            SessionNum += 1
            Dim SessRow As DataRow
            SessRow = mAttendanceDataSet.Tables("CCMSSessions").NewRow
            Dim SessHr As TimeSpan
            ' With "BSC" the uncapped span runs from arrival to the current end, which equals
            ' remainingDuration. Any other value measures arrival to departure each time.
            If typeOfCare = "BSC" Then
                SessHr = SessEnd.Subtract(SessDir)
            Else
                SessHr = SessDep.Subtract(SessStart)
            End If


            With SessRow
                If SessionNum = 1 Then
                    .Item("SessionType") = SessionTypeNormal
                    MaxSessDuration = NormalHourPart
                Else
                    .Item("SessionType") = SessionTypeAddl
                    MaxSessDuration = AddHourPart
                End If
                If SessHr.TotalHours > MaxSessDuration Then
                    SessHr = TimeSpan.FromHours(MaxSessDuration)
                End If
                ' The session is placed to end at SessEnd and start SessHr earlier.
                .Item("SessionStartTime") = SessEnd.Subtract(SessHr)
                .Item("SessionEndTime") = SessEnd
                .Item("SessionHours") = ReturnHourAsString(SessHr)
                .Item("SessionHoursNum") = SessHr.TotalHours

                If SessType = "Pupil Free Day Absence" OrElse SessType = "Pupil Free Day Add Abs" OrElse SessType = "Pupil Free Day Add Absence" OrElse SessType = "Hrs Absence" OrElse SessType = "Hrs Additional Absence" OrElse SessType = "Cessation of Care" Then
                    .Item("AttendedHours") = "000:00"
                    .Item("AdditionalAbsenceReason") = AdditionalAbsenceReason
                Else
                    .Item("AttendedHours") = .Item("SessionHours")
                End If
                ' Read back from the row so the next session ends where this one began.
                SessEnd = .Item("SessionStartTime")

                remainingDuration = remainingDuration.Subtract(SessHr)
                If (BoolCheck(reader("JET"))) Then
                    .Item("JFASession") = "Y"
                Else
                    .Item("JFASession") = "N"
                End If
                ' Same apportioning as the base class: weighted by minutes, rounded to cents, and
                ' the final session takes the remainder.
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
                ' Same shared columns as SetAdditionalFields, written after the times so TimeIn1
                ' and TimeOut1 copy the final values.
                .Item("MoreThanFour") = "N"
                .Item("ServiceProviderSessionReference") = Guid.NewGuid.ToString
                .Item("SessionDate") = reader("TransDate")
                .Item("Start24HrCarePeriod") = ""
                .Item("TimeIn1") = .Item("SessionStartTime")
                .Item("TimeOut1") = .Item("SessionEndTime")
                If Not IsDBNull(reader("PreSchoolHours")) AndAlso CDec(reader("PreSchoolHours")) > 0 Then
                    .Item("PreschoolIndicator") = "Inhouse"
                    .Item("PreschoolHours") = ReturnHourAsString(reader("PreschoolHours"))
                End If
            End With
            SessArray.Add(SessRow)

        End While
        For Each row As DataRow In SessArray

        Next
        Return SessArray
    End Function


End Class
