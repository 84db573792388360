' Pulls Inclusion Support case-claim data, Innovation case claims and payment remittances from the
' CCMS web services into DataTables, cancels IS claims, and checks whether the logged-in user is
' an authorised person for an approval. Each query builds an input object with a fresh
' TransactionId and gblSourceSystemCode, then requests pages 1, 2, 3 and so on of 100 records
' until a response reports LastPage "true" or returns a message other than "OK". Claim
' synchronisation hands each claim to SyncProcessISCaseClaim, which merges it into the caller's
' table. The cancel routine mirrors a successful cancellation into the local ISCaseClaim table.
' The authorisation check fills the clsCentreDetails authorised-person fields that other calls
' read.
Imports System.Data.OleDb
Imports VALLANOR.CCS.Client
Imports System.IO
Imports System.Web.Services.Protocols
Imports Microsoft.Web.Services3.Security.Tokens
Imports Microsoft.Web.Services3
Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.Messaging
Imports System.Security.Cryptography.X509Certificates
Imports System.Security.Cryptography
Imports KindyManager.Services.Common.Logging
Imports System.Web
Imports System.Net.Http

Partial Module modCCMS

    ''' <summary>
    ''' Merges IS case claims for one approval into dt, filtering on the server by any optional
    ''' arguments given. Failure is reported only through Message; on success Message is left as the
    ''' caller set it.
    ''' </summary>
    Public Sub SyncronizeISSClaims(ByVal dt As DataTable,
                                   ByVal CCBApprovalID As String,
                                   ByRef Message As String,
                                   Optional ISCaseID As String = Nothing,
                                   Optional ISCaseClaimID As String = Nothing,
                                   Optional ByVal WeekEndingDate As Date = Nothing,
                                   Optional ByVal ISClaimStatus As String = Nothing,
                                   Optional ByVal UpdatedSince As Date = Nothing)

        Dim cis As New CCMSISSCaseClaimInterface.FaCSIACaseClaimInterface

        ' The service endpoint is configured before any input is built, so every query in this
        ' routine goes through the same configured client.
        SetWebServiceFields(cis)

        Dim cIn As New CCMSISSCaseClaimInterface.QueryISCaseClaim_Input
        cIn.TransactionId = System.Guid.NewGuid().ToString()
        cIn.SourceSystemCode = gblSourceSystemCode
        cIn.CCBApprovalId = CCBApprovalID
        cIn.ISCaseId = ISCaseID
        cIn.ISCaseClaimId = ISCaseClaimID
        ' A Date parameter left out equals Nothing, which is the earliest Date value, so ">
        ' Nothing" is true only when a real date was passed; WeekEndingSpecified must also be set
        ' or the date is not sent.
        If WeekEndingDate > Nothing Then
            cIn.WeekEnding = WeekEndingDate
            cIn.WeekEndingSpecified = True
        End If
        cIn.ISCaseClaimStatus = ISClaimStatus
        If UpdatedSince > Nothing Then
            cIn.UpdatedSince = UpdatedSince
            cIn.UpdatedSinceSpecified = True
        End If
        Dim PageCount As Integer = 0
        Dim LastPage As Boolean = False
        ' This "001" is overwritten by the loop before the first request, so the first page
        ' actually sent is 1.
        cIn.PageNumber = "001"
        cIn.PageSize = "100"

        ' Pages are requested one after another until the service says LastPage "true"; with 250
        ' matching claims and a page size of 100 that means pages 1, 2 and 3.
        Do While LastPage = False
            PageCount += 1
            cIn.PageNumber = PageCount
            Dim cOut As CCMSISSCaseClaimInterface.QueryISCaseClaim_Output = cis.QueryISCaseClaim(cIn)

            If cOut.ReturnMessage = "OK" Then
                ' Only the exact lowercase string "true" ends the loop; any other value requests
                ' the next page.
                LastPage = CBool(IIf(cOut.LastPage = "true", True, False))
                For i As Integer = 0 To cOut.ListOfISCaseClaims.Length - 1
                    Dim c As CCMSISSCaseClaimInterface.ISCaseClaim = cOut.ListOfISCaseClaims(i)
                    ' A claim is merged only when its week-ending date part equals
                    ' WeekEndingDate's date part, so a call without WeekEndingDate keeps only
                    ' claims dated at the earliest Date value.
                    If c.WeekEnding.Date = WeekEndingDate.Date Then SyncProcessISCaseClaim(dt, c)
                Next
            Else
                ' A non-OK reply stops paging and keeps the rows merged from earlier pages in dt.
                Message = cOut.ReturnMessage
                LastPage = True
            End If
        Loop

    End Sub
    ''' <summary>
    ''' Upserts one claim into dt keyed on ISCaseClaimID: it searches rows already in memory first
    ''' and reaches the database only when the claim is not there.
    ''' </summary>
    Private Sub SyncProcessISCaseClaim(ByVal dt As DataTable, ByVal ISCaseClaim As CCMSISSCaseClaimInterface.ISCaseClaim)
        Dim IsNew As Boolean = False
        ' Single quotes in the id are doubled for the filter literal, so an id AB'1 is searched as
        ' 'AB''1'.
        Dim FoundRows() As DataRow = dt.Select("ISCaseClaimID = '" & Replace(ISCaseClaim.ISCaseClaimId, "'", "''") & "'")
        If FoundRows.Length = 0 Then
            ' When the claim is not in memory, gblDBConnector is asked to fill dt with the stored
            ' row, and dt is then searched again so an existing database row is updated rather
            ' than duplicated.
            Vars.gblDBConnector.FillDataTable(dt, "Select * from ISCaseClaim where ISCaseClaimID = '" & Replace(ISCaseClaim.ISCaseClaimId, "'", "''") & "'")
            FoundRows = dt.Select("ISCaseClaimID = '" & Replace(ISCaseClaim.ISCaseClaimId, "'", "''") & "'")
        End If

        Dim r As DataRow
        If FoundRows.Length = 0 Then
            ' A new row stays detached until every field is set, then it is added at the end; a
            ' found row is edited in place.
            r = dt.NewRow
            IsNew = True
        Else
            r = FoundRows(0)
        End If


        r("CCBApprovalID") = ISCaseClaim.CCBApprovalId
        r("ISCaseID") = ISCaseClaim.ISCaseId
        r("ISCaseClaimID") = ISCaseClaim.ISCaseClaimId
        r("ServiceProviderISCaseClaimReference") = ISCaseClaim.ServiceProviderISCaseClaimReference
        ' Optional service values are copied only when their Specified flag is set, so an unsent
        ' value never overwrites what the row already holds.
        If ISCaseClaim.WeekEndingSpecified Then
            r("WeekEnding") = ISCaseClaim.WeekEnding
            ' YearWeek is derived from the same WeekEnding value, so both columns change together.
            r("YearWeek") = clsYearWeekDates.getYearWeekNumber(ISCaseClaim.WeekEnding, 0)
        End If
        r("ISPaymentType") = ISCaseClaim.ISPaymentType
        r("ServiceProvision") = ISCaseClaim.ServiceProvision
        r("HoursClaimed") = ISCaseClaim.HoursClaimed
        r("HoursPaid") = ISCaseClaim.HoursPaid
        If ISCaseClaim.GSTExclusiveAmountSpecified Then
            r("GSTExclusiveAmount") = ISCaseClaim.GSTExclusiveAmount
        End If
        r("ISCaseClaimStatus") = ISCaseClaim.ISCaseClaimStatus
        If ISCaseClaim.CreateDateSpecified Then
            r("CreateDate") = ISCaseClaim.CreateDate
        End If
        If ISCaseClaim.CancelDateSpecified Then
            r("CancelDate") = ISCaseClaim.CancelDate
        End If


        ' Only new rows are added; a row that already existed is simply left with its changed
        ' values.
        If IsNew Then dt.Rows.Add(r)

    End Sub

    ''' <summary>
    ''' Fills the two caller-supplied tables with Innovation case claims in "Processed" status and
    ''' their payments, paging like the other queries. Rows are always appended; existing rows with
    ''' the same ids are not looked up.
    ''' </summary>
    Public Sub SyncronizeISInovationsCases(ByVal CCBApprovalID As String,
                                   ByRef Message As String,
                                   ByRef dtISInnovationCases As DataTable,
                                   ByRef dtISInnovationCasePayments As DataTable,
                                   Optional ByVal UpdatedSince As Date = Nothing)



        Dim cis As New CCMSISSCaseClaimInterface.FaCSIACaseClaimInterface
        SetWebServiceFields(cis)
        Dim cIn As New CCMSISSCaseClaimInterface.QueryISInnovativeSolutionsCaseClaim_Input
        cIn.TransactionId = System.Guid.NewGuid().ToString()
        cIn.SourceSystemCode = gblSourceSystemCode
        cIn.CCBApprovalId = CCBApprovalID
        ' The status filter is fixed, so claims in any other status are never returned by this
        ' routine.
        cIn.CaseClaimStatus = "Processed"
        If UpdatedSince > Nothing Then
            cIn.UpdatedSince = UpdatedSince
            cIn.UpdatedSinceSpecified = True
        End If
        Dim PageCount As Integer = 0
        Dim LastPage As Boolean = False
        cIn.PageNumber = "001"
        cIn.PageSize = "100"
        Dim ISOut As CCMSISSCaseClaimInterface.QueryISInnovativeSolutionsCaseClaim_Output = Nothing
        Do While LastPage = False
            PageCount += 1
            cIn.PageNumber = PageCount
            ISOut = cis.QueryISInnovativeSolutionsCaseClaim(cIn)
            ' Message takes each page's ReturnMessage, so after a successful run it reads "OK".
            Message = ISOut.ReturnMessage
            If ISOut.ReturnMessage = "OK" Then
                LastPage = CBool(IIf(ISOut.LastPage = "true", True, False))
                For Each ic As CCMSISSCaseClaimInterface.ISInnovationCaseClaim In ISOut.ListOfISInnovativeSolutionsCaseClaims
                    Dim row As DataRow = dtISInnovationCases.NewRow()
                    row("ApprovedPaymentAmount") = DecCheck(ic.ApprovedPaymentAmount)
                    ' Dates left at the earliest Date value are not copied, so the column stays
                    ' DBNull.
                    If ic.CancelDate > Nothing Then row("CancelDate") = ic.CancelDate
                    row("CaseClaimStatus") = ic.CaseClaimStatus
                    row("CaseType") = ic.CaseType
                    row("CCBApprovalId") = ic.CCBApprovalId
                    row("CreateDate") = ic.CreateDate
                    row("InnovationCaseClaimId") = ic.InnovationCaseClaimId
                    row("InnovationCaseId") = ic.InnovationCaseId
                    row("PaymentType") = ic.PaymentType

                    ' The case row is added before its payments, and each payment row is written
                    ' separately with its own CaseClaimId and CaseId.
                    dtISInnovationCases.Rows.Add(row)
                    For Each cp As CCMSISSCaseClaimInterface.Payment In ic.ListOfPayments
                        Dim ROW2 As DataRow = dtISInnovationCasePayments.NewRow()
                        ROW2("AttendanceId") = cp.AttendanceId
                        ROW2("CaseClaimId") = cp.CaseClaimId
                        ROW2("CaseId") = cp.CaseId
                        ROW2("CCBApprovalId") = cp.CCBApprovalId
                        ROW2("ClearingNumber") = cp.ClearingNumber
                        If cp.DatePaid > Nothing Then ROW2("DatePaid") = cp.DatePaid
                        ROW2("EnrolmentId") = cp.EnrolmentId
                        ROW2("FinancialYear") = cp.FinancialYear
                        ROW2("GSTExclusiveAmount") = cp.GSTExclusiveAmount
                        ROW2("GSTInclusiveAmount") = cp.GSTInclusiveAmount
                        ROW2("InvoiceNumber") = cp.InvoiceNumber
                        ROW2("OffsetIndicator") = cp.OffsetIndicator
                        ROW2("OrganisationInvoiceNumber") = cp.OrganisationInvoiceNumber
                        ROW2("PayeeId") = cp.PayeeId
                        ROW2("PaymentLineItemId") = cp.PaymentLineItemId
                        ROW2("PaymentOrRefund") = cp.PaymentOrRefund
                        ROW2("PaymentType") = cp.PaymentType
                        ROW2("ProcessingDate") = cp.ProcessingDate
                        ROW2("RemittanceDescription") = cp.RemittanceDescription
                        dtISInnovationCasePayments.Rows.Add(ROW2)
                    Next
                Next
            Else
                Message = ISOut.ReturnMessage
                LastPage = True
            End If
        Loop
        ' ISOut holds the last response, so Message ends as the final page's ReturnMessage, or the
        ' error that stopped the loop.
        Message = ISOut.ReturnMessage

    End Sub


    ''' <summary>
    ''' Builds the empty column layout shared by the payment routines; GetISSClaimPayments writes
    ''' into it, and DownloadISSRemitance writes into whatever table it is given, which may be one
    ''' built here.
    ''' </summary>
    Public Function GetISPaymentDataTable() As DataTable
        Dim table As New DataTable()
        table.TableName = "ISCasePayment"
        table.Columns.Add("AttendanceId", GetType(String))
        table.Columns.Add("CaseClaimId", GetType(String))
        table.Columns.Add("CaseId", GetType(String))
        table.Columns.Add("CCBApprovalId", GetType(String))
        table.Columns.Add("ClearingNumber", GetType(String))
        table.Columns.Add("DatePaid", GetType(Date))
        table.Columns.Add("EnrolmentId", GetType(String))
        table.Columns.Add("FinancialYear", GetType(String))
        table.Columns.Add("GSTExclusiveAmount", GetType(Decimal))
        table.Columns.Add("InvoiceNumber", GetType(String))
        table.Columns.Add("PaymentType", GetType(String))
        table.Columns.Add("ProcessingDate", GetType(Date))
        table.Columns.Add("RemittanceDescription", GetType(String))
        table.Columns.Add("PaymentOrRefund", GetType(String))
        table.Columns.Add("PaymentLineItemID", GetType(String))
        table.Columns.Add("PayeeId", GetType(String))
        table.Columns.Add("OrganisationInvoiceNumber", GetType(String))
        table.Columns.Add("OffsetIndicator", GetType(String))
        Return table
    End Function
    ''' <summary>
    ''' Fetches every remittance payment line for one clearing number and appends the lines to dt.
    ''' It uses the payee username and password from clsCentreDetails, sent as a plain-text
    ''' UsernameToken under a username-over-transport policy.
    ''' </summary>
    Public Function DownloadISSRemitance(ByVal ClearingNumber As String, ByVal dt As DataTable) As DataTable
        ' Both credentials are checked before any service object is built; a missing one shows a
        ' message box and returns Nothing without calling the service.
        If clsCentreDetails.CCMSPayeeUsername Is Nothing OrElse clsCentreDetails.CCMSPayeeUsername.Length = 0 Then
            MsgBox("No Payee Username Found", MsgBoxStyle.OkOnly, "Payee required Required")
            Return Nothing
        End If
        If clsCentreDetails.CCMSPayeePassword Is Nothing OrElse clsCentreDetails.CCMSPayeePassword.Length = 0 Then
            MsgBox("No User Password", MsgBoxStyle.OkOnly, "Password Required")
            Return Nothing
        End If

        ' The policy starts with an empty assertion array (upper bound -1 means zero elements) and
        ' then gets the single username-over-transport assertion.
        Dim pol As Policy = New Policy(New PolicyAssertion(-1) {})
        pol.Assertions.Add(New UsernameOverTransportAssertion)

        Dim CCMSS As CCMSRemittanceInterface.FaCSIARemittanceInterface = New CCMSRemittanceInterface.FaCSIARemittanceInterface
        Dim qin As CCMSRemittanceInterface.QueryRemittance_Input = New CCMSRemittanceInterface.QueryRemittance_Input
        Dim qOut As CCMSRemittanceInterface.QueryRemittance_Output = New CCMSRemittanceInterface.QueryRemittance_Output
        Dim t As UsernameToken = New UsernameToken(clsCentreDetails.CCMSPayeeUsername, clsCentreDetails.CCMSPayeePassword, PasswordOption.SendPlainText)
        CCMSS.Url = gblFaCSIA_URL
        CCMSS.SetClientCredential(t)
        CCMSS.SetPolicy(pol)
        qin.TransactionId = System.Guid.NewGuid().ToString()
        qin.SourceSystemCode = gblSourceSystemCode
        qin.ClearingNumber = ClearingNumber
        qin.PageSize = "100"

        Dim PageCount As Integer = 0
        Dim LastPage As Boolean = False
        ' ret is the same table object as dt, so rows added from earlier pages stay in the
        ' caller's table even when this function later returns Nothing.
        Dim ret As DataTable = dt
        Do While LastPage = False
            PageCount += 1
            qin.PageNumber = PageCount
            Try
                qOut = CCMSS.QueryRemittance(qin)
                ' LastPage is read before ReturnMessage is checked, so an OK page flagged as last
                ' ends the loop after its rows are added.
                LastPage = CBool(IIf(qOut.LastPage = "true", True, False))
                If qOut.ReturnMessage = "OK" Then
                    For i As Integer = 0 To qOut.ListOfPayments.Length - 1
                        Dim p As CCMSRemittanceInterface.Payment = qOut.ListOfPayments(i)
                        Dim row As DataRow = ret.NewRow()
                        ' Values pass through dbNullCheck and DateCheck before being stored, so
                        ' missing payment values are handled by those helpers rather than written
                        ' directly.
                        row("PaymentLineItemID") = dbNullCheck(qOut.ListOfPayments(i).PaymentLineItemId)
                        row("PayeeId") = dbNullCheck(qOut.ListOfPayments(i).PayeeId)
                        row("ClearingNumber") = dbNullCheck(qOut.ListOfPayments(i).ClearingNumber)
                        row("CCBApprovalId") = dbNullCheck(qOut.ListOfPayments(i).CCBApprovalId)
                        row("DatePaid") = DateCheck(qOut.ListOfPayments(i).DatePaid)
                        row("FinancialYear") = dbNullCheck(qOut.ListOfPayments(i).FinancialYear)
                        row("InvoiceNumber") = dbNullCheck(qOut.ListOfPayments(i).InvoiceNumber)
                        row("OrganisationInvoiceNumber") = dbNullCheck(qOut.ListOfPayments(i).OrganisationInvoiceNumber)
                        row("PaymentType") = dbNullCheck(qOut.ListOfPayments(i).PaymentType)
                        row("RemittanceDescription") = dbNullCheck(qOut.ListOfPayments(i).RemittanceDescription)
                        row("ProcessingDate") = DateCheck(qOut.ListOfPayments(i).ProcessingDate)
                        row("GSTExclusiveAmount") = dbNullCheck(qOut.ListOfPayments(i).GSTExclusiveAmount)
                        row("PaymentOrRefund") = dbNullCheck(qOut.ListOfPayments(i).PaymentOrRefund)
                        row("OffsetIndicator") = dbNullCheck(qOut.ListOfPayments(i).OffsetIndicator)
                        row("EnrolmentId") = dbNullCheck(qOut.ListOfPayments(i).EnrolmentId)
                        row("AttendanceId") = dbNullCheck(qOut.ListOfPayments(i).AttendanceId)
                        ' The column is named "CaseId" in GetISPaymentDataTable; DataRow column
                        ' lookup ignores case when only one column matches, so this resolves to
                        ' it.
                        row("CaseID") = dbNullCheck(qOut.ListOfPayments(i).CaseId)
                        ret.Rows.Add(row)

                    Next
                Else
                    Select Case qOut.ReturnMessage
                        ' "No records found" is treated as the normal end of data and returns what
                        ' has been collected; any other message is shown to the user and the
                        ' function returns Nothing.
                        Case "No records found"
                            LastPage = True
                        Case Else
                            MsgBox(qOut.ReturnMessage, MsgBoxStyle.OkOnly, "Message for " & ClearingNumber)
                            Return Nothing
                    End Select
                End If
            Catch ex As Exception
                ' Any exception during a call, including a service outage, is shown as "CCMS
                ' System Not Available" and the function returns Nothing.
                MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CCMS System Not Available")
                LastPage = True
                Return Nothing
            End Try
        Loop
        Return ret
    End Function

    ''' <summary>
    ''' Returns the payment lines of every IS case claim for one approval whose week ending matches
    ''' WeekEndingDate, in the table layout from GetISPaymentDataTable.
    ''' </summary>
    Public Function GetISSClaimPayments(ByVal CCBApprovalID As String, ByRef Message As String, ByVal WeekEndingDate As Date) As DataTable

        Dim ret As DataTable = GetISPaymentDataTable()

        Dim cis As New CCMSISSCaseClaimInterface.FaCSIACaseClaimInterface
        SetWebServiceFields(cis)
        Dim cIn As New CCMSISSCaseClaimInterface.QueryISCaseClaim_Input
        cIn.TransactionId = System.Guid.NewGuid().ToString()
        cIn.SourceSystemCode = gblSourceSystemCode
        cIn.CCBApprovalId = CCBApprovalID
        'Only return for the claimed week
        If WeekEndingDate > Nothing Then
            cIn.WeekEnding = WeekEndingDate
            cIn.WeekEndingSpecified = True
        End If

        Dim PageCount As Integer = 0
        Dim LastPage As Boolean = False
        cIn.PageNumber = "001"
        cIn.PageSize = "100"

        Do While LastPage = False
            PageCount += 1
            cIn.PageNumber = PageCount
            Dim cOut As CCMSISSCaseClaimInterface.QueryISCaseClaim_Output = cis.QueryISCaseClaim(cIn)

            If cOut.ReturnMessage = "OK" Then
                LastPage = CBool(IIf(cOut.LastPage = "true", True, False))
                For i As Integer = 0 To cOut.ListOfISCaseClaims.Length - 1
                    Dim c As CCMSISSCaseClaimInterface.ISCaseClaim = cOut.ListOfISCaseClaims(i)
                    ' Claims from other weeks are skipped even if the service returned them, so
                    ' only payments for the claimed week are listed.
                    If c.WeekEnding.Date <> WeekEndingDate.Date Then Continue For
                    For ip As Integer = 0 To c.ListOfPayments.Length - 1
                        Dim p As CCMSISSCaseClaimInterface.Payment = c.ListOfPayments(ip)
                        Dim row As DataRow = ret.NewRow
                        row("AttendanceId") = p.AttendanceId
                        row("CaseClaimId") = p.CaseClaimId
                        row("CaseId") = p.CaseId
                        row("CCBApprovalId") = p.CCBApprovalId
                        row("ClearingNumber") = p.ClearingNumber
                        ' Dates and the amount are written only when their Specified flags are
                        ' set; otherwise those columns stay DBNull.
                        If p.DatePaidSpecified = True Then row("DatePaid") = p.DatePaid
                        row("EnrolmentId") = p.EnrolmentId
                        row("FinancialYear") = p.FinancialYear
                        If p.GSTExclusiveAmountSpecified = True Then row("GSTExclusiveAmount") = p.GSTExclusiveAmount
                        row("InvoiceNumber") = p.InvoiceNumber
                        row("PaymentType") = p.PaymentType
                        If p.ProcessingDateSpecified = True Then row("ProcessingDate") = p.ProcessingDate
                        row("RemittanceDescription") = p.RemittanceDescription
                        row("PaymentOrRefund") = p.PaymentOrRefund
                        ret.Rows.Add(row)
                    Next
                Next
            Else
                ' On a non-OK reply, Message is set and the payments gathered so far are still
                ' returned.
                Message = cOut.ReturnMessage
                LastPage = True
            End If
        Loop

        Return ret

    End Function
    ''' <summary>
    ''' Cancels one IS case claim through the service and, on success, marks the matching local
    ''' ISCaseClaim row 'Cancelled'. It returns False and sets Message on failure.
    ''' </summary>
    Public Function CancelISClaim(ByVal CCBApprovalID As String,
                                  ByVal ISCaseID As String,
                                  ByVal ISCaseClaimID As String,
                                  ByRef Message As String) As Boolean
        Dim cis As New CCMSISSCaseClaimInterface.FaCSIACaseClaimInterface
        SetWebServiceFields(cis)
        Dim cIn As New CCMSISSCaseClaimInterface.CancelISCaseClaim_Input
        cIn.TransactionId = System.Guid.NewGuid().ToString()
        cIn.SourceSystemCode = gblSourceSystemCode
        cIn.ISCaseClaimCancellation = New CCMSISSCaseClaimInterface.ISCaseClaimCancellation()
        cIn.ISCaseClaimCancellation.CCBApprovalId = CCBApprovalID
        cIn.ISCaseClaimCancellation.ISCaseId = ISCaseID
        cIn.ISCaseClaimCancellation.ISCaseClaimId = ISCaseClaimID

        Dim Msg As String = Nothing
        ' SetAuthorisedPersonDetails is called first so the clsCentreDetails authorised-person
        ' fields read on the next lines are set for this approval; its Msg output is not used
        ' here.
        SetAuthorisedPersonDetails(CCBApprovalID, Msg)
        cIn.ISCaseClaimCancellation.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        cIn.ISCaseClaimCancellation.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
        cIn.ISCaseClaimCancellation.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID

        Dim cOut As CCMSISSCaseClaimInterface.CancelISCaseClaim_Output = Nothing
        Try
            cOut = cis.CancelISCaseClaim(cIn)
            ' ReturnCode is compared as a string, so any code that sorts after "0" pops up the
            ' service message before the OK check below.
            If cOut.ReturnCode > "0" Then MsgBox(cOut.ReturnMessage, MsgBoxStyle.OkOnly, "Return Message From CCMS")
        Catch ex As Exception
            Message = ex.Message
            ' On an exception the function leaves with its default value False and the local table
            ' is not touched.
            Exit Function
        End Try

        If cOut.ReturnMessage.ToString() = "OK" Then
            ' The local status changes only after the service replies "OK", with quotes in the id
            ' doubled in the SQL literal.
            Vars.gblDBConnector.ExecuteNonQuery("Update ISCaseClaim Set ISCaseClaimStatus = 'Cancelled' where ISCaseClaimID = '" & Replace(ISCaseClaimID, "'", "''") & "'")
            Return True
        Else
            Message = cOut.ReturnMessage
            Return False
        End If
    End Function

    ''' <summary>
    ''' Works out, from Approvals_Users rows for the approval, whether the logged-in user is a
    ''' current authorised person or key personnel. When the user matches, it stores that person's
    ''' details in clsCentreDetails.
    ''' </summary>
    Public Function CheckCurrentUserIsAuthorised(ByVal SelectedCCBApprovalID As String) As String
        Dim Message As String = ""
        Using conn As New OleDbConnection(gblConnectionString)
            conn.Open()
            Dim SQL As String = " Select * from Approvals_Users where CCBApprovalID = ?"
            Dim cmd As New OleDbCommand(SQL, conn)
            ' A Nothing approval id is sent as an empty string, so the query then matches only
            ' rows stored with an empty id.
            cmd.Parameters.AddWithValue("@CCBApprovalID", If(SelectedCCBApprovalID, ""))
            Dim dr As OleDbDataReader = cmd.ExecuteReader
            Dim IsAuth As Boolean = False
            Dim FirstNameAndLastNameMatch As Boolean = False
            Do While dr.Read
                ' A row qualifies only when the person is authorised or key personnel, has status
                ' "Authorised" and is current.
                If (CBool(dr("IsAuthorisedPerson")) Or CBool(dr("IsKeyPersonnel"))) _
                    AndAlso dr("AuthorisationStatus").ToString = "Authorised" _
                    And CBool(dr("IsCurrent")) Then

                    IsAuth = True

                    ' Matching is on exact first and last name against the KayManager login names;
                    ' the first qualifying match fills the authorised-person fields and stops
                    ' reading.
                    If dr("Lastname") = clsCentreDetails.KMLoginLastName And dr("Firstname") = clsCentreDetails.KMLoginFirstName Then
                        FirstNameAndLastNameMatch = True
                        IsAuth = True
                        'Populate the variables for the current authorised person
                        clsCentreDetails.AuthorisedPersonnelFirstName = dr("Firstname").ToString()
                        clsCentreDetails.AuthorisedPersonnelLastName = dr("Lastname").ToString()
                        clsCentreDetails.AuthorisedPersonnelID = dr("SPPersonnelId").ToString()
                        clsCentreDetails.AuthorisedIsAuthorised = dr("IsAuthorisedPerson")
                        clsCentreDetails.AuthorisationStatus = dr("AuthorisationStatus")
                        Exit Do
                    Else
                        ' A qualifying row for someone else records that authorised users exist
                        ' without matching the current user.
                        FirstNameAndLastNameMatch = False
                        IsAuth = True
                    End If
                End If

            Loop

            ' The loop leaves three outcomes: matched ("Current User is Authorised"), qualifying
            ' rows but no match ("Not Authorised"), or no qualifying rows ("No Authorised Users on
            ' File").
            If FirstNameAndLastNameMatch = True Then
                If IsAuth = True Then
                    Message = "Current User is Authorised"
                    Return Message
                End If
            End If

            If FirstNameAndLastNameMatch = False Then
                If IsAuth = True Then
                    Message = "Not Authorised"
                    Return Message
                End If
            End If

            If FirstNameAndLastNameMatch = False Then
                If IsAuth = False Then
                    Message = "No Authorised Users on File"
                End If
            End If

        End Using

        ' This is reached only when no row qualified, so it returns "No Authorised Users on File".
        Return Message

    End Function


End Module
