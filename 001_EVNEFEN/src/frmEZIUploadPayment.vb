' Lists families with active direct debit and their children, works out how much can be debited
' for each child, and uploads the selected amounts one family at a time. LoadData runs on a
' background thread. It fills the "Children" table, adds computed columns, runs CalculateBalance,
' and then marshals SetDataSource onto the UI thread to bind the grid and load saved family lists.
' An upload writes EziPayment rows as UPLOADING inside a transaction, then calls the debit
' service, then marks those rows UPLOADED or deletes them. Both the calculation and the upload
' depend on rows arriving ordered by family ID. Button1_Click matches payments reported for today
' against EziPayment rows and posts transactions for the successful ones.
Imports System.Data.OleDb

Public Class frmEziUploadPayment
    ''' <summary>
    ''' Holds the single "Children" table. LoadData fills it on a background thread, SetDataSource
    ''' binds it to the grid, and the selection, upload and print code all read and write its rows.
    ''' </summary>
    Private data As New DataSet
    ''' <summary>
    ''' Counts the rows CalculateBalance has processed. SetProgress uses this count modulo 5 to
    ''' animate the caption dots.
    ''' </summary>
    Private mProgressCount As Integer = 0
    ''' <summary>
    ''' Set once the form has closed, so the background load stops its row loop and skips the final
    ''' Invoke.
    ''' </summary>
    Private mClosed As Boolean
    ''' <summary>
    ''' A parameterless delegate, used with Me.Invoke to run SetProgress and SetDataSource on the UI
    ''' thread.
    ''' </summary>
    Private Delegate Sub setDataDelegate()
    ''' <summary>
    ''' Holds the saved lists (List) and their family memberships (ListFamily). LoadList fills it,
    ''' ListChanged reads it and butSaveList_Click writes it back.
    ''' </summary>
    Private mDsReports As New dsReports
    ''' <summary>
    ''' The flag is raised after the base close. The LoadData thread checks it before touching the
    ''' form again.
    ''' </summary>
    Protected Overrides Sub OnClosed(e As EventArgs)
        MyBase.OnClosed(e)
        mClosed = True
    End Sub
    ''' <summary>
    ''' Runs on the background thread and fills Balance, UploadAmount and OriginalUploadAmount for
    ''' every child row. Example: a family cap of 100 with child balances of 60 and 70. The first
    ''' child gets 60, leaving 40. The second child's 70 exceeds 40, so it gets 40 and the cap drops
    ''' to 0. With a cap of 0 the family is uncapped and each child gets its full balance.
    ''' </summary>
    Private Sub CalculateBalance()

        ' For each child in the list get the total amount that has been paid.  Exclude current uploads
        ' deduct that from the max amount payable ( if any )
        ' then deduct any amount in the families account to calculate the balance owing.

        Dim lastFamily As Integer = -1
        ' The remaining family-level cap. It is reset whenever the family ID changes.
        Dim availableEzi As Decimal
        ' True when the family's max amount is 0, which means the cap never limits that family's
        ' uploads.
        Dim blnCalculateAvailable As Boolean

        For Each lRow As DataRow In data.Tables("Children").Rows
            mProgressCount += 1
            ' Leaving early leaves the later rows with null computed columns. AcceptChanges below
            ' still runs.
            If mClosed Then Exit For
            Try
                ' Invoke blocks until the UI thread has updated the caption. Any exception, for
                ' example from a form that is already disposed, is swallowed so the calculation
                ' carries on.
                If Me.InvokeRequired Then
                    Me.Invoke(New setDataDelegate(AddressOf SetProgress))
                End If
            Catch ex As Exception

            End Try

            ' A null or False EziDebit flag marks the child Inactive. CellFormatting then shows
            ' the row in red because its status is non-empty.
            If IsDBNull(lRow("EziDebit")) OrElse Not lRow("EziDebit") Then
                lRow("Status") = "Inactive"
            End If

            ' The balance comes from Calc_OB_FromSummary for this child, up to the week typed in
            ' txtEndingWeek.
            lRow("Balance") = Calc_OB_FromSummary(lRow("CHILDID"), txtEndingWeek.Text)

            ' Deduct any previous debits until the current weeks payment has been made.

            Dim amntUp As Decimal = CalcEziUploaded(lRow("CHILDID"))
            ' Amounts already uploaded are subtracted and the result is floored at zero. For
            ' example, a balance of 50 with 80 already uploaded gives 0, not -30.
            lRow("Balance") = Math.Max(lRow("Balance") - amntUp, 0)

            ' Check to work out available for upload for this child.  Total is dictated by max debit at family level

            If lRow("ID") <> lastFamily Then
                ' DecCheck converts the stored maximum to a decimal. A result of 0 is treated as
                ' "no cap".
                availableEzi = DecCheck(lRow("EziDebitMaxAmount"))
                blnCalculateAvailable = (availableEzi = 0)
                lastFamily = lRow("ID")
            End If
            ' The child takes its whole balance when the family is uncapped or the remaining cap
            ' covers it. Otherwise it takes whatever cap is left, and the cap drops to zero.
            If blnCalculateAvailable OrElse availableEzi >= lRow("Balance") Then
                lRow("UploadAmount") = lRow("Balance")
                ' For an uncapped family availableEzi starts at 0 and goes negative here. Because
                ' blnCalculateAvailable stays True, the first branch is still always taken.
                availableEzi -= lRow("UploadAmount")
            Else
                lRow("UploadAmount") = availableEzi
                availableEzi = 0
            End If
            ' The family cap has already been reduced by this child's amount before the amount is
            ' zeroed here.
            If IsDBNull(lRow("EziDebit")) OrElse Not lRow("EziDebit") Then
                lRow("UploadAmount") = 0 'cancel out amount if ezi debit not active
            End If
            ' Keeps the computed amount so that SelectAll and ListChanged can restore it after the
            ' user edits UploadAmount in the grid.
            lRow("OriginalUploadAmount") = lRow("UploadAmount")

        Next

        ' Makes the computed values the table's baseline, so it holds no pending row changes.
        data.AcceptChanges()
    End Sub
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Me.StartPosition = FormStartPosition.Manual
        ' ParentForm must be set when the form loads, otherwise this line throws.
        Me.Height = Me.ParentForm.ClientSize.Height - 240
        ' Stays disabled until SetDataSource has bound the loaded data.
        btnUpload.Enabled = False
        ' LoadData runs off the UI thread, so every form update it makes goes through Me.Invoke.
        Dim dataThread As Threading.Thread = New Threading.Thread(New Threading.ThreadStart(AddressOf LoadData))

        'setup a background thread to do work and then return control to this form
        dataThread.Start()
        ' MyBase.OnLoad has already raised Load, which runs frmEziUploadPayment_Load. That means
        ' hiding the button here overrides the visibility set there for these three approval IDs.
        If clsCentreDetails.ServiceCCBApprovalIDLDC = "1-1D7G1Y" Or clsCentreDetails.ServiceCCBApprovalIDLDC = "1-631-245" Or clsCentreDetails.ServiceCCBApprovalIDLDC = "1-Q8RENL" Then
            btnUpload.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Colours cells by the row's Status. Column index 5 is always white. "UPLOADED"
    ''' (case-insensitive) is light green. Any other non-empty status, such as Inactive, error text
    ''' or a service reply, is red. An empty status is light yellow. Any exception is swallowed, so
    ''' a bad row keeps its default style.
    ''' </summary>
    Private Sub FamiliesDataGridView_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles FamiliesDataGridView.CellFormatting
        Try
            If e.ColumnIndex = 5 Then
                e.CellStyle.BackColor = System.Drawing.Color.White
            Else
                If TypeOf FamiliesDataGridView.Rows(e.RowIndex).DataBoundItem Is DataRowView Then
                    Dim lRow As DataRowView = FamiliesDataGridView.Rows(e.RowIndex).DataBoundItem
                    If Not lRow Is Nothing Then
                        If UCase(Trim(lRow("Status").ToString())) = "UPLOADED" Then
                            e.CellStyle.BackColor = System.Drawing.Color.LightGreen
                        Else
                            If Trim(lRow("Status").ToString) <> "" Then
                                e.CellStyle.BackColor = System.Drawing.Color.Red
                            Else
                                e.CellStyle.BackColor = System.Drawing.Color.LightYellow

                            End If
                        End If
                    End If
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Shows the row's Status text as the tooltip on whichever cell the mouse enters. Header cells,
    ''' with index -1, are skipped.
    ''' </summary>
    Private Sub FamiliesDataGridView_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles FamiliesDataGridView.CellMouseEnter
        Try
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso Not FamiliesDataGridView.Rows(e.RowIndex) Is Nothing AndAlso Not FamiliesDataGridView.Rows(e.RowIndex).DataBoundItem Is Nothing Then
                FamiliesDataGridView.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = CType(FamiliesDataGridView.Rows(e.RowIndex).DataBoundItem, DataRowView).Item("Status").ToString
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The Click events of both btnUpload and Button1 start the same upload.
    ''' </summary>
    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click, Button1.Click

        UpLoadAmountsOwingV3_5()

    End Sub

    ''' <summary>
    ''' Walks the family-ordered rows and collects qualifying child payments into a batch. When the
    ''' family ID changes, it sends the previous family's batch to UploadFamilyPaymentsV3_5, and it
    ''' sends the last family's batch after the loop. All batches share one open connection.
    ''' </summary>
    Private Sub UpLoadAmountsOwingV3_5()

        ' A value of 0 means no family has been started yet, so the first row always begins a new
        ' batch.
        Dim PrevFamily As Long = 0
        Dim strFamilyRef As String = ""
        Dim strEzipmntReference As String = ""
        Dim FamilySurname As String
        Dim FamilyFName As String


        ' Commits any cell still being edited, so the data rows hold the amounts the user typed.
        FamiliesDataGridView.EndEdit()
        Dim conn As OleDbConnection = New OleDbConnection
        conn.ConnectionString = gblConnectionString


        ' Checks every row, selected or not. One amount above its balance stops the whole upload
        ' before anything is written.
        For Each lRow As DataRow In data.Tables("Children").Rows
            If lRow("UploadAmount") > lRow("Balance") Then
                MsgBox("You cannot upload amount greater than owing")
                Exit Sub
            End If
        Next

        ' This method never re-enables the button, including on the error exit below.
        btnUpload.Enabled = False
        Try
            conn.Open()

            Dim Payments As ArrayList = Nothing

            Dim FamilyTotalAmt As Decimal = 0.0# 'amount being uploaded per family
            Dim i As Integer = 0

            ' A family's batch is sent when the next family's first row arrives. The final family
            ' is handled after the loop.
            For Each lRow As DataRow In data.Tables("Children").Rows

                If PrevFamily <> lRow("ID") Then
                    'This is a new instance so upload previous family data

                    If Trim(strFamilyRef) <> "" Then
                        ' A batch is sent only when the previous family had at least one
                        ' qualifying payment. Families whose rows were all unselected send
                        ' nothing.
                        If PrevFamily > 0 AndAlso Not Payments Is Nothing AndAlso Payments.Count > 0 Then
                            'Upload this family

                            strEzipmntReference = Mid(strEzipmntReference, 1, 50)
                            Dim intlen As Integer = strEzipmntReference.Length

                            ' FamilyTotalAmt is the sum of this family's qualifying upload
                            ' amounts. Together with the truncated reference, it identifies the
                            ' single debit for the family.
                            UploadFamilyPaymentsV3_5(PrevFamily, Payments, strFamilyRef, FamilyTotalAmt, strEzipmntReference, conn)


                        End If
                    End If
                    'Init for next family
                    Payments = New ArrayList
                    ' Reset for the new family. The family reference is taken from this first row
                    ' of the family.
                    PrevFamily = lRow("ID")
                    FamilySurname = lRow("GuardiansSurname").ToString
                    FamilyFName = lRow("GuardiansFirstName").ToString()
                    strFamilyRef = Trim(lRow("EZIReference").ToString)
                    i = 0
                    FamilyTotalAmt = 0.0#
                    'End of setting up for new family
                End If

                ' A child qualifies only with a positive amount, a Selected value of True and a
                ' non-empty reference. Other rows still start a family but add nothing to its
                ' batch.
                If lRow("UploadAmount") > 0 AndAlso
                            Not IsDBNull(lRow("Selected")) AndAlso
                            lRow("Selected") AndAlso
                            Trim(lRow("EZIReference").ToString) <> "" Then

                    ' The reference is the last two characters of CCMSLoginID plus a yyMMddHHmm
                    ' stamp. "HH" is 24-hour, so 2:05 am gives "0205" and 2:05 pm gives "1405". Mid rejects
                    ' a start below 1, so a login ID shorter than 2 characters throws here.
                    If i = 0 Then
                        strEzipmntReference = Mid(clsCentreDetails.CCMSLoginID, Len(clsCentreDetails.CCMSLoginID) - 1, 2)
                        strEzipmntReference = strEzipmntReference & Now.ToString("yyMMddHHmm")
                    End If

                    i += 1
                    ' Each child appends "C<n>=<ChildID>$<amount>". For example, child 345 as the
                    ' second child with 12.5 adds "C2=345$12.50". N2 also adds group separators,
                    ' so 1234.5 becomes "1,234.50". The 12-character prefix leaves 38 characters
                    ' before the 50-character cut.
                    strEzipmntReference = strEzipmntReference & "C" & CStr(i) & "=" & lRow("ChildID").ToString & "$" & Format(lRow("UploadAmount"), "N2")

                    Dim payment As ChildPayment = New ChildPayment
                    payment.ChildID = lRow("CHILDID")
                    payment.FamilyID = lRow("ID")
                    payment.UploadAmount = lRow("UploadAmount")
                    ' The data row is kept so the upload routine can write its Status back, which
                    ' the grid then shows.
                    payment.Row = lRow
                    ' The family total is the sum of these same amounts. It is sent to the service
                    ' in cents.
                    FamilyTotalAmt += lRow("UploadAmount")
                    Payments.Add(payment)

                End If

            Next

            'end of data room.determine whether to upload last family
            If Trim(strFamilyRef) <> "" Then
                If PrevFamily > 0 AndAlso Not Payments Is Nothing AndAlso Payments.Count > 0 Then
                    'Upload this family
                    strEzipmntReference = Mid(strEzipmntReference, 1, 50)
                    ' Sends the final family's batch, using the same rules as the in-loop send.
                    UploadFamilyPaymentsV3_5(PrevFamily, Payments, strFamilyRef, FamilyTotalAmt, strEzipmntReference, conn)

                End If
            End If
        Catch ex As Exception
            ' An exception from any family stops the loop. Families already sent stay sent, and
            ' later families are not attempted.
            MsgBox("Error: " & ex.Message, MsgBoxStyle.OkOnly, "Upload Failed")
            FamiliesDataGridView.Refresh()
            Exit Sub
        Finally


            ' Runs on both the normal path and the early Exit Sub in the Catch.
            conn.Close()
        End Try

        MsgBox("Upload Complete")
        FamiliesDataGridView.Refresh()
    End Sub


    ''' <summary>
    ''' Inserts one EziPayment row per child as UPLOADING and commits them. It then asks the debit
    ''' service for a single payment of the family total. On the reply "Uploaded" the rows become
    ''' UPLOADED. On any other reply they are deleted. The local rows exist before the service is
    ''' called. Every child row's Status receives the reply text.
    ''' </summary>
    Private Sub UploadFamilyPaymentsV3_5(FamilyID As Long, Payments As ArrayList, FamilyRef As String, TotalAmt As Decimal, EziPaymentReference As String, conn As IDbConnection)
        'Create sql command
        Dim username As String = Mid(clsCentreDetails.KMLoginFirstName & "  " & clsCentreDetails.KMLoginLastName, 1, 50)

        If FamilyID > 0 Then
            Try
                Dim trans As OleDbTransaction = Nothing
                Dim DoneWithEzi As String = ""
                Try

                    ' The transaction covers only the inserts. The later update and delete run
                    ' outside it.
                    trans = conn.BeginTransaction()
                    For Each pmnt As ChildPayment In Payments
                        Dim cmd As OleDbCommand = New OleDbCommand
                        cmd.Transaction = trans
                        cmd.Connection = conn
                        cmd.CommandText = "insert into EziPayment (EziPaymentReference,EziUploadDate,EziPaymentAmount,EziKMStatus,FamilyReference,FamilyID,ChildID,  UserName ) Values (?,?,?,'UPLOADING',?,?,?,?)"
                        cmd.Parameters.AddWithValue("EziPaymentReference", EziPaymentReference)
                        ' The escaped slashes force a literal "/" whatever the culture, and HH is
                        ' 24-hour, so 2:05 pm is written as "14:05:00".
                        cmd.Parameters.AddWithValue("EziUploadDate", Now.ToString("yyyy\/MM\/dd HH:mm:ss"))
                        ' OleDb binds parameters by position, not by name, so the order of these
                        ' Add calls must match the order of the ? placeholders.
                        cmd.Parameters.Add("EziPaymentAmount", OleDbType.Currency, 0).Value = pmnt.UploadAmount
                        cmd.Parameters.AddWithValue("FamilyReference", FamilyRef)
                        cmd.Parameters.Add("FamilyID", OleDbType.Integer, 0).Value = FamilyID
                        cmd.Parameters.Add("ChildID", OleDbType.Integer, 0).Value = pmnt.ChildID
                        cmd.Parameters.AddWithValue("UserName", username)
                        cmd.ExecuteNonQuery()
                    Next
                    trans.Commit()
                    ' Clearing trans stops the Catch below from rolling back a transaction that
                    ' has already committed.
                    trans = Nothing
                    'Do Ezi Debit
                    Try

                        ' The amount is sent in cents. For example, 57.35 becomes 5735, and
                        ' Convert.ToInt64 rounds any fraction of a cent to the nearest even value.
                        DoneWithEzi = EziAddPaymentV3_5(FamilyRef, Today, Convert.ToInt64(TotalAmt * 100), EziPaymentReference, username)

                    Catch ex As Exception
                        ' When the call throws, the service is queried by reference. Any returned
                        ' row means the payment was recorded despite the exception, so it counts
                        ' as uploaded. With no row, DoneWithEzi stays empty.
                        Dim ezidblTable As DataTable = EziGetPaymentDetailsV3_5(EziPaymentReference)
                        If ezidblTable.Rows.Count = 0 Then
                            'No response from Ezidebit

                            Dim fam As String = Vars.gblDBConnector.GetSQLValue("Select GuardiansSurname From Families Where ID = " & CStr(FamilyID))
                            MsgBox("No Response from Ezidebit for " & fam, MsgBoxStyle.OkOnly, "Upload Failed")

                        Else
                            DoneWithEzi = "Uploaded"
                        End If
                    End Try
                    'Success to catch indicates that record is commit on Ezidebit so set status in database
                    If DoneWithEzi = "Uploaded" Then
                        ' This update has no transaction, so a failure here lands in the Catch
                        ' below after the service has already accepted the payment.
                        Dim cmd As OleDbCommand = New OleDbCommand
                        cmd.Connection = conn
                        cmd.CommandText = "update EziPayment Set EziKMStatus = 'UPLOADED' where EziPaymentReference = ?"
                        cmd.Parameters.AddWithValue("EziPaymentReference", EziPaymentReference)
                        cmd.ExecuteNonQuery()

                    Else

                        ' When the service gave no response, DoneWithEzi is empty. This message,
                        ' and the one further below, then follow the no-response message.
                        Dim FName As String = Vars.gblDBConnector.GetSQLValue("Select GuardiansSurname From Families Where ID = " & CStr(FamilyID))
                        MsgBox("Response from Ezidebit is   (" & DoneWithEzi & ")   For " & FName, MsgBoxStyle.OkOnly, "No Response")

                    End If
                    For Each pmnt As ChildPayment In Payments
                        ' Status receives the service's reply verbatim. CellFormatting shows green
                        ' only for text that upper-cases to "UPLOADED".
                        pmnt.Row("Status") = DoneWithEzi

                    Next
                    If DoneWithEzi <> "Uploaded" Then
                        'Must be error which has returned so must be removed in case another upload is attempted
                        MsgBox(DoneWithEzi, MsgBoxStyle.OkOnly, "Return Message From EziDebit")

                        Dim cmd As OleDbCommand = New OleDbCommand

                        cmd.Connection = conn
                        ' Only this reference's rows that are still UPLOADING are removed, so a
                        ' retry can insert them again.
                        cmd.CommandText = "Delete from EziPayment Where EziPaymentReference = ? and EziKMStatus = 'UPLOADING'"
                        cmd.Parameters.AddWithValue("EziPaymentReference", EziPaymentReference)
                        cmd.ExecuteNonQuery()
                    End If

                Catch ex As Exception
                    If Not trans Is Nothing Then
                        ' A rollback happens only when the inserts had not yet committed.
                        trans.Rollback()
                    End If

                    ' Once the service has accepted the payment, the row statuses keep "Uploaded"
                    ' even if the database update then failed.
                    If DoneWithEzi <> "Uploaded" Then
                        For Each pmnt As ChildPayment In Payments
                            pmnt.Row("Status") = "ERROR SAVING TO DATABASE " & ex.Message
                        Next
                    End If
                End Try
            Catch ex As Exception
                ' Catches failures in the error handling itself, such as a failed rollback, and
                ' shows the raw message on every child row.
                For Each pmnt As ChildPayment In Payments
                    pmnt.Row("Status") = ex.Message
                Next


            End Try
        End If


    End Sub

    ''' <summary>
    ''' Writes a family's payments as UPLOADING in one transaction, then updates them to UPLOADED
    ''' and sets each row's Status. The reference comes from GetNewPaymentReference instead of the
    ''' child-amount string, and no UserName column is written.
    ''' </summary>
    Private Sub UploadFamilyPayments(FamilyID As Long, FamilySurname As String, FamilyFName As String,
                                     Payments As ArrayList, FamilyRef As String, TotalAmt As Decimal, conn As IDbConnection)
        'Create sql command
        If FamilyID > 0 Then
            Dim EziPaymentReference As String = GetNewPaymentReference(FamilyID, FamilySurname, FamilyFName)
            Try
                Dim trans As OleDbTransaction = Nothing
                Dim DoneWithEzi As Boolean = False
                Try

                    ' Only the inserts are inside the transaction. The status update that follows
                    ' runs without it.
                    trans = conn.BeginTransaction()
                    For Each pmnt As ChildPayment In Payments

                        Dim cmd As OleDbCommand = New OleDbCommand
                        cmd.Transaction = trans
                        cmd.Connection = conn
                        cmd.CommandText = "insert into EziPayment (EziPaymentReference,EziUploadDate,EziPaymentAmount,EziKMStatus,FamilyReference,FamilyID,ChildID) values (?,?,?,'UPLOADING',?,?,?)"
                        cmd.Parameters.AddWithValue("EziPaymentReference", EziPaymentReference)
                        cmd.Parameters.AddWithValue("EziUploadDate", Now.ToString("yyyy\/MM\/dd HH:mm:ss"))
                        ' These parameters bind by position to the six ? placeholders, in this
                        ' order.
                        cmd.Parameters.Add("EziPaymentAmount", OleDbType.Currency, 0).Value = pmnt.UploadAmount
                        cmd.Parameters.AddWithValue("FamilyReference", FamilyRef)
                        cmd.Parameters.Add("FamilyID", OleDbType.Integer, 0).Value = FamilyID
                        cmd.Parameters.Add("ChildID", OleDbType.Integer, 0).Value = pmnt.ChildID
                        cmd.ExecuteNonQuery()
                    Next
                    trans.Commit()
                    trans = Nothing
                    Try
                        If Not DoneWithEzi Then
                            Dim cmd As OleDbCommand = New OleDbCommand
                            cmd.Connection = conn
                            cmd.CommandText = "update EziPayment Set EziKMStatus = 'UPLOADED' where EziPaymentReference = ?"
                            cmd.Parameters.AddWithValue("EziPaymentReference", EziPaymentReference)
                            cmd.ExecuteNonQuery()
                            For Each pmnt As ChildPayment In Payments
                                pmnt.Row("Status") = "UPLOADED"
                            Next
                        Else
                            For Each pmnt As ChildPayment In Payments
                                pmnt.Row("Status") = "Upload Failed"
                            Next


                        End If
                    Catch ex As Exception
                        For Each pmnt As ChildPayment In Payments
                            ' IIf evaluates both strings and returns an Object, which is
                            ' concatenated with the message.
                            pmnt.Row("Status") = IIf(DoneWithEzi, "ERROR UPLOADING ", "ERROR UPDATING DATABASE ") & ex.Message
                        Next
                    End Try
                    If DoneWithEzi Then
                        Dim cmd As OleDbCommand = New OleDbCommand

                        cmd.Connection = conn
                        cmd.CommandText = "Delete from EziPayment Where EziPaymentReference = ? and EziKMStatus = 'UPLOADING'"
                        cmd.Parameters.AddWithValue("EziPaymentReference", EziPaymentReference)
                        cmd.ExecuteNonQuery()
                    End If
                Catch ex As Exception
                    If Not trans Is Nothing Then
                        trans.Rollback()
                    End If

                    If Not DoneWithEzi Then

                        For Each pmnt As ChildPayment In Payments
                            pmnt.Row("Status") = "ERROR SAVING TO DATABASE " & ex.Message
                        Next
                    End If
                End Try
            Catch ex As Exception
                For Each pmnt As ChildPayment In Payments
                    pmnt.Row("Status") = ex.Message
                Next


            End Try
        End If

    End Sub

    ''' <summary>
    ''' Writes the payment's bank return code to the console.
    ''' </summary>
    Private Sub DishonourPayment(row As DataRow)
        Console.WriteLine(row("BankReturnCode").ToString())
    End Sub


    ''' <summary>
    ''' For each payment reported today by GetPaymentsSince, this sums the local EziPayment amounts
    ''' that share its reference. If the reported amount is larger, it records an UNALLOC row.
    ''' Otherwise it marks the local rows DOWNLOADED with the settlement details and, for status
    ''' "S", creates a transaction for each child row.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        Dim data As DataTable
        Dim conn As OleDbConnection = Nothing
        Try
            data = GetPaymentsSince(Today, Today)
            For Each row As DataRow In data.Rows
                DishonourPayment(row)

                ' A new connection is opened for each reported payment. The update branch closes
                ' it, and Finally closes whichever one is still assigned.
                conn = New OleDbConnection
                conn.ConnectionString = gblConnectionString
                conn.Open()
                If Trim(row("PaymentReference").ToString) <> "" Then
                    Dim adp As OleDbDataAdapter = New OleDbDataAdapter
                    Dim dt As DataTable = New DataTable
                    Dim cmd As OleDbCommand = New OleDbCommand
                    cmd.Connection = conn
                    cmd.CommandText = "select * from EziPayment where EziPaymentReference = ?"
                    cmd.Parameters.AddWithValue("EziPaymentReference", row("PaymentReference").ToString)
                    adp.SelectCommand = cmd
                    adp.Fill(dt)
                    Dim amount As Decimal = 0.0#
                    For Each lRow As DataRow In dt.Rows
                        ' For example, child rows of 30 and 20 for one reference sum to 50.
                        amount = amount + DecCheck(lRow("EziPaymentAmount"))

                    Next
                    'Now compare amounts
                    If DecCheck(row("PaymentAmount")) - amount > 0 Then
                        'Amount is mismatched set to un allocated as in this case no refence links to children
                        cmd = New OleDbCommand
                        ' This branch runs when the reported amount exceeds the local sum, for
                        ' example 60 reported against 50 recorded. A reported amount equal to or
                        ' below the sum goes to the update branch.
                        cmd.Connection = conn
                        ' 'UNALLOC' is a literal, followed by 14 positional parameters in the
                        ' order of the Add calls below. PaymentAmount fills both EziPaymentAmount
                        ' and EziCustomerAmount.
                        cmd.CommandText = "insert into EziPayment (EziKMStatus,EziPaymentAmount,EziDebitDate,EziPaymentID,EziPaymentMethod,EziCustomerAmount,EziSetupFee,EziTranFeeClient,EziTranFeeCust,EziSettlementDate, EziInvoiceID,EziPaymentStatus,EziBankReturnCode,EziBankFailedReason,EziPaymentReference) Values('UNALLOC',?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
                        cmd.Parameters.Clear()
                        cmd.Parameters.Add("EziPaymentAmount", OleDbType.Currency, 0).Value = row("PaymentAmount")
                        cmd.Parameters.Add("EziDebitDate", OleDbType.Date, 0).Value = row("DebitDate")
                        cmd.Parameters.Add("EziPaymentID", OleDbType.VarChar, 100).Value = row("PaymentID")
                        cmd.Parameters.Add("EziPaymentMethod", OleDbType.VarChar, 5).Value = row("PaymentMethod")
                        cmd.Parameters.Add("EziCustomerAmount", OleDbType.Currency, 0).Value = row("PaymentAmount")
                        cmd.Parameters.Add("EziSetupFee", OleDbType.Currency, 0).Value = row("SetupFee")
                        cmd.Parameters.Add("EziTranFeeClient", OleDbType.Currency, 0).Value = row("TransactionFeeClient")
                        cmd.Parameters.Add("EziTranFeeCust", OleDbType.Currency, 0).Value = row("TransactionFeeCustomer")
                        cmd.Parameters.Add("EziSettlementDate", OleDbType.Date, 0).Value = row("SettlementDate")

                        cmd.Parameters.Add("EziInvoiceID", OleDbType.VarChar, 50).Value = row("InvoiceID")
                        cmd.Parameters.Add("EziPaymentStatus", OleDbType.VarChar, 2).Value = row("PaymentStatus")
                        cmd.Parameters.Add("EziBankReturnCode", OleDbType.Integer, 0).Value = row("BankReturnCode")
                        cmd.Parameters.Add("EziBankFailedReason", OleDbType.VarChar, 100).Value = row("BankFailedReason")
                        cmd.Parameters.Add("EziPaymentReference", OleDbType.VarChar, 100).Value = row("PaymentReference")
                        cmd.ExecuteNonQuery()


                    Else
                        'Update the Set Down
                        cmd = New OleDbCommand
                        cmd.Connection = conn
                        ' Updates every local row sharing the reference, one per child, to
                        ' DOWNLOADED. The twelve SET parameters come first and the reference last,
                        ' in placeholder order.
                        cmd.CommandText = "update EziPayment Set EziKMStatus = 'DOWNLOADED' ," &
            " EziDebitDate = ? ," &
              " EziPaymentID = ? ," &
              " EziPaymentMethod = ? ," &
              " EziCustomerAmount = ? ," &
              " EziSetupFee = ? ," &
              " EziTranFeeClient = ? ," &
              " EziTranFeeCust = ? ," &
              " EziSettlementDate = ? ," &
              " EziInvoiceID = ? ," &
             " EziPaymentStatus = ? ," &
             " EziBankReturnCode = ? ," &
              " EziBankFailedReason = ?  where EziPaymentReference = ?"
                        cmd.Parameters.Add("EziDebitDate", OleDbType.Date, 0).Value = row("DebitDate")
                        cmd.Parameters.Add("EziPaymentID", OleDbType.VarChar, 100).Value = row("PaymentID")
                        cmd.Parameters.Add("EziPaymentMethod", OleDbType.VarChar, 5).Value = row("PaymentMethod")
                        cmd.Parameters.Add("EziCustomerAmount", OleDbType.Currency, 0).Value = row("PaymentAmount")
                        cmd.Parameters.Add("EziSetupFee", OleDbType.Currency, 0).Value = row("SetupFee")
                        cmd.Parameters.Add("EziTranFeeClient", OleDbType.Currency, 0).Value = row("TransactionFeeClient")
                        cmd.Parameters.Add("EziTranFeeCust", OleDbType.Currency, 0).Value = row("TransactionFeeCustomer")
                        cmd.Parameters.Add("EziSettlementDate", OleDbType.Date, 0).Value = row("SettlementDate")

                        cmd.Parameters.Add("EziInvoiceID", OleDbType.VarChar, 50).Value = row("InvoiceID")
                        cmd.Parameters.Add("EziPaymentStatus", OleDbType.VarChar, 2).Value = row("PaymentStatus")
                        cmd.Parameters.Add("EziBankReturnCode", OleDbType.Integer, 0).Value = row("BankReturnCode")
                        cmd.Parameters.Add("EziBankFailedReason", OleDbType.VarChar, 100).Value = row("BankFailedReason")
                        cmd.Parameters.AddWithValue("EziPaymentReference", row("PaymentReference").ToString)

                        cmd.ExecuteNonQuery()
                        ' The connection is released before transactions are created. Setting it
                        ' to Nothing lets Finally skip it.
                        conn.Close()
                        conn = Nothing

                        'Set up Transaction


                        Dim prevFamily As Integer = 0
                        ' prevTransaction and prevFamily are passed into every
                        ' CreateOrUpdateTransaction call for this payment's rows.
                        Dim prevTransaction As Integer = 0
                        Dim settlementYearWeek As String = ""
                        ' Transactions are created only when a settlement date was reported.
                        If Not IsDBNull(row("SettlementDate")) Then
                            settlementYearWeek = clsYearWeekDates.getYearWeekNumber(row("SettlementDate"), 0) ' 0 = sunday start..

                            For Each lRow As DataRow In dt.Rows
                                ' dt was filled before the update, so EziKMStatus here is the
                                ' value as it was before DOWNLOADED was written. Rows without a
                                ' child or family ID are skipped.
                                If NumCheck(lRow("ChildID")) > 0 AndAlso
                             NumCheck(lRow("FamilyID")) > 0 And
                             lRow("EziKMStatus").ToString <> "UNALLOC" Then
                                    ' The reported payment's status applies to every child row
                                    ' that shares its reference.
                                    Select Case Trim(UCase(row("PaymentStatus").ToString))
                                        Case "S"

                                            'Only add transactions for payments that are a success status. 
                                            'Other statuses will set up reversals or dishonouring of fees
                                            CreateOrUpdateTransaction(CInt(lRow("ID")), NumCheck(lRow("TransactionID")), prevTransaction, prevFamily, NumCheck(lRow("ChildID")), NumCheck(lRow("FamilyID")), settlementYearWeek,
                                                                      CDec(lRow("EziPaymentAmount")), CStr(lRow("EziPaymentReference")),
                                                                      CDate(row("SettlementDate")))
                                        ' Dishonoured (D) and F statuses take no action in this
                                        ' loop.
                                        Case "D" 'dishonoured
                                        Case "F"

                                    End Select
                                End If

                            Next
                        End If


                    End If
                End If
            Next

        Catch ex As Exception
            ' Any failure stops processing the remaining reported payments.
            MsgBox(ex.Message)
        Finally
            If Not conn Is Nothing Then conn.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Runs on the thread started in OnLoad. It fills the table, adds the computed columns,
    ''' calculates balances and hands the result to the UI thread.
    ''' </summary>
    Private Sub LoadData()

        Dim a_da As New OleDbDataAdapter
        Dim strSQL As String

        ' The query returns only visible families and children that have a non-empty reference and
        ' EziDebit = -1, which is True in Access. ID is the family ID and CHILDID is the child ID.
        ' Ordering by Families.ID is what CalculateBalance and the upload rely on.
        strSQL = " SELECT Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname," &
                 " Families.EziDebitMaxAmount, Families.EziDebit, " &
                 " Families.GuardiansSurname & ' ' & Families.GuardiansFirstName & ' ' & Children.Surname & ' ' & Children.FirstName as ParentName, " &
                 " Families.EziYourSystemReference, Families.EZIReference, " &
                 "  Children.Surname & ' ' & Children.FirstName AS ChildsName, Children.ID AS CHILDID, Children.FamilyID " &
                 " FROM            (Families INNER JOIN " &
                             " Children ON Children.FamilyID = Families.ID) Where EZIReference <> '' and EZIReference  is not null and " &
                 "Families.EziDebit = -1 and Families.Visible = -1 and Children.Visible = -1 Order by Families.ID "

        ' The adapter opens and closes this connection itself during Fill.
        a_da.SelectCommand = New OleDbCommand(strSQL, New OleDbConnection(gblConnectionString))
        a_da.Fill(data, "Children")
        ' The computed columns are added after the fill, so they start as null until
        ' CalculateBalance sets them.
        data.Tables("Children").Columns.Add("Balance", GetType(Decimal))
        data.Tables("Children").Columns.Add("UploadAmount", GetType(Decimal))
        data.Tables("Children").Columns.Add("OriginalUploadAmount", GetType(Decimal))
        data.Tables("Children").Columns.Add("Status", GetType(String))
        data.Tables("Children").Columns.Add("Selected", GetType(Boolean))

        CalculateBalance()

        'Set the data
        If Not mClosed Then
            Try
                ' Runs SetDataSource on the UI thread. An exception, for example from the form
                ' closing after the mClosed check, is swallowed.
                Me.Invoke(New setDataDelegate(AddressOf SetDataSource))
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Binds the grid to the Children table, sorted by the ParentName column, and enables upload.
    ''' The ListChanged handler is attached only after LoadList has bound cmbList, so binding the
    ''' combo box does not trigger a selection change.
    ''' </summary>
    Private Sub SetDataSource()

        FamiliesDataGridView.AutoGenerateColumns = False
        FamiliesDataGridView.DataSource = data
        FamiliesDataGridView.DataMember = "Children"
        FamiliesDataGridView.Sort(ParentName, System.ComponentModel.ListSortDirection.Ascending)
        lblFormCaption.Text = "Upload Outstanding Amounts to Ezidebit"
        btnUpload.Enabled = True
        LoadList()
        AddHandler cmbList.SelectedValueChanged, AddressOf ListChanged

    End Sub
    ''' <summary>
    ''' Shows 1 to 5 dots in a cycle. For example, a count of 7 gives 7 Mod 5 = 2, plus 1, so 3
    ''' dots.
    ''' </summary>
    Private Sub SetProgress()

        lblFormCaption.Text = "Loading Data Please Wait "
        Dim imax As Integer = mProgressCount Mod 5
        imax += 1
        For i As Integer = 0 To imax - 1
            lblFormCaption.Text &= "."
        Next
    End Sub

    ''' <summary>
    ''' Puts a "None" entry with ID 0 first, then appends the saved lists of Type 2, and loads every
    ''' list membership. ListChanged and butSaveList_Click both work from these tables.
    ''' </summary>
    Private Sub LoadList()

        Dim adp As OleDbDataAdapter = New OleDbDataAdapter

        Dim lRow As dsReports.ListRow = mDsReports.List.NewListRow
        lRow.Name = "None"
        lRow.ID = 0
        mDsReports.List.AddListRow(lRow)

        ' Marks the None row as unchanged so it is not treated as a pending insert.
        mDsReports.List.AcceptChanges()
        adp.SelectCommand = New OleDbCommand("select * from List where Type = 2 ", New OleDbConnection(gblConnectionString))
        adp.Fill(mDsReports.List)
        Dim fadp As dsReportsTableAdapters.ListFamilyTableAdapter = New dsReportsTableAdapters.ListFamilyTableAdapter
        fadp.Connection = New OleDbConnection(gblConnectionString)
        ' The whole ListFamily table is loaded. ListChanged and the save routine filter it in
        ' memory.
        fadp.Fill(mDsReports.ListFamily)

        cmbList.DataSource = mDsReports.List
        cmbList.DisplayMember = "Name"
        cmbList.ValueMember = "ID"

    End Sub

    ''' <summary>
    ''' Toggles according to the button caption. Selecting restores each original amount.
    ''' Deselecting leaves the edited amounts as they are.
    ''' </summary>
    Private Sub SelectAll()

        If butSelect.Text = "Select All" Then
            For Each lRow As DataRow In data.Tables("Children").Rows
                lRow("UploadAmount") = lRow("OriginalUploadAmount")
                lRow("Selected") = True
            Next
            butSelect.Text = "Deselect All"
        Else
            For Each lRow As DataRow In data.Tables("Children").Rows
                lRow("Selected") = False
            Next
            butSelect.Text = "Select All"
        End If

    End Sub


    ''' <summary>
    ''' For the chosen saved list (ID greater than 0), this compares each grid row's Selected value
    ''' with the family's membership. It removes the membership when the row is unselected and adds
    ''' it when the row is selected, then writes the changes. Membership is per family but rows are
    ''' per child, so a later unselected child deletes a membership that an earlier selected child
    ''' of the same family added.
    ''' </summary>
    Private Sub butSaveList_Click(sender As Object, e As EventArgs) Handles butSaveList.Click, Button2.Click

        'Save a list..

        Try
            If Not cmbList.SelectedItem Is Nothing Then
                Dim lRow As DataRowView = cmbList.SelectedItem
                Dim ItemID As Integer = lRow("ID")

                If ItemID > 0 Then
                    With FamiliesDataGridView
                        For Each fRow As DataGridViewRow In .Rows
                            lRow = fRow.DataBoundItem
                            If Not lRow Is Nothing Then

                                ' The filter is built from the numeric family and list IDs.
                                Dim listRows() As DataRow = mDsReports.ListFamily.Select("FamilyID = " & lRow("ID") & " and ListID = " & ItemID)
                                If listRows.Length > 0 Then
                                    ' It exists in the list - ensure selected is false
                                    If Not CBool(fRow.Cells("Selected").Value) Then
                                        For Each dr As DataRow In listRows
                                            dr.Delete()
                                        Next

                                    End If
                                Else
                                    If fRow.Cells("Selected").Value Then
                                        ' OK don;t exist, but is now seketed so insert
                                        Dim listFamilyRow As dsReports.ListFamilyRow = mDsReports.ListFamily.NewListFamilyRow
                                        listFamilyRow.FamilyID = lRow("ID")
                                        listFamilyRow.ListID = ItemID
                                        mDsReports.ListFamily.AddListFamilyRow(listFamilyRow)


                                    End If
                                End If

                            End If
                        Next

                    End With
                    Dim fadp As dsReportsTableAdapters.ListFamilyTableAdapter = New dsReportsTableAdapters.ListFamilyTableAdapter
                    fadp.Connection = New OleDbConnection(gblConnectionString)
                    ' Update writes the added and deleted membership rows. AcceptChanges then
                    ' clears their pending state.
                    fadp.Update(mDsReports.ListFamily)
                    mDsReports.ListFamily.AcceptChanges()
                End If

            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Choosing "None" (ID 0) takes the Else branch. That branch deselects every child unless
    ''' ListFamily holds rows with ListID 0.
    ''' </summary>
    Private Sub ListChanged(sender As Object, e As EventArgs)

        ' If the list has changed - then select everybody in that list
        ' If the list selected is none or All, then all children for the families are selected, otherwise they are 
        ' deselected.  It is assumed that the person will deselect unwanted children manually.


        If Not cmbList.SelectedItem Is Nothing Then
            Dim lRow As DataRowView = cmbList.SelectedItem
            ' Saving is allowed only for real saved lists, not for "None".
            butSaveList.Enabled = lRow("ID") > 0
            ' An entry named "All" with ID -1 selects every child and restores each original
            ' amount.
            If lRow("ID") = -1 AndAlso lRow("Name") = "All" Then
                For Each fRow As DataRow In data.Tables("Children").Rows
                    fRow("UploadAmount") = fRow("OriginalUploadAmount")
                    fRow("Selected") = True
                Next
            Else
                ' Get all families that have been selected and set those to True
                Dim listRows() As DataRow = mDsReports.ListFamily.Select("ListID = " & lRow("ID"))
                ' Every child is cleared first. Only families in the chosen list are selected
                ' again.
                For Each fRow As DataRow In data.Tables("Children").Rows
                    fRow("Selected") = False
                Next

                Dim currentChildID As Long = 0

                For Each dr As DataRow In listRows
                    Dim lf As dsReports.ListFamilyRow = dr
                    FamiliesDataGridView.EndEdit()

                    currentChildID = 0
                    For Each fRow As DataRow In data.Tables("Children").Rows

                        ' The value compared is the row's ID column, which the query fills with
                        ' Families.ID.
                        currentChildID = fRow("ID")
                        ' Every child of a listed family is selected and has its original amount
                        ' restored.
                        If lf("FamilyID") IsNot System.DBNull.Value AndAlso currentChildID = CInt(lf("FamilyID")) Then
                            fRow("UploadAmount") = fRow("OriginalUploadAmount")
                            fRow("Selected") = True
                        End If

                    Next

                Next

            End If

            FamiliesDataGridView.Refresh()
        End If

    End Sub

    Private Sub butSelect_Click(sender As Object, e As EventArgs) Handles butSelect.Click
        'Select All
        SelectAll()

    End Sub


    ''' <summary>
    ''' Builds the report rows from the grid cells of the selected rows, so the cell column names
    ''' must exist in the grid. Text formulas are wrapped in single quotes, with embedded quotes
    ''' doubled, so "Kid's Place" becomes 'Kid''s Place'.
    ''' </summary>
    Private Sub btnPrintSelected_Click(sender As Object, e As EventArgs) Handles btnPrintSelected.Click

        ' Printing selected children with the specified upload amount.
        ' This is used with the upload text files on an as loaded basis.
        Dim ds As New dsEziPayments
        Dim customerRow As dsEziPayments.EziCustomersReportRow
        With FamiliesDataGridView
            For Each gRow As DataGridViewRow In .Rows
                ' A null Selected cell is skipped before the cell is tested as a Boolean.
                If Not IsDBNull(gRow.Cells("Selected").Value) AndAlso gRow.Cells("Selected").Value Then
                    customerRow = ds.EziCustomersReport.NewEziCustomersReportRow
                    customerRow.ChildName = gRow.Cells("ChildsName").Value
                    customerRow.Balance = gRow.Cells("Balance").Value
                    customerRow.GuardiansFirstName = gRow.Cells("GuardianFirstName").Value
                    customerRow.GuardiansSurname = gRow.Cells("GuardianLastName").Value
                    customerRow.UploadAmount = gRow.Cells("UploadAmount").Value
                    ds.EziCustomersReport.AddEziCustomersReportRow(customerRow)
                End If
            Next
        End With

        Dim rpt As New crtEziSelectedList
        rpt.SetDataSource(ds)

        ' The list name is printed only when a real list is chosen.
        If Not cmbList.SelectedItem Is Nothing AndAlso Not cmbList.Text = "None" Then
            rpt.DataDefinition.FormulaFields("SelectedList").Text = "'" & Replace(cmbList.Text, "'", "''") & "'"
        End If


        rpt.DataDefinition.FormulaFields("CentreName").Text = "'" & Replace(clsCentreDetails.CentreName, "'", "''") & "'"
        Dim frm As New frmReportsViewer(rpt, "Ezi Debit Customers Upload List")
        frm.ShowDialog()
        ' Dispose runs after the modal viewer closes.
        frm.Dispose()

    End Sub

    Private Sub btnCalculate_Click(sender As Object, e As EventArgs) Handles btnCalculate.Click

    End Sub

    ''' <summary>
    ''' All three buttons are hidden when DeactivateCCMS is set. OnLoad may hide btnUpload again
    ''' after this handler runs.
    ''' </summary>
    Private Sub frmEziUploadPayment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        btnUpload.Visible = Not clsCentreDetails.DeactivateCCMS
        butSaveList.Visible = Not clsCentreDetails.DeactivateCCMS
        butSelect.Visible = Not clsCentreDetails.DeactivateCCMS

    End Sub
End Class
