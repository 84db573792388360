' Creates a receipt for every deposit transaction (EntryType 1) in AccountTransactions that has no
' matching Receipt row. It then rebuilds the AccountSummary row of each child in the affected
' family and week, and fills a blank PaymentTypeGuid on receipts from Classifications.
' CheckReceipts runs these as three passes in order; the first two share the transaction table dt,
' and all three drive the pgbReceipts progress bar. TryAndFindReceiptNumber pulls a "#"-prefixed
' number from a payment description, which the first pass tries to reuse as the receipt number.
' CheckReceipts_Old is a separate pass that gives GUIDs to receipts lacking one and deletes
' receipts with no matching transactions.
Imports System.Data.OleDb
Imports System.ComponentModel
Partial Public Class frmFileCleanup
    Inherits System.Windows.Forms.Form

    Private Sub CheckReceipts()
        pgbReceipts.Value = 0
        Dim feegen As New AccountFeeGenerator
        ' Rows are grouped per EntryGuid with Amount summed, and EntryType is in the GROUP BY so
        ' HAVING can filter on it. The LEFT JOIN combined with "ReceiptNo Is Null" keeps only
        ' transactions whose EntryGuid has no Receipt row yet.
        Dim sql As String = " SELECT  AccountTransactions.EntryGuid, AccountTransactions.FamilyGUID, AccountTransactions.YearWeek, " &
                   "Sum(AccountTransactions.Amount) AS SumOfAmount, AccountTransactions.Description, " &
                   "AccountTransactions.EZIPaymentReference, AccountTransactions.TransDate, Receipt.ReceiptNo " &
                   " FROM AccountTransactions LEFT JOIN Receipt ON AccountTransactions.EntryGuid = Receipt.ReceiptGUID " &
                   " GROUP BY  AccountTransactions.EntryGuid, AccountTransactions.EntryType, AccountTransactions.FamilyGUID, " &
                   "AccountTransactions.YearWeek, AccountTransactions.Description, AccountTransactions.EZIPaymentReference, " &
                   "AccountTransactions.TransDate, Receipt.ReceiptNo " &
                   " HAVING AccountTransactions.EntryType  = 1  And Receipt.ReceiptNo Is Null "

        Dim dt As DataTable = Vars.gblDBConnector.GetDataTable(sql)

        ' The maximum is the transaction count, but this bar only advances in the summary pass,
        ' once per transaction row.
        pgbReceipts.Maximum = dt.Rows.Count

        Try
            ' The command builder derives the INSERT from "Select * From Receipt", so rows added
            ' to the filled table can be written back by mAdapter.Update. The whole Receipt table
            ' is loaded into memory first.
            Using mConn As New OleDbConnection(gblConnectionString), mAdapter As New OleDbDataAdapter("Select * From Receipt", mConn), mBuilder As New OleDbCommandBuilder(mAdapter)
                Using mDataset As New DataSet
                    mConn.Open()
                    mAdapter.Fill(mDataset, "Receipts")
                    For Each t As Object In dt.Rows
                        Dim famGuid As String = ""
                        Dim weekYear As String = ""
                        Dim paymentTypeGuid As String = ""
                        Dim paymentTypeName As String = ""
                        Dim paymentType As Integer = 0
                        Dim receiptNumber As Integer = 0
                        Dim EziRef As String = ""
                        Dim PaymentDesc As String = ""
                        Dim ReceiptNumberInPayment As Integer = 0

                        ' Formatting with "{0}" turns a DBNull column into an empty string instead
                        ' of throwing.
                        EziRef = String.Format("{0}", t?.item("EZIPaymentReference"))
                        'Try to find a receipt number embeded in the payment description... treated as anomaly
                        PaymentDesc = String.Format("{0}", t?.item("Description"))
                        ' For example, "Payment #123 thanks" gives 123, while a description
                        ' without "#" gives 0, which means no number was found.
                        ReceiptNumberInPayment = TryAndFindReceiptNumber(PaymentDesc)
                        If ReceiptNumberInPayment > 0 Then
                            'See if the receipt number exists already
                            Dim dtTmp As DataTable = Vars.gblDBConnector.GetDataTable("Select ReceiptNo From Receipt Where ReceiptNo = " & ReceiptNumberInPayment)
                            ' A number already in use falls back to Max(ReceiptNo)+1. Each new
                            ' receipt is saved by the Update at the end of this loop before the
                            ' next row starts, so the Max query sees it, and successive rows get
                            ' increasing numbers.
                            If dtTmp.Rows.Count > 0 Then
                                'The receipt number is already in use... use the next available 
                                receiptNumber = NumCheck(Vars.gblDBConnector.GetSQLValue("Select Max(ReceiptNo) From Receipt")) + 1
                            Else
                                'Number is available for use
                                receiptNumber = ReceiptNumberInPayment
                            End If
                        Else
                            'No Receipt Number found, just use the next available!
                            receiptNumber = NumCheck(Vars.gblDBConnector.GetSQLValue("Select Max(ReceiptNo) From Receipt")) + 1
                        End If
                        ' See if the Classifications Guid is known already
                        Dim dtd As DataTable = Vars.gblDBConnector.GetDataTable("Select Name, ClassificationsGuid, TypeID From Classifications Where Ucase(Name) Like 'EZI%' and TypeID = 3 ")
                        ' The first type-3 classification whose upper-cased name starts with EZI
                        ' is used; with no ORDER BY, which one comes first is up to the database.
                        If dtd.Rows.Count > 0 Then
                            paymentTypeGuid = dtd.Rows(0)("ClassificationsGuid").ToString
                            paymentTypeName = dtd.Rows(0)("Name")
                            paymentType = dtd.Rows(0)("TypeID")
                        Else
                            'Look for a customer payment type
                            Dim dt3 As DataTable = Vars.gblDBConnector.GetDataTable("Select Name, ClassificationsGuid, TypeID From Classifications Where Name = 'Customer Payment' and TypeID = 3 ")
                            ' When neither an EZI nor a "Customer Payment" classification exists,
                            ' one is inserted with a new GUID and the centre GUID, with single
                            ' quotes doubled. Because the insert is committed at once, later rows
                            ' find it through the query above instead of creating another.
                            If dt3.Rows.Count = 0 Then
                                'Create a customer payment Classification
                                Dim newGuid As Guid = Guid.NewGuid
                                paymentTypeGuid = newGuid.ToString
                                Dim centreGuidValue As String = clsCentreDetails.CentreGUID
                                Vars.gblDBConnector.ExecuteNonQuery("Insert into Classifications (TypeID, Code, Name, ClassificationsGuid, CentreGuid) Values (3, 'CP', 'Customer Payment', '" & paymentTypeGuid & "' , '" & Replace(centreGuidValue, "'", "''") & "')")
                            Else
                                paymentTypeGuid = dt3.Rows(0)("ClassificationsGuid").ToString
                            End If
                            paymentTypeName = "Customer Payment"
                            paymentType = 3
                        End If
                        ' Assigning a DBNull FamilyGuid or YearWeek to a String throws. The Catch
                        ' below then ends this whole loop, but the summary pass still runs over
                        ' every row of dt.
                        famGuid = t.item("FamilyGuid")
                        weekYear = t.item("YearWeek")
                        Dim row As DataRow = mDataset.Tables("Receipts").NewRow

                        row("ModifiedOn") = Now
                        row("ModifiedBy") = "File Cleanup"
                        row("FamilyGuid") = famGuid
                        row("YearWeek") = weekYear
                        row("ReceiptNo") = receiptNumber
                        row("PaymentType") = paymentType
                        row("TotalAmount") = t.item("SumOfAmount")
                        row("Description") = paymentTypeName
                        row("ReceiptDate") = t.item("TransDate")
                        ' The receipt takes the transaction's EntryGuid, which is the join key of
                        ' the query above, so the same transaction is not picked up again on a
                        ' later run.
                        row("ReceiptGUID") = t.item("EntryGuid")
                        row("PaymentTypeGuid") = paymentTypeGuid
                        row("EZIPaymentReference") = EziRef
                        mDataset.Tables("Receipts").Rows.Add(row)
                        ' Saving one row at a time keeps Max(ReceiptNo) current for the next
                        ' iteration.
                        mAdapter.Update(mDataset.Tables("Receipts"))
                        mDataset.AcceptChanges()
                    Next
                End Using
            End Using
        Catch mex As Exception
            MsgBox(mex.ToString)
        End Try

        'Now Update the Summary where the affected mis-classifed amount is included
        For Each t As Object In dt.Rows
            Dim familyGuid As Object = t.item("FamilyGuid")
            Dim yearWeek As Object = t.item("YearWeek")

            Dim dtChildren As DataTable = Vars.gblDBConnector.GetDataTable("Select ChildrenGuid From Children Where FamilyGuid = '" & familyGuid & "'")
            For Each k As DataRow In dtChildren.Rows
                Dim childGuid As Object
                childGuid = k("ChildrenGuid")

                Try
                    ' OLE DB binds the "?" placeholders by position, so the two AddWithValue calls
                    ' must stay in the order ChildGUID, YearWeek.
                    Dim AccountSummaryFields As String = GetAccountSummaryFields()
                    Using mConn As New OleDbConnection(gblConnectionString)
                        mConn.Open()
                        Using mDataset As New DataSet,
                    mAdapter As New OleDbDataAdapter("Select " & AccountSummaryFields & " From AccountSummary Where ChildGUID = ?  and YearWeek =  ?", mConn),
                    mBuilder As New OleDbCommandBuilder(mAdapter)
                            mAdapter.SelectCommand.Parameters.AddWithValue("ChildGUID", String.Format("{0}", childGuid))
                            mAdapter.SelectCommand.Parameters.AddWithValue("YearWeek", String.Format("{0}", yearWeek))

                            mAdapter.Fill(mDataset, "SummaryTable")

                            Dim row As DataRow
                            ' An existing summary row for the child and week is reused. Otherwise
                            ' a new row is added carrying only the key columns, and the command
                            ' builder inserts it on Update.
                            If mDataset.Tables("SummaryTable").Rows.Count > 0 Then
                                row = mDataset.Tables("SummaryTable").Rows(0)
                            Else
                                'need to add a first record in the Account Summary
                                row = mDataset.Tables("SummaryTable").NewRow
                                row("YearWeek") = yearWeek
                                row("ChildGuid") = childGuid
                                row("FamilyGuid") = familyGuid
                                mDataset.Tables("SummaryTable").Rows.Add(row)
                            End If
                            ' Guid.Parse throws if either value is not a GUID string. The outer
                            ' Catch then shows the error and moves to the next child.
                            SummariseAccountTransactions(row("YearWeek"), Guid.Parse(childGuid), Guid.Parse(row("FamilyGuid")), row)
                            ' Both calls work on the same DataRow, and nothing is stored until the
                            ' Update below.
                            CalculateAccountPaymentDue(row)
                            ' Lets the form repaint and handle input during this long loop.
                            Application.DoEvents()
                            Try
                                mAdapter.Update(mDataset, "SummaryTable")
                            Catch Ex As Exception
                                ' This inner catch covers only a failed write. Fill and parse
                                ' errors reach the outer catch. Either way, the week is shown as
                                ' the message box title.
                                MsgBox("Summary Table Not Updated - Receipts" & vbNewLine & Ex.Message, , yearWeek)
                            End Try
                        End Using
                    End Using
                Catch ex As Exception
                    MsgBox("Summary Table Not Updated - Receipts" & vbNewLine & ex.ToString, , yearWeek)

                End Try
            Next
            ' Advances once per transaction, after all of its children, so the bar ends at the
            ' Maximum set before the first pass.
            pgbReceipts.Increment(1)
        Next
        pgbReceipts.Value = 0
        Try
            ' Selects receipts whose PaymentTypeGuid is null or empty; the IIf keeps len from
            ' being applied to a null.
            Using mConn As New OleDbConnection(gblConnectionString), mAdapter As New OleDbDataAdapter("Select * From Receipt Where IIf(PaymentTypeGuid is null, 0, len(PaymentTypeGuid)) = 0", mConn), mBuilder As New OleDbCommandBuilder(mAdapter)
                Using mDataset As New DataSet
                    mConn.Open()
                    mAdapter.Fill(mDataset, "Receipts")
                    pgbReceipts.Maximum = mDataset.Tables("Receipts").Rows.Count
                    For Each Tm As Object In mDataset.Tables("Receipts").Rows
                        ' PaymentType is looked up as a Classifications ID of TypeID 3. A zero or
                        ' negative value skips the lookup and leaves the GUID blank.
                        Dim pt As Long = NumCheck(Tm.item("PaymentType"))
                        If pt > 0 Then
                            Dim pg As String = dbNullCheck(Vars.gblDBConnector.GetSQLValue("Select ClassificationsGuid From Classifications Where ID = " & pt & " and TypeID = 3 "))
                            ' Any non-empty string compares greater than "", so only a found GUID
                            ' is written.
                            If pg > "" Then
                                Tm.item("PaymentTypeGuid") = pg
                            End If
                        End If
                        pgbReceipts.Value += 1
                    Next
                    ' One Update after the loop writes every changed row together.
                    mAdapter.Update(mDataset.Tables("Receipts"))
                    mDataset.AcceptChanges()
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        lblReceipts.Text = "Complete"
    End Sub

    'Updated 14 Nov 2019 to remove error that caused 'cheque numbers to be 17 and over'
    Private Function TryAndFindReceiptNumber(ByVal Description As String) As Integer
        ' Digit collection starts at the first "#". Later "#" characters are skipped rather than
        ' ending the scan, and the first other non-digit stops it. For example, "Ref #12#3x" gives
        ' "123", while "Pay # 45" stops at the space and gives 0.
        Dim integerValue As Integer = 0
        Dim sampleInteger As Integer
        Dim strIn As String = ""
        Dim ReplaceInt As Boolean = False
        For Each c As Char In Description
            If c = "#" Then ReplaceInt = True

            If ReplaceInt And c <> "#" Then
                If Integer.TryParse(c, sampleInteger) Then
                    strIn &= c
                Else
                    Exit For
                End If
            End If
        Next
        ' An empty strIn, or digits beyond the Integer range, leave integerValue at 0, which the
        ' caller treats as no number.
        Integer.TryParse(strIn, integerValue)

        Return integerValue
    End Function
    Private Sub CheckReceipts_Old()
        pgbReceipts.Value = 0
        ' Picks receipts without a ReceiptGUID and looks up each one's family GUID through
        ' FamilyID as FGuid.
        Dim mSQL As String = "Select r.ID, r.ReceiptGUID, r.Reference, r.FamilyGuid,
                                (Select f.FamilyGuid From Families f Where f.ID = r.FamilyID) as FGuid
                               From Receipt r 
                                Where r.ReceiptGUID is null
                               Order By r.ReceiptNo"
        Dim mDataSet As DataSet = New DataSet
        Using mConn As New OleDbConnection(gblConnectionString)
            mConn.Open()
            Using mAdapter As New OleDbDataAdapter(mSQL, mConn)
                Dim mbuilder As New OleDbCommandBuilder(mAdapter)
                mAdapter.Fill(mDataSet, "Receipt")
                pgbReceipts.Maximum = mDataSet.Tables("Receipt").Rows.Count
                lblReceipts.Text = "0"
                Application.DoEvents()
                For Each r As DataRow In mDataSet.Tables("Receipt").Rows
                    ' Matches type-1 transactions either by the receipt's integer ID or by its
                    ' GUID; a null GUID formats as an empty string.
                    Dim sql As String = String.Format("Select * From Transactions Where EntryType = {0} And (EntryID = {1} Or EntryGuid = '{2}')", 1, r("ID"), r("ReceiptGUID"))
                    Dim dt As DataTable = Vars.gblDBConnector.GetDataTable(sql)
                    Dim hasdbRec As Boolean = False
                    Dim transTotal As Decimal = 0
                    For Each o As DataRow In dt.Rows
                        hasdbRec = True
                        transTotal += o("Amount")
                    Next
                    If hasdbRec = False Then
                        ' A receipt with no matching transaction is only marked here. The DELETE
                        ' after the Update removes it once the marker is stored.
                        r("Reference") = "DeleteMe"
                    End If
                    ' Rows from this query have a null ReceiptGUID, which formats as an empty
                    ' string, so they receive a new GUID here.
                    If dbNullCheck(String.Format("{0}", r("ReceiptGUID"))) = "" Then r("ReceiptGUID") = Guid.NewGuid
                    If dbNullCheck(r("FGuid")) <> "" Then
                        r("FamilyGuid") = r("FGuid")
                    End If
                    pgbReceipts.Increment(1)
                    lblReceipts.Text = String.Format("{0} / {1}", pgbReceipts.Value, pgbReceipts.Maximum)
                    Application.DoEvents()
                Next
                ' A single Update writes every marker, GUID and family change through the command
                ' builder. It must run before the DELETE below, which relies on the stored
                ' "DeleteMe" references.
                mAdapter.Update(mDataSet, "Receipt")
            End Using
        End Using
        Vars.gblDBConnector.ExecuteNonQuery("Delete From Receipt Where Reference  = 'DeleteMe' ")
        lblReceipts.Text = "Complete"
    End Sub

End Class
