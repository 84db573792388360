' Sends one child's weekly attendance to the CCMS attendance web service as a CreateAttendances
' request. Each function sets up a SOAP client with a username token, a policy, the module URL and
' proxy settings. It then fills one NewAttendance from the caller's fee and hour figures and adds
' one Session for each matching Transactions row read through OleDb. Both functions depend on
' module state: gblFaCSIA_URL, gblSourceSystemCode, gblConnectionString and the clsCentreDetails
' credentials. Both write the session count to MessageText. Attendances_Create turns the reply
' into a status string, while Attendances_Send returns the reply object itself and reports
' failures in a message box.
Imports System
Imports System.Reflection
Imports System.IO.File
Imports System.XML
Imports System.XML.XPath
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports KM.Common.Entity
Imports KM.Common

Partial Module modCCMS

#Region "CCMS Attendance Interface"

    ''' <summary>
    ''' Returns one of four texts. It is "OK" when nothing failed, or the header ReturnMessage when
    ''' the header ReturnCode is above zero. It is "Session Error -" plus a received attendance's
    ''' message when that entry failed, or "Transmission Error - " plus the exception message when
    ''' the call throws. A database error while reading sessions is not caught here, so it leaves
    ''' the function as an exception.
    ''' </summary>
    Public Function Attendances_Create(ByVal CCBApprovalID As String, ByVal FaCSIAEnrolmentID As String, _
                                   ByVal ServiceProviderAttendanceReference As String, ByVal ServiceProviderAttendanceBatchNumber As String, _
                                   ByVal WeekEnding As String, ByVal FeeForChargedStandardHours As Decimal, _
                                   ByVal FeeForAllChargedHours As Decimal, ByVal TotalFee As Decimal, _
                                   ByVal ChargedStandardHours As String, ByVal IncreaseEntitlementReason As String, _
                                   ByVal IncreaseEligibleHoursReason As String, _
                                   ByVal NumberofAbsences As Integer, _
                                   ByVal ClaimedPeriodsof24HourCare As Integer, ByVal ChargedJFAStandardHours As String, _
                                   ByVal FeeforChargedJFAStandardHours As Decimal, ByVal FeeForAllChargedJFAHours As Decimal, _
                                   ByVal ClaimedMultipleChildCount As Integer, ByVal NominatedHours As String, _
                                   ByVal ChildID As Long, ByVal FamilyID As Long, ByVal YearWeek As String, ByVal TOC As Integer) As String

        ' The policy carries only a UsernameOverTransportAssertion, so the username token is the
        ' credential and the transport carries it.
        Dim Policy As Microsoft.Web.Services3.Design.Policy
        Dim UsernameAssertion As Microsoft.Web.Services3.Design.UsernameOverTransportAssertion
        Dim [Interface] As EVNEFEN.CCMSAttendanceInterface.FaCSIAAttendanceInterface
        Dim NewAttendance() As EVNEFEN.CCMSAttendanceInterface.NewAttendance
        Dim CreateAttendances_Input As EVNEFEN.CCMSAttendanceInterface.CreateAttendances_Input
        Dim CreateAttendances_Output As EVNEFEN.CCMSAttendanceInterface.CreateAttendances_Output
        Dim SoapUsernameToken As Microsoft.Web.Services3.Security.Tokens.UsernameToken
        Dim objcommand As OleDbCommand = Nothing
        Dim reader As OleDbDataReader = Nothing
        Dim Session As Integer
        Dim Results As String

        'Create policy 
        Policy = New Microsoft.Web.Services3.Design.Policy()
        'Create Username assertion and add to Policy 
        UsernameAssertion = New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion()
        ' The assertion must be in the policy before SetPolicy applies the policy to the client
        ' further down.
        Policy.Assertions.Add(UsernameAssertion)
        'Create Interface
        [Interface] = New EVNEFEN.CCMSAttendanceInterface.FaCSIAAttendanceInterface

        'Create Objects
        CreateAttendances_Input = New EVNEFEN.CCMSAttendanceInterface.CreateAttendances_Input()
        ' This object is replaced by the service reply; it only matters if the call never returns.
        CreateAttendances_Output = New EVNEFEN.CCMSAttendanceInterface.CreateAttendances_Output()
        'Create username token
        SoapUsernameToken = New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)

        'Bind to Web Service 
        [Interface].Url = gblFaCSIA_URL
        'Set Username and password
        [Interface].SetClientCredential(SoapUsernameToken)
        'Set Policy 
        [Interface].SetPolicy(Policy)
        'Set Proxy details if required
        SetProxy([Interface])

        'Create transaction ID for Service Provider
        CreateAttendances_Input.TransactionId = Guid.NewGuid.ToString

        'Populate with Header Details
        CreateAttendances_Input.SourceSystemCode = gblSourceSystemCode

        ' Erase followed by ReDim (0) leaves exactly one element, so every request carries a
        ' single attendance for one enrolment and week.
        Erase NewAttendance
        ReDim NewAttendance(0)
        NewAttendance(0) = New EVNEFEN.CCMSAttendanceInterface.NewAttendance()
        With NewAttendance(0)
            'Populate with Body Details
            .CCBApprovalId = CCBApprovalID
            .FaCSIAEnrolmentId = FaCSIAEnrolmentID
            ' The caller's stored reference is sent, so sending the same week again reuses it. A
            ' new GUID is used only when no reference is supplied.
            .ServiceProviderAttendanceReference = If(String.IsNullOrEmpty(ServiceProviderAttendanceReference), Guid.NewGuid.ToString, ServiceProviderAttendanceReference)
            .WeekEnding = WeekEnding
            ' Each ...Specified flag is set True so the XML serializer writes the matching
            ' value-type field, zeros included.
            .WeekEndingSpecified = True
            .FeeForChargedStandardHours = FeeForChargedStandardHours
            .FeeForChargedStandardHoursSpecified = True
            ' Non-standard fees are always sent as 0 and non-standard hours as "000:00"; only the
            ' standard and JFA standard figures come from the caller.
            .FeeForChargedNonStandardHours = 0
            .FeeForChargedNonStandardHoursSpecified = True
            .FeeForAllChargedHours = FeeForAllChargedHours
            .FeeForAllChargedHoursSpecified = True
            .TotalFee = TotalFee
            .TotalFeeSpecified = True
            .ChargedStandardHours = ChargedStandardHours
            .ChargedNonStandardHours = "000:00"
            .NumberofAbsences = NumberofAbsences
            .ClaimedPeriodsOf24HourCare = ClaimedPeriodsof24HourCare
            .ChargedJFAStandardHours = ChargedJFAStandardHours
            .ChargedJFANonStandardHours = "000:00"
            .FeeForChargedJFAStandardHours = FeeforChargedJFAStandardHours
            .FeeForChargedJFAStandardHoursSpecified = True
            .FeeForChargedJFANonStandardHours = 0
            .FeeForChargedJFANonStandardHoursSpecified = True
            .FeeForAllChargedJFAHours = FeeForAllChargedJFAHours
            .FeeForAllChargedJFAHoursSpecified = True
            .ClaimedMultipleChildCount = ClaimedMultipleChildCount
            .IncreaseEligibleHoursReason = IncreaseEligibleHoursReason
            .IncreaseEntitlementReason = IncreaseEntitlementReason
            'Populate with Session Details
            objcommand = New System.Data.OleDb.OleDbCommand
            ' Try/Finally without Catch closes the reader and connection on every path, but lets a
            ' query or conversion error propagate to the caller.
            Try
            With objcommand
                .Connection = New OleDb.OleDbConnection(gblConnectionString)
                .Connection.Open()
                .CommandType = CommandType.Text
                ' Selects this child's rows for the YearWeek, TOC and enrolment with EntryType 2.
                ' OleDb fills the ? markers by position, so YearWeek must be added before
                ' EnrolmentID.
                .CommandText = " Select * from Transactions " & _
                               " Where ChildID = " & ChildID & " And YearWeek = ?" & _
                               " AND Transactions.ChildID = " & ChildID & _
                               " AND Transactions.TOC = " & TOC & _
                               " And Transactions.EnrolmentID = ?" & _
                               " And EntryType = 2 "
                ' A Nothing argument becomes an empty string, so the query then looks for rows
                ' whose value is empty.
                .Parameters.AddWithValue("YearWeek", If(YearWeek, ""))
                .Parameters.AddWithValue("EnrolmentID", If(FaCSIAEnrolmentID, ""))
                reader = .ExecuteReader
            End With
            ' Session is both the count of rows read and the index of the next slot in
            ' ListOfSessions.
            Session = 0
            Do While reader.Read
                ' The array grows by one element per row. When no row matches, ListOfSessions is
                ' never assigned here and the attendance goes out without sessions.
                ReDim Preserve .ListOfSessions(Session)
                .ListOfSessions(Session) = New EVNEFEN.CCMSAttendanceInterface.Session
                With .ListOfSessions(Session)
                    ' Three cases are handled. Absent and counted becomes "Hrs Absence" with an
                    ' empty reason. Absent and not counted becomes "Hrs Additional Absence" with a
                    ' looked-up reason. Present becomes "Hrs" with AttendedHours taken from Hours.
                    ' Absent rows still get SessionHours from Hours.
                    If BoolCheck(reader("Absent")) = True Then
                        .AttendedHours = "000:00"
                        If BoolCheck(reader("AbsCounted")) = True Then
                            .SessionType = "Hrs Absence"
                            .AdditionalAbsenceReason = ""
                        Else
                            .SessionType = "Hrs Additional Absence"
                            ' The reason text is the Name column of the Classifications row whose
                            ' ID equals the row's AbsencesID after NumCheck.
                            Dim AbsRsn As String = GetData("Name", "Classifications", "ID = " & NumCheck(reader("AbsencesID")))
                            .AdditionalAbsenceReason = AbsRsn
                        End If
                    Else
                        .AttendedHours = modLibrary.ReturnHourAsString(reader("Hours"))
                        .SessionType = "Hrs"
                    End If
                    ' The JET column decides the JFASession flag, "Y" when true and "N" otherwise.
                    If BoolCheck(reader("JET")) = True Then
                        .JFASession = "Y"
                    Else
                        .JFASession = "N"
                    End If
                    ' Amount is assigned straight from the reader and relies on implicit
                    ' conversion to the field's type.
                    .FeeCharged = reader("Amount")
                    .MoreThanFour = "N"
                    ' Unlike the attendance reference, each session gets a new GUID on every send,
                    ' so resending the same week produces new session references.
                    .ServiceProviderSessionReference = Guid.NewGuid.ToString
                    .SessionDate = reader("TransDate")
                    ' Start and end are built as text: TransDate, one space, then Arrival or
                    ' Departure, each converted with the default string conversion. TimeIn1 and
                    ' TimeOut1 repeat the same values, so each session has exactly one in/out
                    ' pair.
                    .SessionStartTime = reader("TransDate") & " " & reader("Arrival")
                    .SessionEndTime = reader("TransDate") & " " & reader("Departure")
                    .SessionHours = modLibrary.ReturnHourAsString(reader("Hours"))
                    ' Start24HrCarePeriod is empty and MoreThanFour is "N" for every session.
                    .Start24HrCarePeriod = ""
                    .TimeIn1 = reader("TransDate") & " " & reader("Arrival")
                    .TimeOut1 = reader("TransDate") & " " & reader("Departure")
                End With
                Session = Session + 1
            Loop
            ' For example, three matching rows set MessageText to "Number Of Sessions: (3)".
            MessageText = "Number Of Sessions: (" & CStr(Session) & ")"
            Finally
                If reader IsNot Nothing Then reader.Close()
                ' objcommand was created before the Try, so only its Connection needs the null
                ' check.
                If objcommand.Connection IsNot Nothing Then objcommand.Connection.Close()
            End Try
            objcommand = Nothing
        End With
        ' The array is attached only after the session loop has filled its single element.
        CreateAttendances_Input.ListOfNewAttendances = NewAttendance
        ' "OK" stands unless the reply or an exception overwrites it below.
        Results = "OK"
        'Web Method 
        'Try catch as the server maybe not available
        Try
            CreateAttendances_Output = [Interface].CreateAttendances(CreateAttendances_Input)
            ' A header ReturnCode above zero marks a failed request, and its message becomes the
            ' result.
            If CreateAttendances_Output.ReturnCode > 0 Then
                Results = CreateAttendances_Output.ReturnMessage.ToString
            End If

            Dim j As Integer = 0
            ' If the reply has no ListOfReceivedAttendances, the loop is skipped and the header
            ' result stands.
            Do While CreateAttendances_Output.ListOfReceivedAttendances IsNot Nothing AndAlso j <= CreateAttendances_Output.ListOfReceivedAttendances.Length - 1
                ' Every failing entry overwrites Results, so the last failing entry wins and
                ' replaces any header message. For example, if the header code and entry 1's code
                ' are both above zero, the result is entry 1's "Session Error -" text.
                If CreateAttendances_Output.ListOfReceivedAttendances(j).ReturnCode > 0 Then
                    Results = "Session Error -" & CreateAttendances_Output.ListOfReceivedAttendances(j).ReturnMessage.ToString
                End If
                j = j + 1
            Loop

        Catch ex As Exception
            ' Any exception from the call becomes the returned text instead of propagating.
            Results = "Transmission Error - " & ex.Message
        End Try
        Return Results
    End Function
    ''' <summary>
    ''' Builds exactly the same request as Attendances_Create but returns the service reply object.
    ''' When the call fails, it shows a message box and returns the empty output object created
    ''' before the call.
    ''' </summary>
    Public Function Attendances_Send(ByVal CCBApprovalID As String, ByVal FaCSIAEnrolmentID As String, _
                                   ByVal ServiceProviderAttendanceReference As String, ByVal ServiceProviderAttendanceBatchNumber As String, _
                                   ByVal WeekEnding As String, ByVal FeeForChargedStandardHours As Decimal, _
                                   ByVal FeeForAllChargedHours As Decimal, ByVal TotalFee As Decimal, _
                                   ByVal ChargedStandardHours As String, ByVal IncreaseEntitlementReason As String, _
                                   ByVal IncreaseEligibleHoursReason As String, _
                                   ByVal NumberofAbsences As Integer, _
                                   ByVal ClaimedPeriodsof24HourCare As Integer, ByVal ChargedJFAStandardHours As String, _
                                   ByVal FeeforChargedJFAStandardHours As Decimal, ByVal FeeForAllChargedJFAHours As Decimal, _
                                   ByVal ClaimedMultipleChildCount As Integer, ByVal NominatedHours As String, _
                                   ByVal ChildID As Long, ByVal FamilyID As Long, ByVal YearWeek As String, ByVal TOC As Integer) As EVNEFEN.CCMSAttendanceInterface.CreateAttendances_Output

        Dim Policy As Microsoft.Web.Services3.Design.Policy
        Dim UsernameAssertion As Microsoft.Web.Services3.Design.UsernameOverTransportAssertion
        Dim [Interface] As EVNEFEN.CCMSAttendanceInterface.FaCSIAAttendanceInterface
        Dim NewAttendance() As EVNEFEN.CCMSAttendanceInterface.NewAttendance
        Dim CreateAttendances_Input As EVNEFEN.CCMSAttendanceInterface.CreateAttendances_Input
        Dim CreateAttendances_Output As EVNEFEN.CCMSAttendanceInterface.CreateAttendances_Output
        Dim SoapUsernameToken As Microsoft.Web.Services3.Security.Tokens.UsernameToken
        Dim objcommand As OleDbCommand = Nothing
        Dim reader As OleDbDataReader = Nothing
        Dim Session As Integer

        'Create policy 
        Policy = New Microsoft.Web.Services3.Design.Policy()
        'Create Username assertion and add to Policy 
        UsernameAssertion = New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion()
        Policy.Assertions.Add(UsernameAssertion)
        'Create Interface
        [Interface] = New EVNEFEN.CCMSAttendanceInterface.FaCSIAAttendanceInterface

        'Create Objects
        CreateAttendances_Input = New EVNEFEN.CCMSAttendanceInterface.CreateAttendances_Input()
        ' This empty object is what the caller receives if the web call throws.
        CreateAttendances_Output = New EVNEFEN.CCMSAttendanceInterface.CreateAttendances_Output()
        'Create username token
        SoapUsernameToken = New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)

        'Bind to Web Service 
        [Interface].Url = gblFaCSIA_URL
        'Set Username and password
        [Interface].SetClientCredential(SoapUsernameToken)
        'Set Policy 
        [Interface].SetPolicy(Policy)
        'Set Proxy details if required
        SetProxy([Interface])

        'Create transaction ID for Service Provider
        CreateAttendances_Input.TransactionId = Guid.NewGuid.ToString

        'Populate with Header Details
        CreateAttendances_Input.SourceSystemCode = gblSourceSystemCode

        ' From here the request building and the Transactions query match Attendances_Create, so a
        ' change to a field or to the query belongs in both functions.
        Erase NewAttendance
        ReDim NewAttendance(0)
        NewAttendance(0) = New EVNEFEN.CCMSAttendanceInterface.NewAttendance()
        With NewAttendance(0)
            'Populate with Body Details
            .CCBApprovalId = CCBApprovalID
            .FaCSIAEnrolmentId = FaCSIAEnrolmentID
            .ServiceProviderAttendanceReference = If(String.IsNullOrEmpty(ServiceProviderAttendanceReference), Guid.NewGuid.ToString, ServiceProviderAttendanceReference)
            .WeekEnding = WeekEnding
            .WeekEndingSpecified = True
            .FeeForChargedStandardHours = FeeForChargedStandardHours
            .FeeForChargedStandardHoursSpecified = True
            .FeeForChargedNonStandardHours = 0
            .FeeForChargedNonStandardHoursSpecified = True
            .FeeForAllChargedHours = FeeForAllChargedHours
            .FeeForAllChargedHoursSpecified = True
            .TotalFee = TotalFee
            .TotalFeeSpecified = True
            .ChargedStandardHours = ChargedStandardHours
            .ChargedNonStandardHours = "000:00"
            .NumberofAbsences = NumberofAbsences
            .ClaimedPeriodsOf24HourCare = ClaimedPeriodsof24HourCare
            .ChargedJFAStandardHours = ChargedJFAStandardHours
            .ChargedJFANonStandardHours = "000:00"
            .FeeForChargedJFAStandardHours = FeeforChargedJFAStandardHours
            .FeeForChargedJFAStandardHoursSpecified = True
            .FeeForChargedJFANonStandardHours = 0
            .FeeForChargedJFANonStandardHoursSpecified = True
            .FeeForAllChargedJFAHours = FeeForAllChargedJFAHours
            .FeeForAllChargedJFAHoursSpecified = True
            .ClaimedMultipleChildCount = ClaimedMultipleChildCount
            .IncreaseEligibleHoursReason = IncreaseEligibleHoursReason
            .IncreaseEntitlementReason = IncreaseEntitlementReason
            'Populate with Session Details
            objcommand = New System.Data.OleDb.OleDbCommand
            Try
            With objcommand
                .Connection = New OleDb.OleDbConnection(gblConnectionString)
                .Connection.Open()
                .CommandType = CommandType.Text
                ' The query and parameter order follow the same rules as in Attendances_Create:
                ' the positional ? markers take YearWeek first, then EnrolmentID.
                .CommandText = " Select * from Transactions " & _
                               " Where ChildID = " & ChildID & " And YearWeek = ?" & _
                               " AND Transactions.ChildID = " & ChildID & _
                               " AND Transactions.TOC = " & TOC & _
                               " And Transactions.EnrolmentID = ?" & _
                               " And EntryType = 2 "
                .Parameters.AddWithValue("YearWeek", If(YearWeek, ""))
                .Parameters.AddWithValue("EnrolmentID", If(FaCSIAEnrolmentID, ""))
                reader = .ExecuteReader
            End With
            Session = 0
            Do While reader.Read
                ' One Session is added per row; with no rows, ListOfSessions is not assigned.
                ReDim Preserve .ListOfSessions(Session)
                .ListOfSessions(Session) = New EVNEFEN.CCMSAttendanceInterface.Session
                With .ListOfSessions(Session)
                    If BoolCheck(reader("Absent")) = True Then
                        .AttendedHours = "000:00"
                        If BoolCheck(reader("AbsCounted")) = True Then
                            .SessionType = "Hrs Absence"
                            .AdditionalAbsenceReason = ""
                        Else
                            .SessionType = "Hrs Additional Absence"
                            Dim AbsRsn As String = GetData("Name", "Classifications", "ID = " & NumCheck(reader("AbsencesID")))
                            .AdditionalAbsenceReason = AbsRsn
                        End If
                    Else
                        .AttendedHours = modLibrary.ReturnHourAsString(reader("Hours"))
                        .SessionType = "Hrs"
                    End If
                    If BoolCheck(reader("JET")) = True Then
                        .JFASession = "Y"
                    Else
                        .JFASession = "N"
                    End If
                    .FeeCharged = reader("Amount")
                    .MoreThanFour = "N"
                    ' A fresh GUID is used per session on each send.
                    .ServiceProviderSessionReference = Guid.NewGuid.ToString
                    .SessionDate = reader("TransDate")
                    .SessionStartTime = reader("TransDate") & " " & reader("Arrival")
                    .SessionEndTime = reader("TransDate") & " " & reader("Departure")
                    .SessionHours = modLibrary.ReturnHourAsString(reader("Hours"))
                    .Start24HrCarePeriod = ""
                    .TimeIn1 = reader("TransDate") & " " & reader("Arrival")
                    .TimeOut1 = reader("TransDate") & " " & reader("Departure")
                End With
                Session = Session + 1
            Loop
            ' MessageText gets the session count, exactly as in Attendances_Create.
            MessageText = "Number Of Sessions: (" & CStr(Session) & ")"
            Finally
                If reader IsNot Nothing Then reader.Close()
                If objcommand.Connection IsNot Nothing Then objcommand.Connection.Close()
            End Try
            objcommand = Nothing
        End With
        CreateAttendances_Input.ListOfNewAttendances = NewAttendance

        'Web Method 
        'Try catch as the server maybe not available
        Try
            ' The reply replaces the empty output object only when the call returns normally.
            CreateAttendances_Output = [Interface].CreateAttendances(CreateAttendances_Input)
            ' Dispose runs only after a successful call; it is skipped when the call throws.
            [Interface].Dispose()
        Catch ex As Exception
            ' The failure is shown in a modal message box rather than returned, so this path needs
            ' an interactive user interface.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Error with Transmission of Attendance")
        End Try
        ' Callers must inspect ReturnCode and ListOfReceivedAttendances on this object themselves,
        ' since no status string is produced here.
        Return CreateAttendances_Output
    End Function

#End Region

End Module
