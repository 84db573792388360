''' <summary>
''' Splits one attendance row into consecutive rows of the "CCMSSessions" table in the supplied
''' DataSet. Each row is marked as normal or additional time, and the source row's fee is shared
''' among them. The constructor sets the inherited hour limits and the care type. GetSessions calls
''' SetSessionTypes first, then walks from arrival to departure on the transaction date, cutting
''' pieces at 07:00, at 18:30 and at the hour allowances. Each piece goes through
''' SetAdditionalFields before the list is returned.
''' </summary>
Public Class SessionCreatorFDC
	Inherits SessionCreator
	
	''' <summary>
	''' The dataset is kept because every session row is created from its "CCMSSessions" table, so
	''' that table must exist before GetSessions runs.
	''' </summary>
	Public Sub New(ds as DataSet)
		
        NormalHrs = 10
        AdditionalHrs = 12

        MaxNormalHrs = 12
        AbsHrs = 10
        AdditionalAbsHrs = 12
		TypeOfCare = "FDC"
		mAttendanceDataSet = ds 
	End Sub


	Public Overrides Function GetSessions(reader As DataRow, typeOfCare As String) As ArrayList
		
		Dim sessions As New ArrayList
		Dim sessionType As String
		sessionType = reader("SessionType").ToString
		
		SetSessionTypes(sessionType)
		' The absence reason is read only for the additional-absence session types; for any other type it is cleared.
		If sessionType.Equals("Std Hrs Additional Absence") Or sessionType.Equals("Std Hrs 24 Hr Care Add Abs")
			AdditionalAbsenceReason = reader("AbsComments").ToString
		Else
			AdditionalAbsenceReason = Nothing
		End If
		
		' The date comes only from TransDate, and only the hour and minute come from Arrival and
		' Departure, so seconds are dropped. A departure at or before arrival gives a span of zero
		' or less, the loop never runs, and an empty list is returned.
		Dim arrival As DateTime = New DateTime(CDate(reader("TransDate")).Year, CDate(reader("TransDate")).Month, _
		                                       CDate(reader("TransDate")).Day, CDate(reader("Arrival")).Hour, CDate(reader("Arrival")).Minute, 0)
		Dim departure As DateTime = New DateTime(CDate(reader("TransDate")).Year, CDate(reader("TransDate")).Month, _
		                                       CDate(reader("TransDate")).Day, CDate(reader("Departure")).Hour, CDate(reader("Departure")).Minute, 0)
		Dim sessionTimeSpan As TimeSpan = departure.Subtract(arrival)
		Dim daysTotalHours As TimeSpan = sessionTimeSpan
		Dim hoursRemain As Decimal
		Dim fee As Decimal = reader("Amount")
        ' feeRemain tracks the part of the fee not yet given to earlier pieces.
        Dim feeRemain As Decimal = fee

		Dim attendedHours As Decimal
		If Not IsDBNull(reader("AttendedHours")) Then
			attendedHours = reader("AttendedHours")
		Else
			attendedHours = reader("Hours")
		End If
		Dim sessionCount As Integer = 0

		' A DateTime tick is 100 ns, so 7 * 36,000,000,000 ticks is 07:00 and 666,000,000,000
		' ticks is 18:30. Only their TimeOfDay is used.
		Dim startOfNormalTime As DateTime = New DateTime(7 * 36000000000)
		Dim endOfNormalTime As DateTime = New DateTime(666000000000)
		Dim thisSessionStartTime As DateTime = arrival
		Dim thisSessionEndTime As DateTime = departure
		' The normal-hour allowance left for the day. Every piece's length is taken from it,
		' additional pieces included.
		Dim hoursRemainDec As Decimal = NormalHourPart
        Dim additionalFlag As Boolean = False
	
		    	
    	While sessionTimeSpan.TotalMinutes > 0
			sessionCount += 1
			' Split The Session If Required. 
			' Assign Additional Time Periods to Avoid confusion
			'	Weekday 18:30 -- 23:59:59 -> AddHrs
			'	Weekday midnight to 7:00 -> AddHrs
			'	Weekends -> AddHrs  
			
			Dim session As DataRow = mAttendanceDataSet.Tables("CCMSSessions").NewRow
			' By default a piece runs to departure, and the branches below shorten it.
			' thisSessionEndTime is never changed, so it always equals departure.
			Dim sessionLength As TimeSpan = departure.Subtract(thisSessionStartTime)
			
            With session
                additionalFlag = False
                ' Weekend pieces are additional and run to departure, limited only by the
                ' AddHourPart cap below.
                If thisSessionStartTime.DayOfWeek = DayOfWeek.Saturday Or thisSessionStartTime.DayOfWeek = DayOfWeek.Sunday
                    additionalFlag = true
                    hoursRemain = AddHourPart
                ElseIf (thisSessionStartTime.TimeOfDay < startOfNormalTime.TimeOfDay) Then

                    .Item("SessionType") = SessionTypeAddl
                    hoursRemain = AddHourPart
                    additionalFlag = true
                    ' A piece starting before 07:00 ends at 07:00. For example, an arrival at
                    ' 06:00 gives a 1 h additional piece.
                    sessionLength = startOfNormalTime.TimeOfDay.Subtract(thisSessionStartTime.TimeOfDay)
                ElseIf thisSessionStartTime.TimeOfDay >= endOfNormalTime.TimeOfDay
                    .Item("SessionType") = SessionTypeAddl
                    hoursRemain = AddHourPart
                    additionalFlag = true
                ElseIf thisSessionEndTime.TimeOfDay > endOfNormalTime.TimeOfDay
                
                    ' A piece that would pass 18:30 is cut there. It is normal only while
                    ' allowance remains, and the next piece, starting at 18:30, takes the branch
                    ' above.
                    sessionLength = endOfNormalTime.TimeOfDay.Subtract(thisSessionStartTime.TimeOfDay)
                    additionalFlag = (hoursRemainDec <= 0)
                ElseIf hoursRemainDec <= 0
                    hoursRemain = AddHourPart
                    additionalFlag = True
                End If

                If additionalFlag = False
                    .Item("SessionType") = SessionTypeNormal
                    hoursRemain = hoursRemainDec
                else
                    .Item("SessionType") = SessionTypeAddl
                    hoursRemain = AddHourPart
                End If


                ' For example, with 2.5 h of allowance a 07:00 to 18:30 piece becomes 07:00 to
                ' 09:30. The allowance then reaches 0, so the next piece is additional.
                If sessionLength.TotalHours > hoursRemain
                    sessionLength = System.TimeSpan.FromHours(CType(hoursRemain, Double))
                End If

                .Item("SessionStartTime") = thisSessionStartTime
                .Item("SessionEndTime") = thisSessionStartTime.Add(sessionLength)
                .Item("SessionHours") = ReturnHourAsString(sessionLength)
                .Item("SessionHoursNum") = sessionLength.TotalHours
                .Item("ISCaseID") = reader("ISCaseID").ToString

                ' Absence types record zero attended hours and carry the reason read earlier.
                If sessionType.Equals("Pupil Free Day Absence") Or sessionType.Equals("Pupil Free Day Add Abs") Or sessionType.Equals("Pupil Free Day Add Absence") _
                    Or sessionType.Equals("Hrs Absence") Or sessionType.Equals("Hrs Additional Absence") _
                    Or sessionType.Equals("Cessation of Care") _
                    Or sessionType.Equals("Std Hrs Additional Absence") Or sessionType.Equals("Std Hrs Absence") _
                    or sessionType.Equals("Std Hrs 24 Hr Care Abs") Or sessionType.Equals("Std Hrs 24 Hr Care Add Abs")
                
                    .Item("AttendedHours") = "000:00"
                    .Item("AdditionalAbsenceReason") = AdditionalAbsenceReason
                Else
                    .Item("AttendedHours") = .Item("SessionHours")
                End If

                thisSessionStartTime = .Item("SessionEndTime")
            
            
                sessionTimeSpan = sessionTimeSpan.Subtract(sessionLength)
                hoursRemainDec = hoursRemainDec - sessionLength.TotalHours
                
                ' The fee is split by minutes and rounded to cents. For example, with a fee of 100
                ' over 600 minutes, a 240-minute piece is charged 40.00. The last piece takes
                ' whatever remains, so the charges always add up to the exact fee.
                If sessionTimeSpan.TotalMinutes > 0
                    .item("FeeCharged") = Math.Round(Convert.ToDouble(fee) / daysTotalHours.TotalMinutes * sessionLength.TotalMinutes, 2)
                    feeRemain = feeRemain - .item("FeeCharged")
                Else
                    .item("FeeCharged") = feeRemain
                    feeRemain = feeRemain - .item("FeeCharged")
                End If
                If Not(IsDBNull(reader("ISCaseId")))
                    .item("ISCaseId") = reader("ISCaseId")
                End If
            End With
			SetAdditionalFields(reader, Session)
			sessions.Add(session)
        End While
        For Each sessn As DataRow In sessions
		Next
        return sessions
    End Function
End Class
