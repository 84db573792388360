' Pulls IS case claims, IS innovative solutions cases, IS cases and messages from CCMS through one
' shared API client, and sends IS case claim cancellations. Paged queries reuse one request object
' and change only the page number (100 per page) or, for messages, the start date (30 per page)
' until the last page, an error or an empty page ends the loop. Claims and IS cases are matched to
' existing rows by their keys and then updated or added. Innovation cases are always appended to
' caller-supplied tables and are not saved here. New messages and IS cases are written to the
' database inside this class.
Imports System.Net.Http
Imports CCSServiceProxy.CCMS
Imports CCSServiceProxy.CCMS.Entities.Messages
Imports CCSServiceProxy.CCMS.Entities.Payment

Public Class CCMSv2Operations

    ''' <summary>
    ''' Created once in the constructor and used by every CCMS call below, so all requests share the
    ''' client settings from ServiceProvider.ServiceSettings.
    ''' </summary>
    Private ApiClient As CCSServiceProxy.CCMS.CCMSApiClient

    Public Sub New()

        ' Built from the same ServiceSettings that supply SourceSystemCode and ServiceId to
        ' several requests below, so the client and those request fields come from one
        ' configuration.
        ApiClient = New CCSServiceProxy.CCMS.CCMSApiClient(CCSServiceProxy.ServiceProvider.ServiceSettings)

    End Sub

#Region "The new way to receive IS Case Claims"

    ''' <summary>
    ''' Updates or adds one claim in dt. It looks in memory first, then loads that one claim from
    ''' the database, and creates a new row only if both lookups miss. Existing rows are changed in
    ''' place, so repeated calls for the same claim update one row rather than adding duplicates.
    ''' </summary>
    Private Sub SyncProcessISCaseClaim(dt As DataTable, ISCaseClaim As CCSServiceProxy.CCMS.Entities.ISCaseClaim.ISCaseClaim)

        Dim bNewRecord As Boolean = False
        Dim lRows As DataRow()
        Dim r As DataRow

        ' Looking in dt first means a claim already loaded, or added earlier in this sync, is
        ' reused without another database round trip.
        lRows = dt.Select("ISCaseClaimID = '" & ISCaseClaim.ISCaseClaimId & "'")

        If lRows.Length = 0 Then
            ' Runs only on a miss. The single matching claim is loaded into dt, then the select is
            ' repeated to pick up the loaded row.
            gblDBConnector.FillDataTable(dt, "Select * from ISCaseClaim where ISCaseClaimID = '" & Replace(ISCaseClaim.ISCaseClaimId, "'", "''") & "'")
            lRows = dt.Select("ISCaseClaimID = '" & ISCaseClaim.ISCaseClaimId & "'")
        End If

        ' A new row stays detached while its fields are set and is attached only at the end, once
        ' it is fully populated.
        If lRows.Length = 0 Then
            r = dt.NewRow()
            bNewRecord = True
        Else
            r = lRows(0)
        End If

        r("CCBApprovalID") = ISCaseClaim.ApprovalId
        r("ISCaseID") = ISCaseClaim.ISCaseId
        r("ISCaseClaimID") = ISCaseClaim.ISCaseClaimId
        r("ServiceProviderISCaseClaimReference") = ISCaseClaim.ServiceProviderISCaseClaimReference

        ' Date.MinValue means no week ending was sent. An existing row then keeps its stored
        ' WeekEnding and YearWeek, and a new row leaves both unset.
        If ISCaseClaim.WeekEnding <> Date.MinValue Then
            r("WeekEnding") = ISCaseClaim.WeekEnding
            r("YearWeek") = clsYearWeekDates.getYearWeekNumber(ISCaseClaim.WeekEnding, 0)
        End If
        r("ISPaymentType") = ISCaseClaim.ISPaymentType
        r("ServiceProvision") = ISCaseClaim.ServiceProvision
        r("HoursClaimed") = ISCaseClaim.HoursClaimed
        r("HoursPaid") = ISCaseClaim.HoursPaid
        r("GSTExclusiveAmount") = ISCaseClaim.GSTExclusiveAmount

        ' Unlike WeekEnding, status and both dates are copied every time, so whatever CCMS sends,
        ' including an empty cancel date, overwrites the stored value.
        r("ISCaseClaimStatus") = ISCaseClaim.ISCaseClaimStatus
        r("CreateDate") = ISCaseClaim.CreateDate
        r("CancelDate") = ISCaseClaim.CancelDate


        If bNewRecord Then
            dt.Rows.Add(r)
        End If

    End Sub


    ''' <summary>
    ''' Query ISClaims
    ''' </summary>
    ''' <param name="dt">ISCaseClaim Table Schema Data Table</param>
    ''' <param name="ISCaseID">IS Case ID to receive claims for</param>
    ''' <param name="ISCaseClaimID">IS Case Claim ID to receive</param>
    ''' <param name="WeekEndingDate">Week Ending Date</param>
    ''' <param name="ISClaimStatus">Status of the IS Case Claim</param>
    ''' <param name="UpdatedSince">Only receive Case Claims updated since this Date / Time</param>
    ''' <returns></returns>
    Public Async Function SyncronizeISSClaims(dt As DataTable,
                                      Optional ByVal ISCaseID As String = Nothing,
                                      Optional ByVal ISCaseClaimID As String = Nothing,
                                      Optional ByVal WeekEndingDate As Date = Nothing,
                                      Optional ByVal ISClaimStatus As String = Nothing,
                                      Optional UpdatedSince As Date = Nothing) As Task(Of String)

        ' Builds one query from the optional filters and pages through the results 100 at a time,
        ' passing each claim to SyncProcessISCaseClaim. It returns an empty string when every page
        ' came back OK, otherwise the CCMS message. Claims from pages read before an error stay in
        ' dt.
        Dim requestISClaims As CCSServiceProxy.CCMS.Entities.ISCaseClaim.QueryISCaseClaimInput
        Dim oISCaseClaimResults As CCSServiceProxy.CCMS.Entities.ISCaseClaim.QueryISCaseClaimOutput
        Dim lastPage As Boolean = False
        Dim pageIndex As Integer
        Dim ReturnMessage As String

        ' Build the Request object.
        requestISClaims = New CCSServiceProxy.CCMS.Entities.ISCaseClaim.QueryISCaseClaimInput

        ' Populate the request object.
        requestISClaims.TransactionId = System.Guid.NewGuid().ToString()
        requestISClaims.ISCaseId = ISCaseID
        requestISClaims.ISCaseClaimId = ISCaseClaimID
        ' An omitted Date argument is Nothing, which is Date.MinValue, so the week ending and
        ' updated-since filters are sent only when a real date was given. The string filters are
        ' sent as they are, even when Nothing.
        If WeekEndingDate > Date.MinValue Then
            requestISClaims.WeekEnding = WeekEndingDate
        End If
        requestISClaims.ISCaseClaimStatus = ISClaimStatus

        If UpdatedSince > Date.MinValue Then
            requestISClaims.UpdatedSince = UpdatedSince
        End If

        ' Read first 100 rows of results -- loop until all records have been read.
        pageIndex = 0
        lastPage = False
        ' This value is overwritten inside the loop. pageIndex starts at 0 and is incremented
        ' before each call, so the first request asks for page 1.
        requestISClaims.PageNumber = 1
        requestISClaims.PageSize = 100

        Dim errorMessages = New List(Of String)()

        Do While Not lastPage
            pageIndex += 1
            requestISClaims.PageNumber = pageIndex
            ' The same request object and TransactionId are sent for every page. Only PageNumber
            ' differs between calls.
            oISCaseClaimResults = Await ApiClient.QueryISCaseClaim(requestISClaims)
            If oISCaseClaimResults.ReturnMessage = "OK" Then
                ' Only the exact string "true" ends paging. Any other value keeps requesting the
                ' next page.
                lastPage = oISCaseClaimResults.LastPage = "true"

                For Each iSCaseClaimItem In oISCaseClaimResults.ListOfISCaseClaims.ISCaseClaim
                    ' filter just the week ending we want. 

                    If WeekEndingDate = Date.MinValue OrElse iSCaseClaimItem.WeekEnding = WeekEndingDate.Date Then
                        SyncProcessISCaseClaim(dt, iSCaseClaimItem)
                    End If
                Next
            Else
                ' The first non-OK page sets lastPage and ends the loop, so the list holds at most
                ' one message.
                errorMessages.Add(oISCaseClaimResults.ReturnMessage)
                lastPage = True
            End If
        Loop

        ReturnMessage = String.Join(Environment.NewLine, errorMessages)

        Return ReturnMessage

    End Function
#End Region

    ''' <summary>
    ''' Cancel an existing IS Case Claim
    ''' </summary>
    ''' <param name="ISCaseID">IS Case ID of the ISCaseClaim to cancel</param>
    ''' <param name="ISCaseClaimID">The IS Case Claim ID of the ISCaseClaim to cancel</param>
    ''' <returns>Success if ""</returns>
    Public Async Function CancelISClaim(
        ISCaseID As String,
        ISCaseClaimID As String) As Task(Of String)

        ' Sends a cancellation for one claim, using the centre's approval ID and the logged-in
        ' person's details. It returns an empty string on success, otherwise the CCMS message or
        ' the exception text. The local ISCaseClaim status is changed only after CCMS reports OK.
        Dim cancelISClaimsInput As CCSServiceProxy.CCMS.Entities.ISCaseClaim.CancelISCaseClaimInput
        Dim cancelISClaimsOutput As CCSServiceProxy.CCMS.Entities.ISCaseClaim.CancelISClaimOutput

        cancelISClaimsInput = New CCSServiceProxy.CCMS.Entities.ISCaseClaim.CancelISCaseClaimInput

        cancelISClaimsInput.TransactionId = Guid.NewGuid().ToString()
        ' The source system code comes from ServiceSettings, while the approval and person fields
        ' below come from clsCentreDetails.
        cancelISClaimsInput.SourceSystemCode = CCSServiceProxy.ServiceProvider.ServiceSettings.CCMS_SourceSystemCode

        cancelISClaimsInput.ISCaseClaimCancellation = New CCSServiceProxy.CCMS.Entities.ISCaseClaim.ISCaseClaimCancellation
        cancelISClaimsInput.ISCaseClaimCancellation.ApprovalId = clsCentreDetails.CCSServiceID
        cancelISClaimsInput.ISCaseClaimCancellation.ISCaseId = ISCaseID
        cancelISClaimsInput.ISCaseClaimCancellation.ISCaseClaimId = ISCaseClaimID
        cancelISClaimsInput.ISCaseClaimCancellation.AuthorisedPersonFirstName = clsCentreDetails.KMLoginFirstName
        cancelISClaimsInput.ISCaseClaimCancellation.AuthorisedPersonLastName = clsCentreDetails.KMLoginLastName
        cancelISClaimsInput.ISCaseClaimCancellation.AuthorisedPersonId = clsCentreDetails.CCSLoginPersonnelId

        Try
            cancelISClaimsOutput = Await ApiClient.CancelISCaseClaim(cancelISClaimsInput)

            ' A positive return code is shown to the user here, but processing still falls through
            ' to the ReturnMessage check below. A message that is not "OK" is therefore both shown
            ' and returned.
            If cancelISClaimsOutput.ReturnCode > 0 Then
                MsgBox(cancelISClaimsOutput.ReturnMessage, MsgBoxStyle.OkOnly, "Return Message From CCMS")
            End If
        Catch ex As Exception
            ' A failed call is reported as text rather than rethrown, and the local table is left
            ' untouched.
            Return ex.Message
        End Try


        ' Only the exact "OK" marks the local claim as Cancelled. A rejected cancellation leaves
        ' the stored row unchanged.
        If cancelISClaimsOutput.ReturnMessage.ToString = "OK" Then
            'update IS Case Claim 
            gblDBConnector.ExecuteNonQuery("Update ISCaseClaim Set ISCaseClaimStatus = 'Cancelled' where ISCaseClaimID = '" & Replace(ISCaseClaimID, "'", "''") & "'")
            Return ""
        Else
            Return cancelISClaimsOutput.ReturnMessage
        End If

    End Function

#Region "The successor to Transport Codes"


    ''' <summary>
    ''' Receive Messages from CCMS.
    ''' </summary>
    ''' <param name="startDate">Date/Time of earliest Message that you want to receive.</param>
    ''' <param name="endDate">Date/Time of last Message that you want to receive.</param>
    ''' <remarks></remarks>
    Public Async Function RetrieveMessagesByDate(startDate As Date, endDate As Date) As Task


        ' Fetches messages in a date range, 30 per page. It inserts each message whose MessageId
        ' is not already in CCMSMessages, then shows how many were added.
        Dim request As CCSServiceProxy.CCMS.Entities.Messages.MessagesInput
        Dim response As CCSServiceProxy.CCMS.Entities.Messages.MessagesOutput


        Dim i As Integer
        Dim myC As OleDb.OleDbConnection


        ' Get the input object ready to go.
        request = New CCSServiceProxy.CCMS.Entities.Messages.MessagesInput
        response = New CCSServiceProxy.CCMS.Entities.Messages.MessagesOutput
        request.TransactionId = System.Guid.NewGuid().ToString()
        request.SourceSystemCode = CCSServiceProxy.ServiceProvider.ServiceSettings.CCMS_SourceSystemCode
        request.ApprovalId = CCSServiceProxy.ServiceProvider.ServiceSettings.ServiceId
        ' Because "N" is sent here, the MessageId check below is what stops messages already
        ' stored from being inserted again.
        request.OnlyNewMessages = "N"
        ' This size is also the threshold in NextMessagesPage: a page holding fewer than 30
        ' messages ends the paging loop.
        request.PageSize = 30

        ' If no enddate then use today.
        request.StartDate = startDate
        ' A missing end date becomes Today, which is midnight at the start of the current day.
        If endDate = Date.MinValue Then
            endDate = Today
        End If
        request.EndDate = endDate


        ' Get the response back from CCMS.
        response = Await Me.ApiClient.RetrieveMessages(request)

        ' Create connection to database.
        myC = New OleDb.OleDbConnection(modPublicVars.gblConnectionString)
        ' The connection is opened before the response is checked and is disposed in the Finally
        ' block, whatever the outcome.
        myC.Open()
        Try

        Dim iCount As Integer = 0


        ' Any first response other than "OK" is reported as "No New Messages", including error
        ' responses.
        If response.ReturnMessage.ToString = "OK" Then


            ' The command builder derives the insert command that da.Update uses from this Select,
            ' so it must exist before the first Update call.
            Using da As New OleDb.OleDbDataAdapter("Select * From CCMSMessages", myC)
                Dim cb As New OleDb.OleDbCommandBuilder(da)
                Using myXMLDS As New DataSet("Messages")
                    ' Every stored message is loaded, not just those in the date range, so the
                    ' duplicate check covers the whole table.
                    da.FillSchema(myXMLDS, SchemaType.Source, "CCMSMessages")
                    da.Fill(myXMLDS, "CCMSMessages")
                    Dim orderTable As DataTable = myXMLDS.Tables("CCMSMessages")

                    Try



                        Do
                        For i = 0 To response.ListOfMessages.Message.Count - 1

                            Dim oRow As DataRow
                            Dim CurrentMessage As CCSServiceProxy.CCMS.Entities.Messages.Message

                            CurrentMessage = response.ListOfMessages.Message(i)

                            ' Only save new messages into the database
                            If orderTable.Select("MessageId = '" & CurrentMessage.MessageId & "'").Length = 0 Then

                                'much much faster
                                oRow = orderTable.NewRow
                                oRow("CCBApprovalID") = CurrentMessage.ApprovalId
                                oRow("MessageID") = CurrentMessage.MessageId
                                oRow("Generated") = CurrentMessage.Generated
                                oRow("Source") = CurrentMessage.Source
                                oRow("SourceID") = CurrentMessage.SourceId
                                oRow("Type") = CurrentMessage.Type
                                oRow("DateofEffect") = CurrentMessage.DateOfEffect
                                oRow("Comments") = CurrentMessage.Comments
                                oRow("DateReceived") = Now()
                                orderTable.Rows.Add(oRow)
                                ' Each new message is written as soon as it is added, so rows
                                ' saved before a later exception remain in the database.
                                ' AcceptChanges leaves the row Unchanged, so later Update calls
                                ' send only newer rows.
                                da.Update(myXMLDS, "CCMSMessages")
                                myXMLDS.Tables("CCMSMessages").AcceptChanges()

                                iCount += 1
                            End If

                        Next
                        ' NextMessagesPage changes request.StartDate. The loop stops when it
                        ' returns Nothing or a response other than "OK", and a failing later page
                        ' ends the loop without any message.
                        response = Await NextMessagesPage(request, response)
                        Loop While response IsNot Nothing AndAlso response.ReturnMessage = "OK"
                    Catch ex As Exception
                        ' The error is shown and swallowed. The count message below still reports
                        ' the rows saved up to that point.
                        MsgBox(ex.Message & " " & ex.Source)
                    End Try
                    orderTable.Dispose()
                End Using
            End Using

            MsgBox(iCount & " New Messages have been Received  ", MsgBoxStyle.Information, "Messages")

        Else
            MsgBox("No New Messages ", MsgBoxStyle.Information, "Messages")
        End If
        Finally
            myC.Dispose()
        End Try

    End Function

    ''' <summary>
    ''' A full page may have more after it: the next is asked for from the time of this page's
    ''' last message (those stored are skipped again). Returns Nothing when the page is not full
    ''' or the next would start no later.
    ''' </summary>
    Private Async Function NextMessagesPage(request As MessagesInput, response As MessagesOutput) As Task(Of MessagesOutput)
        ' For example, with PageSize 30: a page of 29 messages returns Nothing. A full page whose
        ' last Generated time equals the current StartDate would fetch the same page again, so it
        ' also stops. An empty page counts as short, and OrElse then skips the call to Last().
        If response.ListOfMessages.Message.Count < request.PageSize OrElse request.StartDate = response.ListOfMessages.Message.Last().Generated Then Return Nothing
        ' The caller's request object is changed in place. EndDate and TransactionId stay the same
        ' for every following page.
        request.StartDate = response.ListOfMessages.Message.Last().Generated
        Return Await Me.ApiClient.RetrieveMessages(request)
    End Function

    ''' <summary>
    ''' Receive Messages from CCMS.
    ''' </summary>
    ''' <param name="TOC">TOC is obselete. Maintained for legacy - not used. Messages are retrieved by date range.</param>
    ''' <remarks></remarks>
    Public Async Function RetrieveMessages(TOC As String) As Task


        ' No StartDate or EndDate is set on the first request. TOC is used only as the message
        ' box caption.
        Dim request As CCSServiceProxy.CCMS.Entities.Messages.MessagesInput
        ' Same flow as RetrieveMessagesByDate, except no start or end date is set on the first
        ' request. NextMessagesPage still sets StartDate for any later pages.
        Dim response As CCSServiceProxy.CCMS.Entities.Messages.MessagesOutput


        Dim i As Integer
        Dim myC As OleDb.OleDbConnection


        ' Get the input object ready to go.
        request = New CCSServiceProxy.CCMS.Entities.Messages.MessagesInput
        response = New CCSServiceProxy.CCMS.Entities.Messages.MessagesOutput
        request.TransactionId = System.Guid.NewGuid().ToString()
        request.SourceSystemCode = CCSServiceProxy.ServiceProvider.ServiceSettings.CCMS_SourceSystemCode
        request.ApprovalId = CCSServiceProxy.ServiceProvider.ServiceSettings.ServiceId
        request.OnlyNewMessages = "N"
        request.PageSize = 30

        ' Get the response back from CCMS.
        response = Await Me.ApiClient.RetrieveMessages(request)

        ' Create connection to database.
        myC = New OleDb.OleDbConnection(modPublicVars.gblConnectionString)
        myC.Open()
        Try

        Dim iCount As Integer = 0


        If response.ReturnMessage.ToString = "OK" Then


            ' Save the message details to database.
            Using da As New OleDb.OleDbDataAdapter("Select * From CCMSMessages ", myC)
                Dim cb As New OleDb.OleDbCommandBuilder(da)
                Using myXMLDS As New DataSet("Messages")
                    da.FillSchema(myXMLDS, SchemaType.Source, "CCMSMessages")
                    da.Fill(myXMLDS, "CCMSMessages")
                    Dim orderTable As DataTable = myXMLDS.Tables("CCMSMessages")

                    ' Cycle through each message.
                    Try
                        Do
                        For i = 0 To response.ListOfMessages.Message.Count - 1

                            Dim oRow As DataRow
                            Dim CurrentMessage As CCSServiceProxy.CCMS.Entities.Messages.Message

                            CurrentMessage = response.ListOfMessages.Message(i)

                            ' Only save new messages into the database
                            If orderTable.Select("MessageId = '" & CurrentMessage.MessageId & "'").Length = 0 Then

                                'much much faster
                                oRow = orderTable.NewRow
                                oRow("CCBApprovalID") = CurrentMessage.ApprovalId
                                oRow("MessageID") = CurrentMessage.MessageId
                                oRow("Generated") = CurrentMessage.Generated
                                oRow("Source") = CurrentMessage.Source
                                oRow("SourceID") = CurrentMessage.SourceId
                                oRow("Type") = CurrentMessage.Type
                                oRow("DateofEffect") = CurrentMessage.DateOfEffect
                                oRow("Comments") = CurrentMessage.Comments
                                oRow("DateReceived") = Now()
                                orderTable.Rows.Add(oRow)
                                da.Update(myXMLDS, "CCMSMessages")
                                myXMLDS.Tables("CCMSMessages").AcceptChanges()

                                iCount += 1
                            End If

                        Next
                        response = Await NextMessagesPage(request, response)
                        Loop While response IsNot Nothing AndAlso response.ReturnMessage = "OK"
                    Catch ex As Exception
                        MsgBox(ex.Message & " " & ex.Source)
                    End Try
                    orderTable.Dispose()
                End Using
            End Using

            ' TOC appears only as this caption and in the one below.
            MsgBox(iCount & " New Messages have been Received  ", MsgBoxStyle.Information, TOC)

        Else
            MsgBox("No New Messages ", MsgBoxStyle.Information, TOC)
        End If
        Finally
            myC.Dispose()
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Sync the ISInnovationCases or create a new one.
    ''' </summary>
    ''' <param name="dtISInnovationCases">ISInnovation Case data table.</param>
    ''' <param name="dtISInnovationCasePayments">ISInnovation Case Payment data table.</param>
    ''' <param name="caseId">Optional value to retrieve a specific case.</param>
    ''' <param name="caseClaimId">Optional value to retrieve a specific case claim.</param>
    ''' <returns>Success/Failure Message</returns>
    Public Async Function SyncronizeISInovationsCases(dtISInnovationCases As DataTable, dtISInnovationCasePayments As DataTable, Optional ByVal UpdatedSince As Date = Nothing, Optional caseId As String = Nothing, Optional caseClaimId As String = Nothing) As Task(Of String)

        ' Holds the ReturnMessage of the last page read, so success returns "OK" here, not an
        ' empty string as in SyncronizeISSClaims. Case and payment rows are always appended, never
        ' matched to existing rows, and nothing is saved to the database in this method.
        Dim ReturnMessage As String = ""
        Dim request As CCSServiceProxy.CCMS.Entities.ISInnovativeSolutions.QueryISInnovativeSolutionsInput
        Dim response As CCSServiceProxy.CCMS.Entities.ISInnovativeSolutions.QueryISInnovativeSolutionsOutput

        Dim lastPage As Boolean
        Dim pageIndex As Integer

        request = New CCSServiceProxy.CCMS.Entities.ISInnovativeSolutions.QueryISInnovativeSolutionsInput

        request.TransactionId = Guid.NewGuid.ToString
        request.SourceSystemCode = CCSServiceProxy.ServiceProvider.ServiceSettings.CCMS_SourceSystemCode
        request.ApprovalId = CCSServiceProxy.ServiceProvider.ServiceSettings.ServiceId

        ' Only claims with the status "Processed" are requested.
        request.CaseClaimStatus = "Processed"

        ' In VB a string compared with Nothing is treated as an empty string, so both Nothing and
        ' "" leave CaseId unset. The same applies to caseClaimId below.
        If caseId <> Nothing Then
            request.CaseId = caseId
        End If

        If caseClaimId <> Nothing Then
            request.CaseClaimId = caseClaimId
        End If

        ' add the new update since if not nothing
        If UpdatedSince > Date.MinValue Then
            request.UpdatedSince = UpdatedSince
        End If

        ' Read next 100 rows of results -- loop until all records have been read.
        pageIndex = 0
        lastPage = False
        request.PageNumber = 1
        request.PageSize = 100

        Do While Not lastPage
            pageIndex += 1
                request.PageNumber = pageIndex

                response = Await ApiClient.QueryISInnovativeSolutions(request)

                ReturnMessage = response.ReturnMessage
                If response.ReturnMessage = "OK" Then
                    ' As with claims, only the exact string "true" ends paging.
                    lastPage = (response.LastPage = "true")

                    For Each cases In response.ListOfISInnovativeSolutionsCaseClaims

                        Dim oRow As DataRow = dtISInnovationCases.NewRow

                        oRow("ApprovedPaymentAmount") = DecCheck(cases.ApprovedPaymentAmount)

                        ' An unset cancel date leaves the column at its default instead of storing
                        ' Date.MinValue. DatePaid below follows the same rule.
                        If cases.CancelDate > Date.MinValue Then
                            oRow("CancelDate") = cases.CancelDate
                        End If

                        oRow("CaseClaimStatus") = cases.CaseClaimStatus
                        oRow("CaseType") = cases.CaseType
                        oRow("CCBApprovalId") = cases.ApprovalId
                        oRow("CreateDate") = cases.CreateDate
                        oRow("InnovationCaseClaimId") = cases.InnovationCaseClaimId
                        oRow("InnovationCaseId") = cases.InnovationCaseId
                        oRow("PaymentType") = cases.PaymentType

                        dtISInnovationCases.Rows.Add(oRow)

                        For Each Pay In cases.ListOfPayments

                            Dim oRow1 As DataRow = dtISInnovationCasePayments.NewRow

                            oRow1("CaseClaimId") = Pay.CaseClaimId
                            oRow1("CaseId") = Pay.CaseId
                            ' The payment's approval ID comes from the centre details, while the
                            ' parent case row uses the ApprovalId sent by CCMS.
                            oRow1("CCBApprovalId") = clsCentreDetails.CCSServiceID
                            oRow1("ClearingNumber") = Pay.ClearingNumber
                            If Pay.DatePaid > Date.MinValue Then
                                oRow1("DatePaid") = Pay.DatePaid
                            End If
                            oRow1("FinancialYear") = Pay.FinancialYear
                            oRow1("GSTExclusiveAmount") = Pay.GSTExclusiveAmount
                            oRow1("GSTInclusiveAmount") = Pay.GSTInclusiveAmount
                            oRow1("InvoiceNumber") = Pay.InvoiceNumber
                            oRow1("OffsetIndicator") = Pay.OffsetIndicator
                            oRow1("OrganisationInvoiceNumber") = Pay.OrganisationInvoiceNumber
                            oRow1("PayeeId") = Pay.PayeeId
                            oRow1("PaymentLineItemId") = Pay.PaymentLineItemId
                            oRow1("PaymentOrRefund") = Pay.PaymentOrRefund
                            oRow1("PaymentType") = Pay.PaymentType
                            oRow1("ProcessingDate") = Pay.ProcessingDate
                            oRow1("RemittanceDescription") = Pay.RemittanceDescription

                            dtISInnovationCasePayments.Rows.Add(oRow1)

                        Next

                    Next
                Else
                    ReturnMessage = response.ReturnMessage
                    lastPage = True
                End If


        Loop
        Return ReturnMessage
    End Function

    ''' <summary>
    ''' Loads all IS cases from CCMS and updates or adds rows in ISCase, ISCasePaymentType and
    ''' ISCaseHours for the current service. It matches rows by enrolment, by payment type and
    ''' period, or by day and payment type within each case, then saves the three tables. It never
    ''' deletes stored rows that are missing from the response.
    ''' </summary>
    Public Async Function SynchroniseISCases() As Task
        Dim response = Await ApiClient.QueryISCases()
        ' A Nothing response or list gives Nothing, which If treats as False. A count of zero is
        ' also False. In either case no table is loaded or saved.
        If response?.ListOfISCases?.Count Then
            ' Only the current service's rows are loaded, with single quotes doubled so the ID
            ' cannot break the SQL literal.
            Dim dtISCase = Vars.gblDBConnector.GetDataTable($"Select * From ISCase Where ServiceId = '{Replace(clsCentreDetails.CCSServiceID, "'", "''")}'")
            Dim dtPaymentTypes = Vars.gblDBConnector.GetDataTable($"Select * From ISCasePaymentType Where ServiceId = '{Replace(clsCentreDetails.CCSServiceID, "'", "''")}' ")
            Dim dtCareHours = Vars.gblDBConnector.GetDataTable($"Select * From ISCaseHours Where ServiceId = '{Replace(clsCentreDetails.CCSServiceID, "'", "''")}'")
            For Each ISCase In response.ListOfISCases
                ' These arrays are taken once per case, so rows added in the loops below are not
                ' in them. A second item with the same key in the same case therefore adds another
                ' row.
                Dim drISCases = dtISCase.Select($"ISCaseID = '{ISCase.ISCaseId}'")
                Dim drSupportHours = dtPaymentTypes.Select($"ISCaseID = '{ISCase.ISCaseId}'")
                Dim drCareHours = dtCareHours.Select($"ISCaseId = '{ISCase.ISCaseId}'")

                For Each enrolment In ISCase.ListOfISEnrolments
                    ' Interpolating the field turns DBNull into an empty string. This comparison
                    ' is ordinal and case-sensitive, unlike the two case-insensitive matches
                    ' below.
                    Dim drISCase = drISCases.FirstOrDefault(Function(r) $"{r("EnrolmentID")}".Equals(enrolment.EnrolmentId))
                    If drISCase Is Nothing Then ' no existing data row, so add a new one                            
                        drISCase = dtISCase.NewRow
                        ' Unlike SyncProcessISCaseClaim, the new row is attached before its fields
                        ' are set.
                        dtISCase.Rows.Add(drISCase)
                    End If

                    drISCase("ISCaseId") = ISCase.ISCaseId
                    drISCase("ServiceId") = clsCentreDetails.CCSServiceID
                    drISCase("EnrolmentId") = enrolment.EnrolmentId
                    drISCase("ISCaseStartDate") = ISCase.StartDate
                    drISCase("ISCaseEndDate") = ISCase.EndDate
                    drISCase("ISCaseType") = ISCase.CaseServiceType
                    drISCase("IPFirstName") = ISCase.IPFirstName
                    drISCase("IPLastName") = ISCase.IPLastName
                    drISCase("IAOrgName") = ISCase.IAOrgName
                    drISCase("Status") = ISCase.Status
                    drISCase("CareEnviromentName") = ISCase.CareEnvironmentName
                    drISCase("CareProvision") = ISCase.CareProvision
                    drISCase("AllowedNonFTFHours") = ISCase.TotalISNonFaceToFaceHrsAllowed
                    drISCase("NonFTFHoursBalance") = ISCase.ISNonFaceToFaceHrsBalance
                    drISCase("IARegion") = ISCase.IARegion
                    ' The stamp is written even when nothing else changed, so every matched row
                    ' ends up modified and is included in the save.
                    drISCase("ModifiedOn") = Date.Now
                    drISCase("ModifiedBy") = clsCentreDetails.KMLoginFullName
                Next


                For Each SupportHours In ISCase.ListOfSupportHours
                    ' Support hours are keyed on PaymentType and Period, compared
                    ' case-insensitively in the current culture.
                    Dim drPayType = drSupportHours.FirstOrDefault(Function(r) $"{r("PaymentType")}".Equals(SupportHours.PaymentType, StringComparison.CurrentCultureIgnoreCase) AndAlso $"{r("Period")}".Equals(SupportHours.Period, System.StringComparison.CurrentCultureIgnoreCase))
                    If drPayType Is Nothing Then
                        drPayType = dtPaymentTypes.NewRow
                        dtPaymentTypes.Rows.Add(drPayType)
                    End If

                    drPayType("ISCaseId") = ISCase.ISCaseId
                    drPayType("ServiceId") = clsCentreDetails.CCSServiceID
                    drPayType("PaymentType") = SupportHours.PaymentType
                    drPayType("Period") = SupportHours.Period
                    drPayType("Hours") = SupportHours.Hours
                    drPayType("Tolerance") = SupportHours.Tolerance
                    drPayType("Balance") = SupportHours.Balance
                    drPayType("ModifiedOn") = Date.Now
                    drPayType("ModifiedBy") = clsCentreDetails.KMLoginFullName
                Next

                For Each CareHours In ISCase.ListOfCareHours
                    ' Care hours are keyed on DayOfCare and PaymentType, compared
                    ' case-insensitively in the current culture.
                    Dim drCareHour = drCareHours.FirstOrDefault(Function(r) $"{r("DayOfCare")}".Equals(CareHours.DayOfCare, StringComparison.CurrentCultureIgnoreCase) AndAlso $"{r("PaymentType")}".Equals(CareHours.PaymentType, StringComparison.CurrentCultureIgnoreCase))
                    If drCareHour Is Nothing Then
                        drCareHour = dtCareHours.NewRow
                        dtCareHours.Rows.Add(drCareHour)
                    End If

                    drCareHour("ISCaseId") = ISCase.ISCaseId
                    drCareHour("ServiceId") = clsCentreDetails.CCSServiceID
                    drCareHour("DayOfCare") = CareHours.DayOfCare
                    drCareHour("PaymentType") = CareHours.PaymentType
                    drCareHour("DayHours") = CareHours.DayHours
                    drCareHour("ModifiedOn") = Date.Now
                    drCareHour("ModifiedBy") = clsCentreDetails.KMLoginFullName
                Next
            Next
            ' All three tables are saved only after every case has been processed, in the order
            ' ISCase, ISCasePaymentType, then ISCaseHours.
            DatabaseUtils.UpdateTableData(dtISCase, "ISCase", Nothing)
            DatabaseUtils.UpdateTableData(dtPaymentTypes, "ISCasePaymentType", Nothing)
            DatabaseUtils.UpdateTableData(dtCareHours, "ISCaseHours", Nothing)

        End If
        Return

    End Function

End Class
