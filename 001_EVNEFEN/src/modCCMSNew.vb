' Copies childcare messages and payment records from two FaCSIA web services into the local
' CCMSMessages and CCMSPayments tables, and appends diagnostic lines to a log file. Both retrieval
' functions prepare their service client the same way: a policy holding only a
' username-over-transport assertion, a UsernameToken built from the clsCentreDetails login and
' password, the URL in gblFaCSIA_URL, SetProxy, and a new GUID as the transaction id. When the
' reply's ReturnMessage is "OK", the whole local table is loaded and each returned record whose id
' is not already present is added and written back at once. The insert command comes from an
' OleDbCommandBuilder. Failures are reported in message boxes, and the call failure in
' RetrieveMessagesByDate is also passed to LogProxy.
Imports EVNEFEN.CCMSMessageInterface
Imports EVNEFEN.CCMSRemittanceInterface
Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.Security.Tokens
Imports System.Data.OleDb
Imports System.IO
Imports System.ServiceModel

Partial Module modCCMS


	''' <summary>
	''' Returns True only when the service replies "OK" and every new message is inserted. Any setup
	''' error, call error or other reply leaves the result at its default of False.
	''' </summary>
	Public Function RetrieveMessagesByDate(ByVal SelectedCCBApprovalID As String, ByVal startDate As Date, ByVal endDate As Date) As Boolean

		' The policy starts empty and gets one assertion, so the token is sent with the request
		' over the transport, with the password in plain text as PasswordOption.SendPlainText
		' sets.
		Dim pol As Policy = New Microsoft.Web.Services3.Design.Policy(New PolicyAssertion() {})
		pol.Assertions.Add(New UsernameOverTransportAssertion)

		Dim objCCMS As New CCMSMessageInterface.FaCSIAMessageInterface
		Dim input As New CCMSMessageInterface.RetrieveMessages_Input
		Dim output As New CCMSMessageInterface.RetrieveMessages_Output
		Dim aMessage As New CCMSMessageInterface.Message

		Dim dtrRecord As DataRow
		Dim sqlSelect As String
		Dim dttRecord As DataTable

		Dim cconCMP As OleDbConnection
		Dim myToken As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

		Dim lngNewMsgs As Integer
		Dim lngRecCount As Integer

		Dim blnSuccess As Boolean

		Try
			objCCMS.SetClientCredential(myToken)
			objCCMS.Url = gblFaCSIA_URL
			objCCMS.SetClientCredential(myToken)
			objCCMS.SetPolicy(pol)
			SetProxy(objCCMS)

			' A fresh GUID gives each request its own TransactionId.
			input.TransactionId = System.Guid.NewGuid.ToString()
			input.SourceSystemCode = gblSourceSystemCode
			input.CCBApprovalId = SelectedCCBApprovalID
			' "N" asks for messages in the date range whether or not they were already delivered;
			' the MessageId check below keeps repeats out of the table.
			input.OnlyNewMessages = "N"
			' Only one RetrieveMessages call is made, so no further pages are requested here.
			input.PageSize = CStr(30)
			input.StartDate = startDate
			input.StartDateSpecified = True
			' An unset Date equals the midnight literal, so passing Nothing for endDate queries up
			' to Today.
			If endDate = #12:00:00 AM# Then
				endDate = Today
			End If
			input.EndDate = endDate
			input.EndDateSpecified = True
			SetProxy(objCCMS)

		Catch ex As Exception
			MsgBox(ex.Message)
			Exit Function
		End Try

		'*********** Call FaCSIA to retrieve messages ************************
		Try

			output = objCCMS.RetrieveMessages(input)

		Catch ex As Exception
			' A failed service call is both shown and logged, then the function exits with False.
			MsgBox(ex.Message)
			LogProxy("Error retrieving message" & ex.Message)
			Exit Function
		End Try

		' The connection is closed in the Finally block on every path once it has been created.
		cconCMP = New OleDbConnection(gblConnectionString)
		Try
		cconCMP.Open()
		lngNewMsgs = 0
		If output.ReturnMessage.ToString = "OK" Then
			blnSuccess = True
			' FillSchema runs before Fill so the DataTable takes the source's columns and key, and
			' the command builder derives the insert used by Update from this select.
			Using dtaAdapter As New OleDbDataAdapter("Select * From CCMSMessages ", cconCMP)
				Dim cbCCMS As New OleDbCommandBuilder(dtaAdapter)
				Using dtsRecord As New System.Data.DataSet("Messages")
					dtaAdapter.FillSchema(dtsRecord, SchemaType.Source, "CCMSMessages")
					dtaAdapter.Fill(dtsRecord, "CCMSMessages")
					dttRecord = dtsRecord.Tables("CCMSMessages")
					Try
						For lngRecCount = 0 To output.ListOfMessages.Length - 1
							' The check covers stored rows and rows added earlier in this loop.
							' For example, if the reply holds IDs A, B and A again, and A is
							' already stored, only B is inserted and the count is 1.
							If dttRecord.Select("MessageId = '" & output.ListOfMessages(lngRecCount).MessageId & "'").Length = 0 Then
								dtrRecord = dttRecord.NewRow
								dtrRecord("CCBApprovalID") = output.ListOfMessages(lngRecCount).CCBApprovalId
								dtrRecord("MessageID") = output.ListOfMessages(lngRecCount).MessageId
								dtrRecord("Generated") = output.ListOfMessages(lngRecCount).Generated
								dtrRecord("Source") = output.ListOfMessages(lngRecCount).Source
								dtrRecord("SourceID") = output.ListOfMessages(lngRecCount).SourceId
								dtrRecord("Type") = output.ListOfMessages(lngRecCount).Type
								dtrRecord("DateofEffect") = output.ListOfMessages(lngRecCount).DateOfEffect
								dtrRecord("Comments") = output.ListOfMessages(lngRecCount).Comments
								' DateReceived is the local time of insertion, not a value from
								' the service.
								dtrRecord("DateReceived") = Date.Now
								dttRecord.Rows.Add(dtrRecord)
								' Each row is written as soon as it is added. If a later row
								' fails, the rows written before it stay in the database.
								dtaAdapter.Update(dtsRecord, "CCMSMessages")
								dtsRecord.Tables("CCMSMessages").AcceptChanges()
								lngNewMsgs = lngNewMsgs + 1

							End If

						Next
					Catch ex As Exception
						' An exception ends the loop early. The count shown below still reports
						' the rows written before it.
						blnSuccess = False
						MsgBox(ex.Message & " " & ex.Source)
					End Try
					dttRecord.Dispose()
				End Using
			End Using
			MsgBox(CStr(lngNewMsgs) & " New Messages have been Received  ", MsgBoxStyle.Information, "Messages")
		Else
			MsgBox("No New Messages ", MsgBoxStyle.Information, "Messages")
		End If
		Finally
			cconCMP.Close()
		End Try
		RetrieveMessagesByDate = blnSuccess
    End Function

    ''' <summary>
    ''' Asks for payments updated since FromDate. The reply's ReturnMessage decides whether the
    ''' local table is touched at all.
    ''' </summary>
    Public Function PaymentsForCCBApproval(ByVal CCBApprovalId As String, ByVal FromDate As Date, ByVal ToDate As Date) As Boolean
        Dim pol As Policy = New Microsoft.Web.Services3.Design.Policy(New PolicyAssertion() {})
        pol.Assertions.Add(New UsernameOverTransportAssertion)
        Dim objCCMSRemmit As New CCMSRemittanceInterface.FaCSIARemittanceInterface
        Dim input As New CCMSRemittanceInterface.QueryPayments_Input
        Dim output As New CCMSRemittanceInterface.QueryPayments_Output
        Dim myToken As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

        objCCMSRemmit.Url = gblFaCSIA_URL
        objCCMSRemmit.SetClientCredential(myToken)
        objCCMSRemmit.SetPolicy(pol)
        SetProxy(objCCMSRemmit)
        input.TransactionId = System.Guid.NewGuid.ToString()
        input.SourceSystemCode = gblSourceSystemCode
        input.CCBApprovalId = CCBApprovalId
        ' UpdatedSince is only sent in the request when its Specified flag is True.
        input.UpdatedSinceSpecified = True
        input.UpdatedSince = FromDate

        Dim Payment As CCMSRemittanceInterface.Payment


        Dim Message As String
        Dim i As Integer
        Dim blnSuccess As Boolean

        Try

            output = objCCMSRemmit.QueryPayments(input)
            If output.ReturnMessage = "OK" Then

                Using cconCMP As New OleDbConnection(gblConnectionString)
                cconCMP.Open()
                Using dtaAdapter As New OleDbDataAdapter("Select * From CCMSPayments", cconCMP)
                    Dim cbCCMS As New OleDbCommandBuilder(dtaAdapter)

                    Dim dttRecord As DataTable
                    Dim dtrRecord As DataRow
                    Using dtsRecord As New System.Data.DataSet("Payments")
                        ' The DataTable is named "Payments", so Update must use that same name to
                        ' map its rows back to CCMSPayments.
                        dtaAdapter.FillSchema(dtsRecord, SchemaType.Source, "Payments")
                        dtaAdapter.Fill(dtsRecord, "Payments")
                        dttRecord = dtsRecord.Tables("Payments")

                        Try
                            For i = 0 To output.ListOfPayments.Length - 1
                                ' Payments are keyed on PaymentLineItemId, so one already stored
                                ' is skipped, even if the reply holds newer data for it.
                                If dttRecord.Select("PaymentLineItemId = '" & output.ListOfPayments(i).PaymentLineItemId & "'").Length = 0 Then
                                    dtrRecord = dttRecord.NewRow
                                    dtrRecord("PaymentLineItemID") = output.ListOfPayments(i).PaymentLineItemId.ToString
                                    ' Optional text fields go through dbNullCheck and dates
                                    ' through DateCheck. A field read with ToString that is
                                    ' Nothing raises an exception, which ends the loop with the
                                    ' result False.
                                    dtrRecord("ClearingNumber") = dbNullCheck(output.ListOfPayments(i).ClearingNumber)
                                    dtrRecord("PayeeId") = output.ListOfPayments(i).PayeeId.ToString
                                    dtrRecord("CCBApprovalId") = output.ListOfPayments(i).CCBApprovalId.ToString
                                    dtrRecord("DatePaid") = DateCheck(output.ListOfPayments(i).DatePaid)
                                    dtrRecord("FinancialYear") = output.ListOfPayments(i).FinancialYear.ToString
                                    dtrRecord("InvoiceNumber") = output.ListOfPayments(i).InvoiceNumber.ToString
                                    dtrRecord("OrganisationInvoiceNumber") = output.ListOfPayments(i).OrganisationInvoiceNumber.ToString
                                    dtrRecord("PaymentType") = output.ListOfPayments(i).PaymentType.ToString
                                    dtrRecord("RemittanceDescription") = dbNullCheck(output.ListOfPayments(i).RemittanceDescription)
                                    dtrRecord("ProcessingDate") = DateCheck(output.ListOfPayments(i).ProcessingDate)
                                    dtrRecord("GSTExclusiveAmount") = output.ListOfPayments(i).GSTExclusiveAmount
                                    dtrRecord("PaymentOrRefund") = output.ListOfPayments(i).PaymentOrRefund.ToString
                                    dtrRecord("OffsetIndicator") = dbNullCheck(output.ListOfPayments(i).OffsetIndicator)
                                    dtrRecord("EnrolmentId") = output.ListOfPayments(i).EnrolmentId.ToString
                                    dtrRecord("AttendanceId") = dbNullCheck(output.ListOfPayments(i).AttendanceId)
                                    dttRecord.Rows.Add(dtrRecord)
                                    dtaAdapter.Update(dtsRecord, "Payments")
                                    dtsRecord.Tables("Payments").AcceptChanges()
                                End If
                            Next
                            ' Reached only after every payment in the reply has been checked and
                            ' any new rows written.
                            blnSuccess = True
                        Catch ex As Exception
                            blnSuccess = False
                            MsgBox(ex.Message & " " & ex.Source)
                        End Try
                        dttRecord.Dispose()
                    End Using
                End Using
                End Using
                ' The result is False when an insert failed. An insert error is also
                ' shown in a message box.
                PaymentsForCCBApproval = blnSuccess
            Else
                ' A reply other than "OK" shows the service's own message, and nothing is written.
                MsgBox(output.ReturnMessage, , "Error ")
                PaymentsForCCBApproval = False
            End If
        Catch ex As Exception
            ' Catches failures of the service call or the database connection.
            MsgBox(ex.Message, , "CCMS System Not Available")
            PaymentsForCCBApproval = False
            Exit Function
        End Try

    End Function
    Function PaymentsForCCBApproval_BuildDataTable() As Boolean

    End Function



    ''' <summary>
    ''' Shows a notice and returns without using ChildID or TypeOfService.
    ''' </summary>
    Public Sub Update_Child_EnrolmentID(ByVal ChildID As Long, ByVal TypeOfService As String)
        MsgBox("Update_Child_EnrolmentID Routine No Longer Used - ", MsgBoxStyle.OkOnly, "Opps")
        Return

    End Sub
    ''' <summary>
    ''' Appends one line to proxylog.txt in the application's startup folder. Errors are swallowed,
    ''' so logging never interrupts the caller.
    ''' </summary>
    Public Sub LogProxy(ByVal str As String)

        Dim fsCD As FileStream = Nothing
        Dim swCD As StreamWriter = Nothing

        Try

            ' OpenOrCreate creates the file if it is missing but starts at offset 0, so without
            ' the Seek below each line would overwrite the start of the file.
            fsCD = New FileStream(Application.StartupPath & "\proxylog.txt", FileMode.OpenOrCreate, FileAccess.Write)
            swCD = New StreamWriter(fsCD)
            fsCD.Seek(0, SeekOrigin.End)
            swCD.WriteLine(str)
        Catch ex As Exception
        Finally

            ' Only the stream is closed, not the writer, so the writer must be flushed first or
            ' its buffered text would never reach the file.
            If swCD IsNot Nothing Then
                swCD.Flush()
            End If

            If fsCD IsNot Nothing Then
                fsCD.Flush()
                fsCD.Close()
            End If

        End Try

    End Sub


End Module
