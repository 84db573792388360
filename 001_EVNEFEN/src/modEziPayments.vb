' Connects the program to the PaymentExchange web service and records settled direct-debit results
' in the local OleDb database. Each remote wrapper first asks the service whether it is locked,
' then points a fresh proxy at the test or live endpoint through SetEziUrl, and counts only the
' reply codes "S" and "P" as success. The two classification IDs are looked up once, created if
' missing, and cached in module fields that ReversePayment and CreateOrUpdateTransaction read.
' Posting a payment or a return follows a fixed order: header row (Receipt or Refunds), then
' Transactions row, then header total, then CCBSummary, then the link back on EziPayment.
' ProcessLateReturn and CreateOrUpdateTransaction each open their own connection and transaction,
' while ReversePayment works inside the connection and transaction it is handed.
Imports System.Data.OleDb
Imports EVNEFEN.EziPayments

Module modEziPayments

    ''' <summary>
    ''' These two keys are used only by SetEziUrl, which compares them with the centre's key to
    ''' choose the endpoint.
    ''' </summary>
    Private Const TestDigitalKey2 = "<test-digital-key-2>"
    Private Const TestDigitalKey1 = "<test-digital-key-1>"

    ''' <summary>
    ''' Zero means not yet looked up. Once a lookup stores a positive ID, the getter returns it
    ''' without touching the database for the rest of the process.
    ''' </summary>
    Public EziDebitPaymentTypeID As Integer = 0
    Public EziDebitRefundTypeID As Integer = 0

    ''' <summary>
    ''' Exact comparison against the two keys: a match on either one selects the test endpoint, and
    ''' any other key, including an empty one, selects the live endpoint. Every proxy created in
    ''' this module passes through here before its first call.
    ''' </summary>
    Private Sub SetEziUrl(ByVal eziPayment As PaymentExchange)
        If (clsCentreDetails.EziDigitalKey = TestDigitalKey1 OrElse clsCentreDetails.EziDigitalKey = TestDigitalKey2) Then
            eziPayment.Url = "https://test.paymentxchange.com.au/PaymentExchange.asmx"
        Else
            eziPayment.Url = "https://live.paymentxchange.com.au/PaymentExchange.asmx"
        End If
    End Sub

    ''' <summary>
    ''' Returns the cached ID when there is one. Otherwise it reads the TypeID 3 classification row,
    ''' inserts it if absent, and then calls itself again. On an empty table the first pass inserts
    ''' the row, the second pass reads its ID (for example 42) and caches it, and the third pass
    ''' returns 42 from the cache.
    ''' </summary>
    Public Function GetEziDebitPaymentTypeID() As Integer
        If (EziDebitPaymentTypeID > 0) Then
            Return EziDebitPaymentTypeID
        End If
        Dim cnn As New OleDbConnection(gblConnectionString)
        Dim cmd As New OleDbCommand
        cmd.Connection = cnn
        cmd.CommandText = "Select * From Classifications where Name = 'Ezi Debit Payment' and TypeID = 3"
        Try
            cnn.Open()
            Dim rd As OleDbDataReader = cmd.ExecuteReader
            If rd.Read Then
                EziDebitPaymentTypeID = rd("ID")
            Else
                ' The open reader has to be closed before the same connection can run the insert.
                rd.Close()
                ' The new classification is tied to CentreID 1 and the current centre's GUID, and
                ' it gets a fresh row GUID on each insert.
                cmd.CommandText = String.Format("Insert into Classifications (TypeID,Code,Name,CentreID,ClassificationsGuid, CentreGuid) values (3,'Ezi','Ezi Debit Payment',1,'{0}', '{1}')", Guid.NewGuid(), clsCentreDetails.CentreGUID)
                cmd.ExecuteNonQuery()
            End If
            cnn.Close()
            ' The connection is closed before the recursive call, so at most one connection is
            ' open at a time. On the found path the cache is now filled and the next call returns
            ' at once. On the insert path the next call reads the row just added.
            Return GetEziDebitPaymentTypeID()
        Catch ex As Exception
            cnn.Close()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Follows the same lookup, create and recurse pattern as GetEziDebitPaymentTypeID, but for the
    ''' TypeID 13 return classification, with its own cache field.
    ''' </summary>
    Public Function GetEziDebitRefundTypeID() As Integer

        If (EziDebitRefundTypeID > 0) Then
            Return EziDebitRefundTypeID
        End If
        Dim cnn As New OleDbConnection(gblConnectionString)
        Dim cmd As New OleDbCommand
        cmd.Connection = cnn
        cmd.CommandText = "Select * From Classifications where Name = 'Ezi Debit Return'  and TypeID = 13"
        Try
            cnn.Open()
            Dim rd As OleDbDataReader = cmd.ExecuteReader
            If rd.Read Then
                EziDebitRefundTypeID = rd("ID")
            Else
                rd.Close()
                cmd.CommandText = String.Format("Insert into Classifications (TypeID,Code,Name,CentreID,ClassificationsGuid,CentreGuid) values (13,'EziReturn','Ezi Debit Return',1,'{0}', '{1}')", Guid.NewGuid(), clsCentreDetails.CentreGUID)
                cmd.ExecuteNonQuery()
            End If
            cnn.Close()
            Return GetEziDebitRefundTypeID()
        Catch ex As Exception
            cnn.Close()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds its own proxy for each check. Only the exact reply "YES" counts as locked; any other
    ''' reply, including "yes" in another case, counts as unlocked.
    ''' </summary>
    Public Function EziIsSystemLocked() As Boolean
        Dim eziPayment As New PaymentExchange
        SetEziUrl(eziPayment)
        Return (eziPayment.IsSytemLocked(clsCentreDetails.EziDigitalKey) = "YES")
    End Function

    ''' <summary>
    ''' IsNewCust selects between adding and editing the customer. The same LastName value fills two
    ''' consecutive arguments in both calls, and the arguments passed as "" are sent empty. This is
    ''' the only wrapper that shows a message box: any failure, including the lock exception thrown
    ''' inside the Try, is displayed and then rethrown, so the caller still receives the exception.
    ''' </summary>
    Public Function EziUploadCustomer(ByVal IsNewCust As Boolean, ByVal CustRef As String, ByVal LastName As String, ByVal FirstName As String, ByVal EmailAddress As String, ByVal MobilePhoneNumber As String, ByVal StartDate As Date, ByVal IsSMSPaymentReminder As Boolean, ByVal IsSmsFailedNotification As Boolean, ByVal IsSmsExpiredCard As Boolean, ByVal LoginName As String) As Boolean
        Try
            If Not EziIsSystemLocked() Then
                Dim eziPayment As New PaymentExchange
                SetEziUrl(eziPayment)
                Dim Result As String
                If (IsNewCust) Then
                    ' The start date is sent as text in yyyy-MM-dd form, not as a Date.
                    Result = eziPayment.AddCustomer(clsCentreDetails.EziDigitalKey, CustRef, LastName, LastName, FirstName, "", "", "", "", "", EmailAddress, MobilePhoneNumber, StartDate.ToString("yyyy-MM-dd"), IsSMSPaymentReminder, IsSmsFailedNotification, IsSmsExpiredCard, LoginName)
                Else
                    Result = eziPayment.EditCustomerDetails(clsCentreDetails.EziDigitalKey, "", CustRef, "", LastName, LastName, FirstName, "", "", "", "", "", EmailAddress, MobilePhoneNumber, IsSMSPaymentReminder, IsSmsFailedNotification, IsSmsExpiredCard, LoginName)
                End If
                ' Any reply other than "S" or "P" returns False rather than raising an exception.
                ' Callers must check the result to detect a rejection.
                If (Result <> "S") And (Result <> "P") Then
                    Return False
                Else
                    Return True
                End If
            Else
                ' The lock exception is thrown inside the Try, so it passes through the Catch
                ' below and triggers the message box.
                Throw (New Exception("Ezi Payment System is Locked. Please try after sometime"))
            End If
        Catch ex As Exception
            MsgBox(ex.Message, vbOKOnly, "")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the first row of the first table in the service's DataSet. If the reply has no
    ''' tables, or its first table has no rows, the function falls through to Nothing, so callers
    ''' must handle a missing row.
    ''' </summary>
    Public Function EziGetCustomerDetails(ByVal CustRef As String) As DataRow
        Try
            If Not EziIsSystemLocked() Then
                Dim ds As DataSet
                Dim eziPayment As New PaymentExchange
                SetEziUrl(eziPayment)
                ds = eziPayment.GetCustomerDetails(clsCentreDetails.EziDigitalKey, "", CustRef)
                If ds.Tables.Count > 0 Then
                    If ds.Tables(0).Rows.Count > 0 Then
                        Return ds.Tables(0).Rows(0)
                    End If
                End If
            Else
                Throw (New Exception("Ezi Payment System is Locked. Please try after sometime"))
            End If
        Catch ex As Exception
            Throw
        End Try
        ' Reached only when the reply holds no table or no row. Both the lock and service failures
        ' leave as exceptions instead.
        Return Nothing
    End Function

    ''' <summary>
    ''' Sends the account name, BSB and number as given, with "YES" as a fixed argument. Success is
    ''' mapped from "S" or "P" as in EziUploadCustomer, but failures are rethrown without a message
    ''' box.
    ''' </summary>
    Public Function EziEditCustomerBankAccount(ByVal CustRef As String, ByVal BankAccountName As String, ByVal BankAccountBSB As String, ByVal BankAccountNumber As String) As Boolean
        Try
            If Not EziIsSystemLocked() Then
                Dim eziPayment As New PaymentExchange
                SetEziUrl(eziPayment)
                Dim Result As String = eziPayment.EditCustomerBankAccount(clsCentreDetails.EziDigitalKey, "", CustRef, BankAccountName, BankAccountBSB, BankAccountNumber, "YES", "")
                If (Result <> "S") And (Result <> "P") Then
                    Return False
                Else
                    Return True
                End If
            Else
                Throw (New Exception("Ezi Payment System is Locked. Please try after sometime"))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The card expiry year and month are passed as integers exactly as received, and the card
    ''' number is not checked or changed before sending.
    ''' </summary>
    Public Function EziEditCustomerCreditCard(ByVal CustRef As String, ByVal NameOnCC As String, ByVal CCNumber As String, ByVal CCExpiryYear As Integer, ByVal CCExpiryMonth As Integer) As Boolean
        Try
            If Not EziIsSystemLocked() Then
                Dim eziPayment As New PaymentExchange
                SetEziUrl(eziPayment)
                Dim Result As String = eziPayment.EditCustomerCreditCard(clsCentreDetails.EziDigitalKey, "", CustRef, NameOnCC, CCNumber, CCExpiryYear, CCExpiryMonth, "", "YES", "")
                If (Result <> "S") And (Result <> "P") Then
                    Return False
                Else
                    Return True
                End If
            Else
                Throw (New Exception("Ezi Payment System is Locked. Please try after sometime"))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The amount is sent unchanged with no conversion, and the debit date is sent as yyyy-MM-dd
    ''' text. True means the service answered "S" or "P".
    ''' </summary>
    Public Function EziAddPayment(ByVal CustRef As String, ByVal DebitDate As Date, ByVal AmountInCents As Long, ByVal PaymentReference As String) As Boolean
        Try
            If Not EziIsSystemLocked() Then
                Dim eziPayment As New PaymentExchange
                SetEziUrl(eziPayment)
                Dim Result As String = eziPayment.AddPayment(clsCentreDetails.EziDigitalKey, "", CustRef, DebitDate.ToString("yyyy-MM-dd"), AmountInCents, PaymentReference, "")
                If (Result <> "S") And (Result <> "P") Then
                    Return False
                Else
                    Return True
                End If
            Else
                Throw (New Exception("Ezi Payment System is Locked. Please try after sometime"))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Unlike the other wrappers, this returns the service's reply code itself, so the caller
    ''' decides what "S", "P" or any other code means. A lock still raises an exception.
    ''' </summary>
    Public Function EziDeletePayment(ByVal CustRef As String, ByVal PaymentRef As String) As String
        Try
            If Not EziIsSystemLocked() Then
                Dim eziPayment As New PaymentExchange
                SetEziUrl(eziPayment)
                Dim Result As String = eziPayment.DeletePayment(clsCentreDetails.EziDigitalKey, "", CustRef, PaymentRef, "", 0, "")
                If (Result <> "S") And (Result <> "P") Then
                    Return Result
                Else
                    Return Result
                End If
            Else
                Throw (New Exception("Ezi Payment System is Locked. Please try after sometime"))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Ezi Payment Reference Formatting"

    ''' <summary>
    ''' The returned reference is a fresh GUID string. The ID and guardian names do not change it,
    ''' so two calls with identical arguments give different references.
    ''' </summary>
    Public Function GetNewPaymentReference(ID As String, GuardianLastname As String, GuardianFirstName As String) As String
        Dim PaymentReference = Guid.NewGuid().ToString()
        Dim oldRef = Trim(UCase(ID)) + "|" + Trim(UCase(GuardianLastname)).Replace("'", "") + "|" + Trim(UCase(GuardianFirstName)).Replace("'", "")

        Return PaymentReference

    End Function

#End Region

    Public Function GetPaymentDetail(ByVal PayRef As String) As DataRow
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds the service's date filter from optional bounds, where a Date equal to Nothing means
    ''' no bound. With neither date set, all three filter strings stay empty and no date field is
    ''' named. With only dateFrom set, dtTo becomes today and the field is "PAYMENT". With only
    ''' dateTo set, dtFrom stays empty and the field is "PAYMENT". Only the first table of the reply
    ''' is returned.
    ''' </summary>
    Public Function GetPaymentsSince(dateFrom As Date, dateTo As Date) As DataTable
        Try
            If Not EziIsSystemLocked() Then
                Dim eziPayment As New PaymentExchange
                SetEziUrl(eziPayment)
                Dim dtFrom = ""
                Dim dtTo = ""
                Dim dateField = ""
                ' In VB, comparing a Date with Nothing compares it with Date.MinValue, so only an
                ' unassigned date counts as absent.
                If (dateFrom <> Nothing) Then
                    dtFrom = dateFrom.ToString("yyyy-MM-dd")
                    dateField = "PAYMENT"
                End If
                If (dateTo <> Nothing) Then
                    dtTo = dateTo.ToString("yyyy-MM-dd")
                    dateField = "PAYMENT"
                ElseIf (dateField <> "") Then
                    ' Runs only when a start date was given without an end date, so the range is
                    ' closed at today's date.
                    dtTo = Today().ToString("yyyy-MM-dd")
                End If
                Return eziPayment.GetPaymentsEx(clsCentreDetails.EziDigitalKey, "ALL", "ALL", "ALL", "", dtFrom, dtTo, dateField, "", "").Tables(0)
            Else
                Throw (New Exception("Ezi Payment System is Locked. Please try after sometime"))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Spreads a returned payment (row, from the service) over the local UNALLOC rows in
    ''' dtEziPayment inside a single transaction. The amount to spread is PaymentAmount minus
    ''' TransactionFeeCustomer. For each UNALLOC child row it adds a negative LATE RETURN row,
    ''' unless one already exists for this payment and child, and then reverses that child's share
    ''' through ReversePayment. Example: 100 paid with a fee of 2 leaves 98. UNALLOC rows of 60 and
    ''' 50 take 60 and then 38, leaving 0, so no leftover row is written.
    ''' </summary>
    Public Sub ProcessLateReturn(ByVal row As DataRow, ByVal dtEziPayment As DataTable)
        Dim isLateReturnProcessed As Boolean = False
        Dim lateReturnRow As DataRow = Nothing
        Dim lateReturnId As Integer
        Dim childId As Integer
        Dim familyId As Integer

        Dim tran As OleDbTransaction = Nothing
        Dim conn As New OleDbConnection()
        Dim amount As Decimal = 0
        Dim remainingAmount As Decimal = row.Item("PaymentAmount") - row.Item("TransactionFeeCustomer")

        ' The string returned here is the YearWeek value for every refund, transaction and summary
        ' row this call writes, through ReversePayment.
        Dim ywString As String = clsYearWeekDates.getYearWeekNumber(row.Item("SettlementDate"), 0)

        ' Both values start at 0, so the first reversal creates a new refund. ReversePayment
        ' returns that refund's ID and number by reference, so later children in this loop add to
        ' the same refund.
        Dim unallocRefundNo As Integer = 0
        Dim unallocRefundID As Integer = 0

        conn.ConnectionString = gblConnectionString
        Try
            conn.Open()
            ' Every insert here and inside ReversePayment shares this transaction.
            ' GetEziDebitRefundTypeID, called from ReversePayment, opens its own connection, so a
            ' classification row it creates is outside this transaction.
            tran = conn.BeginTransaction

            For Each ezirowPayment As DataRow In dtEziPayment.Rows
                If (ezirowPayment.Item("EziKMStatus").ToString() = "UNALLOC") Then
                    Dim i As Integer = 0
                    Dim checkrow As DataRow = Nothing
                    lateReturnRow = Nothing
                    ' Both flags are reset for each UNALLOC row so that one child's earlier late
                    ' return does not mark another child as done.
                    isLateReturnProcessed = False
                    childId = ezirowPayment.Item("ChildID")
                    familyId = ezirowPayment.Item("FamilyID")
                    ' Scans every row, not just those after the current one. If several LATE
                    ' RETURN rows match this payment and child, the last one found wins.
                    While i < dtEziPayment.Rows.Count()
                        checkrow = dtEziPayment.Rows(i)
                        ' Rows with no payment ID are skipped before the value comparisons.
                        If Not IsDBNull(checkrow.Item("EziPaymentID")) Then
                            If checkrow.Item("EziPaymentID") = row.Item("PaymentID") Then
                                If checkrow.Item("ChildID") = ezirowPayment.Item("ChildID") Then
                                    If (checkrow.Item("EziKMStatus").ToString() = "LATE RETURN") Then
                                        isLateReturnProcessed = True
                                        lateReturnRow = checkrow
                                    End If
                                End If
                            End If
                        End If
                        i = i + 1
                    End While
                    If (lateReturnRow IsNot Nothing) Then
                        lateReturnId = lateReturnRow.Item("ID")
                    End If
                    ' A LATE RETURN row for this payment and child means the reversal was posted
                    ' on an earlier run, so no row is inserted and no reversal is made.
                    If (isLateReturnProcessed = False) Then
                        Try
                            Dim cmd As New OleDbCommand
                            cmd.Connection = conn
                            cmd.Transaction = tran
                            cmd.CommandText = "insert into EziPayment (EziKMStatus,EziPaymentAmount,EziDebitDate," + _
                                    "EziPaymentID,EziPaymentMethod,EziCustomerAmount,EziSetupFee,EziTranFeeClient," + _
                                    "EziTranFeeCust,EziSettlementDate, EziInvoiceID,EziPaymentStatus,EziBankReturnCode," + _
                                    "EziBankFailedReason,EziPaymentReference,EziUploadDate,ChildID,FamilyID,FamilyReference) " + _
                                    "Values('LATE RETURN',?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                            ' OleDb binds "?" placeholders by position, so the order of these Add
                            ' calls must match the column list above; the parameter names are not
                            ' used for binding.
                            cmd.Parameters.Clear()
                            ' The child's UNALLOC amount is stored negated, so 60 becomes -60. The
                            ' remaining columns copy the service's payment details, with ChildID
                            ' and FamilyID taken from the UNALLOC row.
                            cmd.Parameters.Add("EziPaymentAmount", OleDbType.Currency).Value = ezirowPayment.Item("EziPaymentAmount") * (-1)
                            cmd.Parameters.Add("EziDebitDate", OleDbType.VarChar, 20).Value = row.Item("DebitDate")
                            cmd.Parameters.Add("EziPaymentID", OleDbType.VarChar, 100).Value = row.Item("PaymentID")
                            cmd.Parameters.Add("EziPaymentMethod", OleDbType.VarChar, 5).Value = row.Item("PaymentMethod")
                            cmd.Parameters.Add("EziCustomerAmount", OleDbType.Currency).Value = row.Item("PaymentAmount")
                            cmd.Parameters.Add("EziSetupFee", OleDbType.Currency).Value = row.Item("SetupFee")
                            cmd.Parameters.Add("EziTranFeeClient", OleDbType.Currency).Value = row.Item("TransactionFeeClient")
                            cmd.Parameters.Add("EziTranFeeCust", OleDbType.Currency).Value = row.Item("TransactionFeeCustomer")
                            cmd.Parameters.Add("EziSettlementDate", OleDbType.VarChar, 20).Value = row.Item("SettlementDate")
                            cmd.Parameters.Add("EziInvoiceID", OleDbType.VarChar, 50).Value = row.Item("InvoiceID")
                            cmd.Parameters.Add("EziPaymentStatus", OleDbType.VarChar, 2).Value = row.Item("PaymentStatus")
                            cmd.Parameters.Add("EziBankReturnCode", OleDbType.Integer).Value = row.Item("BankReturnCode")
                            cmd.Parameters.Add("EziBankFailedReason", OleDbType.VarChar, 100).Value = row.Item("BankFailedReason")
                            cmd.Parameters.Add("EziPaymentReference", OleDbType.VarChar, 100).Value = row.Item("PaymentReference")
                            ' EziUploadDate is filled from the settlement date, not from a
                            ' separate upload date.
                            cmd.Parameters.Add("EziUploadDate", OleDbType.Date).Value = row.Item("SettlementDate")
                            cmd.Parameters.Add("ChildID", OleDbType.Integer).Value = ezirowPayment.Item("ChildID")
                            cmd.Parameters.Add("FamilyID", OleDbType.Integer).Value = ezirowPayment.Item("FamilyID")
                            cmd.Parameters.Add("FamilyReference", OleDbType.VarChar, 100).Value = row.Item("YourSystemReference")
                            cmd.ExecuteNonQuery()

                            ' The row just inserted is the highest ID for this payment and child
                            ' within the transaction, so sorting by ID descending reads its ID
                            ' first.
                            cmd.CommandText = "select * from EziPayment where EziPaymentID = '" + Replace(row.Item("PaymentID").ToString(), "'", "''") + "' and ChildID = " & _
                            ezirowPayment.Item("ChildID") & " order by ID desc"
                            Dim rd As OleDbDataReader = cmd.ExecuteReader
                            If rd.Read() Then
                                lateReturnId = rd("ID")
                            End If
                            rd.Close()

                        Catch ex As Exception
                            Throw
                        End Try
                    End If
                    ' Each child takes the smaller of its UNALLOC amount and what is still left,
                    ' so the total never exceeds PaymentAmount minus the customer fee.
                    If remainingAmount >= ezirowPayment.Item("EziPaymentAmount") Then
                        amount = ezirowPayment.Item("EziPaymentAmount")
                    Else
                        amount = remainingAmount
                    End If
                    ' The remainder is reduced even when this child's return was already
                    ' processed. That child's share is therefore still used up and does not reach
                    ' the leftover row.
                    remainingAmount = remainingAmount - amount
                    If (isLateReturnProcessed = False) Then
                        ' Gets the ID of the LATE RETURN row just inserted, and shares the refund
                        ' ID and number by reference across the loop.
                        ReversePayment(lateReturnId, childId, familyId, unallocRefundID, unallocRefundNo, ywString, amount, row.Item("PaymentReference"), row.Item("SettlementDate"), conn, tran)
                    End If
                End If
            Next
            ' Any amount not taken by the UNALLOC rows is kept as a new negative UNALLOC row. This
            ' row carries no ChildID, FamilyID or FamilyReference.
            If (remainingAmount > 0) Then
                Dim cmd As New OleDbCommand
                cmd.Connection = conn
                cmd.Transaction = tran
                cmd.CommandText = "insert into EziPayment (EziKMStatus,EziPaymentAmount,EziDebitDate," +
                        "EziPaymentID,EziPaymentMethod,EziCustomerAmount,EziSetupFee,EziTranFeeClient," +
                        "EziTranFeeCust,EziSettlementDate, EziInvoiceID,EziPaymentStatus,EziBankReturnCode," +
                        "EziBankFailedReason,EziPaymentReference,EziUploadDate) " +
                        "Values('UNALLOC',?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                cmd.Parameters.Clear()
                cmd.Parameters.Add("EziPaymentAmount", OleDbType.Currency).Value = remainingAmount * (-1)
                cmd.Parameters.Add("EziDebitDate", OleDbType.VarChar, 20).Value = row.Item("DebitDate")
                cmd.Parameters.Add("EziPaymentID", OleDbType.VarChar, 100).Value = row.Item("PaymentID")
                cmd.Parameters.Add("EziPaymentMethod", OleDbType.VarChar, 5).Value = row.Item("PaymentMethod")
                cmd.Parameters.Add("EziCustomerAmount", OleDbType.Currency).Value = row.Item("PaymentAmount")
                cmd.Parameters.Add("EziSetupFee", OleDbType.Currency).Value = row.Item("SetupFee")
                cmd.Parameters.Add("EziTranFeeClient", OleDbType.Currency).Value = row.Item("TransactionFeeClient")
                cmd.Parameters.Add("EziTranFeeCust", OleDbType.Currency).Value = row.Item("TransactionFeeCustomer")
                cmd.Parameters.Add("EziSettlementDate", OleDbType.VarChar, 20).Value = row.Item("SettlementDate")
                cmd.Parameters.Add("EziInvoiceID", OleDbType.VarChar, 50).Value = row.Item("InvoiceID")
                cmd.Parameters.Add("EziPaymentStatus", OleDbType.VarChar, 2).Value = row.Item("PaymentStatus")
                cmd.Parameters.Add("EziBankReturnCode", OleDbType.Integer).Value = row.Item("BankReturnCode")
                cmd.Parameters.Add("EziBankFailedReason", OleDbType.VarChar, 100).Value = row.Item("BankFailedReason")
                cmd.Parameters.Add("EziPaymentReference", OleDbType.VarChar, 100).Value = row.Item("PaymentReference")
                cmd.Parameters.Add("EziUploadDate", OleDbType.Date).Value = row.Item("SettlementDate")

                cmd.ExecuteNonQuery()
            End If

            ' The transaction commits only after every row and every reversal has succeeded, so a
            ' return is posted completely or not at all.
            tran.Commit()
            conn.Close()

        Catch ex As Exception
            ' tran stays Nothing if opening the connection or starting the transaction failed, so
            ' rollback runs only when a transaction exists.
            If tran IsNot Nothing Then
                tran.Rollback()
            End If
            conn.Close()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Posts one reversal inside the caller's connection and transaction: a refund header (reused
    ''' or new), a type 3 Transactions row, a refund total, a CCBSummary RefundGiven value, and the
    ''' link from the EziPayment row. RcptID and RcptNo are ByRef, so the caller receives the refund
    ''' used and can pass it into the next call. Inserting never changes from True, so a new
    ''' transaction row is always inserted and its ID is always read back.
    ''' </summary>
    Public Sub ReversePayment(ByVal EziPayId As Integer, ByVal ChildID As Integer, ByVal FamilyID As Integer, ByRef RcptID As Integer, ByRef RcptNo As Integer, _
                            ByVal YW As String, ByVal Amount As Decimal, ByVal PayRef As String, ByVal RcptDate As Date, ByVal conn As OleDbConnection, ByVal tran As OleDbTransaction)
        Dim SQL As String, RcptGUID As String
        Dim rdr As IDataReader
        Dim InsertStmt As Boolean = False
        Dim IsNewSummary As Boolean = False
        Dim NewID As Integer
        Dim CCBSummaryID As Integer
        Dim TransGUID As String
        Dim Inserting As Boolean = True
        Try
            ' A refund ID passed in is kept only if that Refunds row still exists, in which case
            ' its number is reused. Otherwise the ID becomes -1 so that a new refund is created.
            If (RcptID > 0) Then
                Dim IsExist As Boolean = False
                SQL = "select * from Refunds where ID = " & RcptID
                rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteReader

                If rdr.Read Then
                    IsExist = True
                    RcptNo = NumCheck(rdr("RefundNo"))
                End If
                rdr.Close()
                If (IsExist = False) Then
                    RcptID = -1
                End If
            End If

            ' A new refund number is one more than the current highest RefundNo, so a highest of
            ' 41 gives 42. The read happens inside the caller's transaction.
            If RcptID <= 0 Then
                RcptNo = 1
                SQL = "select max(RefundNo) from Refunds"
                rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteReader

                If rdr.Read Then
                    RcptNo = NumCheck(rdr(0))
                    RcptNo += 1
                End If
                rdr.Close()
            End If

            ' A new refund starts with TotalAmount equal to this reversal's amount. Its ID is then
            ' found by the GUID generated for this call, because the insert does not return the
            ' ID.
            If RcptID <= 0 Then
                InsertStmt = True
                RcptGUID = Guid.NewGuid.ToString
                SQL = "insert into Refunds ({0}) values ({1})"
                ' The statement text starts as a template with {0} and {1} slots. It is passed
                ' through MakeSql once for each column and then through CleanSql before it runs.
                MakeSql(SQL, "ChgDate", "'" & Today.ToString & "'", False, True)
                MakeSql(SQL, "ChgUser", 0)
                MakeSql(SQL, "RefundNo", RcptNo)
                MakeSql(SQL, "RefundDate", "'" & RcptDate.ToString & "'")
                MakeSql(SQL, "RefundType", GetEziDebitRefundTypeID)
                MakeSql(SQL, "TotalAmount", Amount)
                MakeSql(SQL, "YearWeek", "'" & YW & "'")
                MakeSql(SQL, "[GUID]", "'" & RcptGUID & "'")
                MakeSql(SQL, "FamilyID", FamilyID)
                CleanSql(SQL)
                Call New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteNonQuery()

                rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = "select ID from Refunds where GUID = '" & RcptGUID & "'"}.ExecuteReader
                If rdr.Read Then
                    RcptID = rdr(0)
                Else
                    Throw New Exception("Expected ReceiptID")
                End If
                rdr.Close()
            End If

            TransGUID = ""
            TransGUID = Guid.NewGuid.ToString
            SQL = "insert into Transactions ({0}) values({1})"

            ' The transaction row is type 3 and points at the refund through EntryID, which is
            ' what the DSum totals below match on.
            MakeSql(SQL, "ChgDate", "'" & Today.ToString & "'", Not Inserting, True)
            MakeSql(SQL, "ChgUser", 0, Not Inserting)
            MakeSql(SQL, "ChildID", ChildID, Not Inserting)
            MakeSql(SQL, "FamilyID", FamilyID, Not Inserting)
            MakeSql(SQL, "YearWeek", "'" & YW & "'", Not Inserting)
            MakeSql(SQL, "EntryID", RcptID, Not Inserting)
            MakeSql(SQL, "EntryType", "3", Not Inserting)
            MakeSql(SQL, "Amount", Amount, Not Inserting)
            MakeSql(SQL, "Description", "'Ezi Debit Return'", Not Inserting)
            MakeSql(SQL, "EziPaymentReference", "'" & Replace(PayRef, "'", "''") & "'", Not Inserting)
            MakeSql(SQL, "TransDate", "'" & RcptDate.ToString("yyyy\/MM\/dd") & "'", Not Inserting)
            If Inserting Then
                MakeSql(SQL, "[GUID]", "'" & TransGUID & "'", False)
            End If
            CleanSql(SQL)
            Call New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteNonQuery()


            NewID = 0
            If Inserting Then
                ' The new transaction ID is found by its GUID and written to
                ' EziPayment.TransactionID at the end.
                rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = "select ID from Transactions where GUID = '" & TransGUID & "'"}.ExecuteReader
                If rdr.Read Then
                    NewID = rdr(0)
                Else
                    Throw New Exception("Expected TransactionID")
                End If
                rdr.Close()
            End If

            'FamilyID is added on since it could have changed
            If Not (InsertStmt) Then
                ' For a refund that already existed, TotalAmount is recomputed as the sum of all
                ' type 3 transactions whose EntryID is this refund. For example, an existing 60
                ' plus a new 38 gives 98.
                SQL = "update refunds set Refunds.TotalAmount = DSum (""Amount"", ""Transactions"", ""EntryID="" & Refunds.ID " & _
                       " & "" and EntryType=3""), FamilyID = " & FamilyID & " where Refunds.ID = {0}"
                SQL = String.Format(SQL, RcptID)
                Call New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteNonQuery()
            End If

            ' There is at most one summary row per YearWeek and child. A new row starts with
            ' RefundGiven equal to this amount, and an existing row has RefundGiven recomputed
            ' from all type 3 transactions for that week and child.
            SQL = "SELECT * FROM CCBSummary WHERE CCBSummary.YearWeek='{0}' AND CCBSummary.ChildID={1}"
            SQL = String.Format(SQL, YW, ChildID)
            rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteReader
            CCBSummaryID = -1
            If (rdr.Read()) Then
                IsNewSummary = False
                CCBSummaryID = rdr.Item("ID")
            Else
                IsNewSummary = True
            End If
            rdr.Close()

            If (IsNewSummary) Then
                SQL = "insert into CCBSummary ({0}) values({1})"
                MakeSql(SQL, "ChgDate", "'" & Today.ToString & "'", False, True)
                MakeSql(SQL, "ChgUser", 0, False)
                MakeSql(SQL, "ChildID", ChildID, False)
                MakeSql(SQL, "YearWeek", "'" & YW & "'", False)
                MakeSql(SQL, "FamilyID", FamilyID, False)
                MakeSql(SQL, "RefundGiven", Amount, False)
                CleanSql(SQL)
            Else
                SQL = "update CCBSummary Set RefundGiven = DSum(""Amount"",""Transactions"",""YearWeek='{0}' and EntryType=3 and ChildID={1}"") where ID = " & CCBSummaryID
                SQL = String.Format(SQL, YW, ChildID)
            End If

            Call New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteNonQuery()

            ' Links the EziPayment row to the new transaction. If no row has this ID, the update
            ' changes nothing and raises no error.
            SQL = "update EziPayment set TransactionID = " & NewID & " where ID = " & EziPayId
            Call New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteNonQuery()


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Posts a payment as a receipt in its own connection and transaction: a receipt header (reused
    ''' or new), a type 1 Transactions row (inserted or updated by TransID), a receipt total, a
    ''' CCBSummary AmountPaid value, and finally marks the EziPayment row COMPLETED. RcptID and
    ''' RcptNo are ByRef, so a caller can pass one receipt into several calls.
    ''' </summary>
    Public Sub CreateOrUpdateTransaction(ByVal EziPayId As Integer, ByVal TransID As Integer, ByRef RcptID As Integer, ByRef RcptNo As Integer, _
                                       ByVal ChildID As Integer, ByVal FamilyID As Integer, _
                                       ByVal YW As String, ByVal Amount As Decimal, ByVal PayRef As String, ByVal RcptDate As Date)
        Dim SQL As String, RcptGUID As String
        Dim rdr As IDataReader
        Dim InsertStmt As Boolean = False
        Dim IsNew As Boolean = True
        Dim IsNewSummary As Boolean = False
        Dim CCBSummaryID As Integer
        Dim TransGUID As String

        Dim conn As New OleDbConnection()
        Dim tran As OleDbTransaction = Nothing

        Try
            conn.ConnectionString = gblConnectionString
            conn.Open()
            tran = conn.BeginTransaction

            If (TransID <= 0 AndAlso Trim(PayRef) <> "") Then
                SQL = "Select EntryID from Transactions where EziPaymentReference = '" & Trim(PayRef).Replace("'", "''") + "'"
                rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteReader
                If rdr.Read Then
                    If NumCheck(rdr("EntryID")) > 0 Then
                        NumCheck(rdr("EntryID"))
                    End If
                End If
                rdr.Close()
                Dim existingPayment As Integer = GetData("Count(ID)", "EziPayment", "EziPaymentReference = '" & Trim(PayRef).Replace("'", "''") + "'")
            End If

            ' An existing transaction switches the method to update mode and supplies its receipt
            ' through EntryID, overriding any RcptID passed in.
            If TransID > 0 Then
                SQL = "Select * From Transactions Where ID = " & TransID
                rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteReader
                If rdr.Read Then
                    IsNew = False
                    If NumCheck(rdr("EntryID")) > 0 Then
                        RcptID = NumCheck(rdr("EntryID"))
                    End If
                End If
                rdr.Close()
            End If

            ' A receipt ID is kept only if the Receipt row still exists, and its number is reused.
            ' Otherwise it is reset to -1 so that a new receipt is made.
            If (RcptID > 0) Then
                Dim IsExist As Boolean = False
                SQL = "select * from Receipt where ID = " & RcptID
                rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteReader

                If rdr.Read Then
                    IsExist = True
                    RcptNo = NumCheck(rdr("ReceiptNo"))
                End If
                rdr.Close()
                If (IsExist = False) Then
                    RcptID = -1
                End If
            End If

            ' A new receipt number is one more than the highest ReceiptNo, read inside this
            ' transaction.
            If RcptID <= 0 Then
                RcptNo = 1
                SQL = "select max(receiptno) from receipt"
                rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteReader

                If rdr.Read Then
                    RcptNo = NumCheck(rdr(0))
                    RcptNo += 1
                End If
                rdr.Close()
            End If

            ' A new receipt starts with TotalAmount equal to this amount and BankID 0. Its ID is
            ' read back by the ReceiptGUID generated here.
            If RcptID <= 0 Then
                InsertStmt = True
                RcptGUID = Guid.NewGuid.ToString
                SQL = "insert into Receipt ({0}) values ({1})"
                MakeSql(SQL, "ChgDate", "'" & Today.ToString & "'", False, True)
                MakeSql(SQL, "ChgUser", 0)
                MakeSql(SQL, "ReceiptNo", RcptNo)
                MakeSql(SQL, "ReceiptDate", "'" & RcptDate.ToString & "'")
                MakeSql(SQL, "Description", "'Ezi Debit Payment'", False)
                ' GetEziDebitPaymentTypeID runs on its own connection, so a classification it
                ' creates is not undone by this method's rollback.
                MakeSql(SQL, "PaymentType", GetEziDebitPaymentTypeID)
                MakeSql(SQL, "TotalAmount", Amount)
                MakeSql(SQL, "YearWeek", "'" & YW & "'")
                MakeSql(SQL, "BankID", 0)
                MakeSql(SQL, "ReceiptGUID", "'" & RcptGUID & "'")
                MakeSql(SQL, "FamilyID", FamilyID)
                CleanSql(SQL)
                Call New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteNonQuery()

                rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = "select ID from Receipt where ReceiptGUID = '" & RcptGUID & "'"}.ExecuteReader
                If rdr.Read Then
                    RcptID = rdr(0)
                Else
                    Throw New Exception("Expected ReceiptID")
                End If
                rdr.Close()
            End If

            TransGUID = ""
            ' A new transaction gets a fresh TransactionsGUID so that its ID can be read back. An
            ' existing one is updated in place by TransID.
            If IsNew Then
                TransGUID = Guid.NewGuid.ToString
                SQL = "insert into Transactions ({0}) values({1})"
            Else
                SQL = "update Transactions set {0} where ID = " & TransID
            End If

            MakeSql(SQL, "ChgDate", "'" & Today.ToString & "'", Not IsNew, True)
            MakeSql(SQL, "ChgUser", 0, Not IsNew)
            MakeSql(SQL, "ChildID", ChildID, Not IsNew)
            MakeSql(SQL, "FamilyID", FamilyID, Not IsNew)
            MakeSql(SQL, "YearWeek", "'" & YW & "'", Not IsNew)
            MakeSql(SQL, "EntryID", RcptID, Not IsNew)
            MakeSql(SQL, "EntryType", "1", Not IsNew)
            MakeSql(SQL, "Amount", Amount, Not IsNew)
            ' The receipt number is built into the description, so receipt 42 gives 'Ezi Debit
            ' Payment Rec 42'.
            MakeSql(SQL, "Description", "'Ezi Debit Payment Rec " & RcptNo & "'", Not IsNew)
            MakeSql(SQL, "EziPaymentReference", "'" & Replace(PayRef, "'", "''") & "'", Not IsNew)
            MakeSql(SQL, "TransDate", "'" & RcptDate.ToString("yyyy\/MM\/dd") & "'", Not IsNew)
            If IsNew Then
                MakeSql(SQL, "[TransactionsGUID]", "'" & TransGUID & "'", False)
            End If
            CleanSql(SQL)
            Call New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteNonQuery()

            If IsNew Then
                rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = "select ID from Transactions where TransactionsGUID = '" & TransGUID & "'"}.ExecuteReader
                If rdr.Read Then
                    TransID = rdr(0)
                Else
                    Throw New Exception("Expected TransactionID")
                End If
                rdr.Close()
            End If

            'FamilyID is added on since it could have changed
            If Not InsertStmt Then
                ' For a receipt that already existed, TotalAmount becomes the sum of every type 1
                ' transaction whose EntryID is this receipt, which includes the row just inserted
                ' or updated.
                SQL = "Update Receipt set Receipt.TotalAmount = DSum (""Amount"", ""Transactions"", ""EntryID=""" + _
                      " & Receipt.ID " + _
                      " & "" and EntryType=1""), FamilyID = " & FamilyID & " where Receipt.ID = {0}"
                SQL = String.Format(SQL, RcptID)
                Call New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteNonQuery()
            End If

            SQL = "SELECT * FROM CCBSummary WHERE CCBSummary.YearWeek='{0}' AND CCBSummary.ChildID={1}"
            SQL = String.Format(SQL, YW, ChildID)
            rdr = New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteReader
            CCBSummaryID = -1
            If (rdr.Read()) Then
                IsNewSummary = False
                CCBSummaryID = rdr.Item("ID")
            Else
                IsNewSummary = True
            End If
            rdr.Close()

            ' A new summary row records AmountPaid and ReceiptNo. An existing row has only
            ' AmountPaid recomputed from the type 1 transactions for that week and child, and its
            ' ReceiptNo is left as it was.
            If (IsNewSummary) Then
                SQL = "insert into CCBSummary ({0}) values({1})"
                MakeSql(SQL, "ChgDate", "'" & Today.ToString & "'", False, True)
                MakeSql(SQL, "ChgUser", 0, False)
                MakeSql(SQL, "ChildID", ChildID, False)
                MakeSql(SQL, "YearWeek", "'" & YW & "'", False)
                MakeSql(SQL, "FamilyID", FamilyID, False)
                MakeSql(SQL, "AmountPaid", Amount, False)
                MakeSql(SQL, "ReceiptNo", RcptNo, False)
                CleanSql(SQL)
            Else
                SQL = "update CCBSummary Set AmountPaid = DSum(""Amount"",""Transactions"",""YearWeek='{0}' and EntryType=1 and ChildID={1}"") where ID = " & CCBSummaryID
                SQL = String.Format(SQL, YW, ChildID)
            End If

            Call New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteNonQuery()

            ' Links the EziPayment row to the transaction and marks it COMPLETED in the same
            ' transaction, so the status changes only if all the postings above commit.
            SQL = "update EziPayment set TransactionID = " & TransID & ", EziKMStatus = 'COMPLETED' where ID = " & EziPayId
            Call New OleDbCommand With {.Connection = conn, .Transaction = tran, .CommandText = SQL}.ExecuteNonQuery()
            tran.Commit()

        Catch ex As Exception
            ' A failure rolls back every write in this method and is passed back to the caller,
            ' so a receipt ID that was rolled back is not kept.
            If tran IsNot Nothing Then
                tran.Rollback()
            End If
            Throw

        Finally
            ' The connection closes on both the success and the failure path, after any rollback
            ' has run.
            conn.Close()
        End Try

    End Sub

    Private Sub UpdateSummaryTotal(ByVal YW As String, ByVal CHILDID As Integer, ByVal Conn As OleDbConnection)

    End Sub


End Module
