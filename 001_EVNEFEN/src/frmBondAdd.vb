Imports System.Data.OleDb
Imports KindyManager.Database

Public Class frmBondAdd
    ''' <summary>
    ''' Holds the mode passed to the constructor: "Bond Invoice", "Bond Payment", "Bond Credit",
    ''' "Bond Refund", "Bond Transfer" or "Bond Delete". The load handler picks the caption and
    ''' default comment from it, and the save handler picks the save routine from it.
    ''' </summary>
    Private CallType As String
    Private ChildsName As String
    Private ChildGuid As String
    Private FamilyGuid As String
    ''' <summary>
    ''' Set only in "Bond Delete" mode, from the BondGuid column of RowToDelete. The same value keys
    ''' both the BondsDeleted copy and the Delete from Bonds.
    ''' </summary>
    Private DeleteBondGuid As Guid
    ''' <summary>
    ''' The caller must set this before the form loads when CallType is "Bond Delete". The load
    ''' handler reads BondsDate, Comments, Bond, Payments and BondGuid from it, and DeleteBondRecord
    ''' copies most of its columns into BondsDeleted.
    ''' </summary>
    Public RowToDelete As DataRowView

    ''' <summary>
    ''' The four arguments are only stored here. They are applied in frmBondAdd_Load, because the
    ''' controls are filled there rather than in the constructor.
    ''' </summary>
    Public Sub New(ByVal BondOrRefund As String, ByVal mChildGuid As String, ByVal mChildsName As String, ByVal mFamilyGuid As String)
        InitializeComponent()
        CallType = BondOrRefund
        ChildsName = mChildsName
        ChildGuid = mChildGuid
        FamilyGuid = mFamilyGuid
    End Sub

    Private Sub frmBondAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblChildsName.Text = ChildsName
        txtDate.Text = Date.Today
        ' Each mode sets the window caption and a default comment that the user can edit. Only
        ' "Bond Delete" also fills and locks the date, comment and amount and shows the reason
        ' box.
        Select Case CallType
            Case "Bond Invoice"
                Me.Text = "Add Bond Invoice"
                txtComment.Text = "Amount Added to Bond "
            Case "Bond Payment"
                Me.Text = "Add Bond Payment"
                txtComment.Text = "Bond Payment "
            Case "Bond Credit"
                Me.Text = "Add Bond Credit"
                txtComment.Text = "Bond Credit Applied"
            Case "Bond Refund"
                Me.Text = "Add Bond Refund"
                txtComment.Text = "Bond Refund"
            Case "Bond Transfer"
                Me.Text = "Transfer Bond To Account"
                txtComment.Text = "Bond Transferred to Account"
            Case "Bond Delete"
                Me.Text = "Delete Bond Record"
                butSave.Text = "Delete"
                ' Shows the stored bond date as day/month/year. The delete routine later writes
                ' the raw column value back, not this text.
                txtDate.Text = Format(RowToDelete("BondsDate"), "dd/MM/yyyy")
                txtComment.Text = RowToDelete("Comments").ToString
                ' A row carries its amount in either Bond or Payments. Val of an empty or
                ' DBNull-derived string is 0, so a payment row with a blank Bond column falls
                ' through and shows its Payments value.
                If Val(RowToDelete("Bond").ToString) <> 0 Then
                    txtAmount.Text = RowToDelete("Bond").ToString
                Else
                    txtAmount.Text = RowToDelete("Payments").ToString
                End If
                txtDate.Enabled = False
                txtComment.Enabled = False
                txtAmount.Enabled = False
                txtReason.Visible = True
                lblReason.Visible = True
                Guid.TryParse(RowToDelete("BondGuid").ToString, DeleteBondGuid)
        End Select
        ' Limits user input. SaveBond still trims the final comment to 50 characters, because a
        ' receipt suffix is appended after this 40-character text.
        txtComment.MaxLength = 40
        txtReason.MaxLength = 50
    End Sub

    ''' <summary>
    ''' Transfer and Delete each have their own routine. The four remaining modes share SaveBond,
    ''' which branches on CallType internally.
    ''' </summary>
    Private Sub butSave_Click(sender As Object, e As EventArgs) Handles butSave.Click
        Select Case CallType
            Case "Bond Transfer"
                SaveBondTransfer()
            Case "Bond Delete"
                DeleteBondRecord()
            Case Else
                SaveBond()
        End Select
    End Sub

    ''' <summary>
    ''' Writes one Bonds row for the Invoice, Payment, Credit or Refund modes. It first reads the
    ''' current highest number for that mode's numbering column on its own connection. It then
    ''' builds and runs an insert on a second connection and closes the form.
    ''' </summary>
    Private Sub SaveBond()
        Dim NewInvoiceNo As Long = 0
        Dim NewPaymentNo As Long = 0
        Dim NewCreditNo As Long = 0
        Dim NewRefundNo As Long = 0
        Dim SQL As String = ""
        Dim cmdCL As New OleDbCommand
        Dim cnCL As _
            New OleDbConnection(gblConnectionString)
        Dim ReadCL As OleDb.OleDbDataReader

        ' Each mode has its own numbering column, so invoices, payments, credits and refunds are
        ' numbered independently of one another.
        Select Case CallType
            Case "Bond Invoice"
                SQL = "Select max(BondInvoiceNo) from Bonds"
            Case "Bond Payment"
                SQL = "Select max(BondPaymentNo) from Bonds"
            Case "Bond Credit"
                SQL = "Select max(BondCreditNo) from Bonds"
            Case "Bond Refund"
                SQL = "Select max(BondRefundNo) from Bonds"
        End Select
        cnCL.Open()
        cmdCL.Connection = cnCL
        cmdCL.CommandText = SQL
        ReadCL = cmdCL.ExecuteReader()
        ' MAX returns a single row, so Read succeeds once. The next number is one above the
        ' highest stored; a highest BondPaymentNo of 57 gives 58.
        If ReadCL.Read Then
            Select Case CallType
                Case "Bond Invoice"
                    NewInvoiceNo = NumCheck(ReadCL.Item(0)) + 1
                Case "Bond Payment"
                    NewPaymentNo = NumCheck(ReadCL.Item(0)) + 1
                Case "Bond Credit"
                    NewCreditNo = NumCheck(ReadCL.Item(0)) + 1
                Case "Bond Refund"
                    NewRefundNo = NumCheck(ReadCL.Item(0)) + 1
            End Select
        End If
        ReadCL.Close()
        cnCL.Close()
        ' The number is read and the insert is made on separate connections. Nothing holds the
        ' read value reserved between the two steps.
        Using cn As _
                 New OleDbConnection(gblConnectionString)
            cn.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            Dim BondsGuid As String = System.Guid.NewGuid.ToString
            ' MakeSql fills this {0}/{1} template with column and value pairs. The first call
            ' passes True as its last argument and every later call passes False. CleanSql runs
            ' once after all pairs are added and before the text is executed.
            Dim SqlBond As String = "Insert into Bonds ({0}) values({1})"
            Dim ReceiptNo As String = ""
            Dim CommentDetail As String = ""
            ' Text values are embedded as quoted literals with any single quote doubled, so a name
            ' like O'Neil becomes O''Neil inside the SQL text.
            MakeSql(SqlBond, "ModifiedBy", "'" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "'", False, True)
            MakeSql(SqlBond, "ModifiedOn", "'" & Date.Now.ToString & "'", False, False)
            MakeSql(SqlBond, "ChildGuid", "'" & ChildGuid & "'", False, False)
            MakeSql(SqlBond, "FamilyGuid", "'" & FamilyGuid & "'", False, False)
            Select Case CallType
                Case "Bond Invoice"
                    MakeSql(SqlBond, "BondInvoiceNo", NewInvoiceNo, False, False)
                    MakeSql(SqlBond, "Bond", DecCheck(txtAmount.Text), False, False)
                    MakeSql(SqlBond, "EntryType", 11, False, False)
                    ReceiptNo = "Inv # " & NewInvoiceNo
                Case "Bond Payment"
                    MakeSql(SqlBond, "BondPaymentNo", NewPaymentNo, False, False)
                    MakeSql(SqlBond, "Payments", DecCheck(txtAmount.Text), False, False)
                    MakeSql(SqlBond, "EntryType", 13, False, False)
                    ReceiptNo = "Rec # " & NewPaymentNo
                Case "Bond Credit"
                    MakeSql(SqlBond, "BondCreditNo", NewCreditNo, False, False)
                    ' Credits and refunds are stored as negative amounts in the same Bond and
                    ' Payments columns used by invoices and payments. For example, 100 entered as
                    ' a Refund is stored as Payments = -100.
                    MakeSql(SqlBond, "Bond", (DecCheck(txtAmount.Text) * -1), False, False)
                    MakeSql(SqlBond, "EntryType", 14, False, False)
                    ReceiptNo = "Credit # " & NewCreditNo
                Case "Bond Refund"
                    MakeSql(SqlBond, "BondRefundNo", NewRefundNo, False, False)
                    MakeSql(SqlBond, "Payments", (DecCheck(txtAmount.Text) * -1), False, False)
                    MakeSql(SqlBond, "EntryType", 12, False, False)
                    ReceiptNo = "Ref # " & NewRefundNo
            End Select
            ' The stored comment is the user's text followed by the document label. For example,
            ' "Bond Payment " + " " + "Rec # 58" gives "Bond Payment  Rec # 58".
            CommentDetail = dbNullCheck(txtComment.Text) & " " & ReceiptNo
            ' With a 40-character comment and a label such as "Credit # 1234", the result exceeds
            ' 50 characters, and Mid keeps characters 1 to 50. The label can therefore be partly
            ' cut off.
            If CommentDetail.Length > 50 Then
                CommentDetail = Mid(CommentDetail, 1, 50)
            End If
            MakeSql(SqlBond, "Comments", "'" & Replace(CommentDetail, "'", "''") & "'", False, False)
            MakeSql(SqlBond, "BondsDate", "'" & DateCheck(txtDate.Text) & "'", False, False)
            MakeSql(SqlBond, "[BondsGUID]", "'" & BondsGuid & "'", False, False)
            CleanSql(SqlBond)
            Try
                cmd.CommandText = SqlBond
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' The failure is only reported. Execution continues to Me.Close, so the form
                ' closes whether or not the row was written.
                MsgBox("Bond Record Not Successful", MsgBoxStyle.OkOnly, "Update Error Err-B01")
            End Try
            Application.DoEvents()
        End Using
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs in a fixed order: a negative Bonds refund row, then a positive Receipt, then a
    ''' transaction row linked to that receipt, then a rebuild of the child's weekly summary. Each
    ''' step reads values produced by the step before it.
    ''' </summary>
    Private Sub SaveBondTransfer()
        '--------------------------------------------------------------------------------------------------------
        ' Generates a Bond Refund and a Receipt and creates CCBSummary and AccountSummary Entries
        '--------------------------------------------------------------------------------------------------------

        Dim ErrorTitle As String
        Dim NewCreditNo As Long = 0
        Dim NewRefundNo As Long = 0
        Dim SQL As String = ""
        Dim Insql As String = ""
        Dim cmdCL As New OleDbCommand
        Dim cnCL As New OleDbConnection(gblConnectionString)
        Dim ReadCL As OleDb.OleDbDataReader
        ' Both maximums are read on one connection, one reader at a time. The first reader is
        ' closed before the second command runs, because an OleDb connection allows only one open
        ' reader.
        SQL = "Select max(BondCreditNo) from Bonds"
        Insql = "Select max(BondRefundNo) from Bonds"
        cnCL.Open()
        cmdCL.Connection = cnCL
        cmdCL.CommandText = SQL
        ReadCL = cmdCL.ExecuteReader()
        If ReadCL.Read Then
            NewCreditNo = NumCheck(ReadCL.Item(0)) + 1
        End If
        ReadCL.Close()
        cmdCL.CommandText = Insql
        ReadCL = cmdCL.ExecuteReader()
        If ReadCL.Read Then
            NewRefundNo = NumCheck(ReadCL.Item(0)) + 1
        End If
        ReadCL.Close()
        cnCL.Close()
        Using cn As _
                 New OleDbConnection(gblConnectionString)
            cn.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cn
            Dim BondsGuid As String = System.Guid.NewGuid.ToString
            Dim SqlBond As String = "Insert into Bonds ({0}) values({1})"
            SqlBond = "Insert into Bonds ({0}) values({1})"
            MakeSql(SqlBond, "ModifiedBy", "'" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "'", False, True)
            MakeSql(SqlBond, "ModifiedOn", "'" & Date.Now.ToString & "'", False, False)
            MakeSql(SqlBond, "ChildGuid", "'" & ChildGuid & "'", False, False)
            MakeSql(SqlBond, "FamilyGuid", "'" & FamilyGuid & "'", False, False)
            ' The transfer is recorded in Bonds as a refund with EntryType 12, the same EntryType
            ' SaveBond uses for "Bond Refund". Its comment is stored without a receipt suffix.
            MakeSql(SqlBond, "BondRefundNo", NewRefundNo, False, False)
            ' The amount leaves the bond as a negative payment and is added to the account as a
            ' positive receipt (DecAmount below). A transfer of 250 gives Payments = -250 here and
            ' TotalAmount = 250 on the receipt.
            MakeSql(SqlBond, "Payments", (DecCheck(txtAmount.Text) * -1), False, False)
            MakeSql(SqlBond, "Comments", "'" & Replace(dbNullCheck(txtComment.Text), "'", "''") & "'", False, False)
            MakeSql(SqlBond, "BondsDate", "'" & DateCheck(txtDate.Text) & "'", False, False)
            MakeSql(SqlBond, "BondsGUID", "'" & BondsGuid & "'", False, False)
            MakeSql(SqlBond, "EntryType", 12, False, False)
            CleanSql(SqlBond)
            Try
                cmd.CommandText = SqlBond
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' Exit Sub skips the receipt, the transaction, the summary and Me.Close, so the
                ' form stays open after this failure.
                MsgBox("Bond Record Not Successful", MsgBoxStyle.OkOnly, "Update Error Err-BT02")
                Exit Sub
            End Try
            Application.DoEvents()
        End Using

        '-----------------CREATE RECEIPT RECORD -----------------------------

        Dim PaymentType As Integer
        Dim Description As String
        Dim YearWeek As String
        Dim DecAmount As Decimal
        Dim ReceiptNo As Long
        Dim ReceiptGuid As String
        Dim ChildID As Long
        Dim FamilyID As Long
        Description = ""
        PaymentType = 99
        ' The receipt number is one above the highest ReceiptNo in the Receipt table, read through
        ' the shared connector rather than a local connection.
        ReceiptNo = NumCheck(Vars.gblDBConnector.GetSQLValue("Select Max(receiptno) as NewID From Receipt ")) + 1
        DecAmount = DecCheck(txtAmount.Text)
        ' YearWeek is a string. It is used as the week key in every insert below and in the later
        ' comparisons against "1826".
        YearWeek = clsYearWeekDates.getYearWeekNumber(DateCheck(txtDate.Text), 0)
        ' Both IDs come from the Children row whose ChildrenGuid matches this child. The older
        ' Transactions and CCBSummary tables are keyed by these numeric IDs.
        ChildID = GetData("ID", "Children", "ChildrenGuid = '" & ChildGuid & "'")
        FamilyID = GetData("FamilyID", "Children", "ChildrenGuid = '" & ChildGuid & "'")
        PaymentType = 12
        ' Quotes are doubled once here. Description is then placed directly into both the Receipt
        ' and the transaction inserts, so it must not be escaped again.
        Description = Replace(txtComment.Text, "'", "''")
        Try
            Using cn As _
                    New OleDbConnection(gblConnectionString)
                cn.Open()
                Dim cmd As New OleDbCommand
                cmd.Connection = cn
                ' The receipt GUID is generated before the insert so that the new row can be found
                ' again afterwards, and so that it can be stored as EntryGuid on the transaction
                ' row.
                ReceiptGuid = Guid.NewGuid.ToString
                Dim sql2 As String = "insert into Receipt ({0}) values({1})"
                MakeSql(sql2, "ModifiedBy", "'" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "'", False, True)
                MakeSql(sql2, "ModifiedOn", "'" & Date.Now.ToString & "'", False, False)
                MakeSql(sql2, "FamilyGuid", "'" & FamilyGuid & "'", False, False)
                MakeSql(sql2, "FamilyID", FamilyID, False, False)
                MakeSql(sql2, "YearWeek", "'" & YearWeek & "'", False, False)
                MakeSql(sql2, "ReceiptNo", ReceiptNo, False, False)
                MakeSql(sql2, "PaymentType", PaymentType, False, False)
                MakeSql(sql2, "TotalAmount", DecAmount, False, False)
                MakeSql(sql2, "Description", "'" & Description & "'", False, False)
                MakeSql(sql2, "ReceiptDate", "'" & DateCheck(txtDate.Text) & "'", False, False)
                MakeSql(sql2, "ReceiptGUID", "'" & ReceiptGuid & "'", False, False)
                CleanSql(sql2)
                Dim RecNo As Long = 0
                Try
                    cmd.CommandText = sql2
                    cmd.ExecuteNonQuery()
                    Dim sw = Stopwatch.StartNew()
                    System.Threading.Thread.Sleep(1000)
                    sw.Stop()
                    Application.DoEvents()
                    Application.DoEvents()
                    Try
                        ' The database-assigned ID of the new receipt is read back by its GUID. It
                        ' becomes EntryID on the older Transactions row. The inner Try separates a
                        ' failed lookup (BondRec-21) from a failed insert (BondRec-22).
                        RecNo = NumCheck(Vars.gblDBConnector.GetSQLValue("Select ID as NewID From Receipt Where ReceiptGUID = '" & ReceiptGuid & "'"))
                    Catch ex As Exception
                        MsgBox("Error - Next Receipt ID" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error BondRec-21")
                        Exit Sub
                    End Try
                Catch ex As Exception
                    MsgBox("Receipt Table Not Updated" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, "Error BondRec-22")
                    Exit Sub
                End Try
                '-----------------CREATE TRANSACTION RECORDS -----------------------------
                Dim TransactionsGuid As String = Guid.NewGuid.ToString
                Dim sql3 As String = ""
                ' This is an ordinal string comparison, not a numeric one; "1901" > "1826" is True
                ' and "1825" > "1826" is False. The newer AccountTransactions table is used only
                ' when RunOldReports() also returns False.
                If YearWeek > "1826" And RunOldReports() = False Then
                    sql3 = "insert into AccountTransactions ({0}) values({1})"
                    MakeSql(sql3, "ModifiedBy", "'" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "'", False, True)
                    MakeSql(sql3, "ModifiedOn", "'" & Date.Now.ToString & "'", False, False)
                    MakeSql(sql3, "ChildGuid", "'" & ChildGuid & "'", False, False)
                    MakeSql(sql3, "FamilyGuid", "'" & FamilyGuid & "'", False, False)
                    MakeSql(sql3, "YearWeek", "'" & YearWeek & "'", False, False)
                    MakeSql(sql3, "EntryGuid", "'" & ReceiptGuid & "'", False, False)
                    MakeSql(sql3, "EntryType", "1", False, False)
                    MakeSql(sql3, "Amount", DecAmount, False, False)
                    MakeSql(sql3, "Description", "'" & Description & "'", False, False)
                    MakeSql(sql3, "TransDate", "'" & DateCheck(txtDate.Text) & "'", False, False)
                    MakeSql(sql3, "AccountTransactionsGUID", "'" & TransactionsGuid & "'", False, False)
                    MakeSql(sql3, "CentreGUID", "'" & clsCentreDetails.CentreGUID & "'", False, False)
                Else
                    ' The older table also needs ChildID, FamilyID and the receipt's numeric ID
                    ' (RecNo) as EntryID. The newer table links to the receipt by EntryGuid only.
                    sql3 = "insert into Transactions ({0}) values({1})"
                    MakeSql(sql3, "ModifiedBy", "'" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "'", False, True)
                    MakeSql(sql3, "ModifiedOn", "'" & Date.Now.ToString & "'", False, False)
                    MakeSql(sql3, "ChildGuid", "'" & ChildGuid & "'", False, False)
                    MakeSql(sql3, "FamilyGuid", "'" & FamilyGuid & "'", False, False)
                    MakeSql(sql3, "YearWeek", "'" & YearWeek & "'", False, False)
                    MakeSql(sql3, "EntryID", RecNo, False, False)
                    MakeSql(sql3, "EntryGuid", "'" & ReceiptGuid & "'", False, False)
                    MakeSql(sql3, "EntryType", "1", False, False)
                    MakeSql(sql3, "Amount", DecAmount, False, False)
                    MakeSql(sql3, "Description", "'" & Description & "'", False, False)
                    MakeSql(sql3, "TransDate", "'" & DateCheck(txtDate.Text) & "'", False, False)
                    MakeSql(sql3, "TransactionsGUID", "'" & TransactionsGuid & "'", False, False)
                    MakeSql(sql3, "ChildID", ChildID, False, False)
                    MakeSql(sql3, "FamilyID", FamilyID, False, False)
                    MakeSql(sql3, "CentreGUID", "'" & clsCentreDetails.CentreGUID & "'", False, False)
                End If
                ' The same command object and connection used for the receipt insert run this
                ' second insert.
                CleanSql(sql3)
                Try
                    cmd.CommandText = sql3
                    cmd.ExecuteNonQuery()
                    Dim sw = Stopwatch.StartNew()
                    System.Threading.Thread.Sleep(1000)
                    sw.Stop()
                    Application.DoEvents()
                Catch ex As Exception
                    MsgBox("Transaction Table Not Updated" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, ErrorTitle)
                    Exit Sub
                End Try
            End Using
            '-----------------UPDATE SUMMARY RECORDS -----------------------------
            Dim FetchRow As DataRow

            ' The AccountSummary path requires the same YearWeek string comparison together with a
            ' test on the current centre's GUID. Otherwise, the CCBSummary table for the child's
            ' numeric ID is rebuilt instead.
            If YearWeek > "1826" And Not (clsCentreDetails.CentreGUID = "0e6ca801-523c-4e0f-92e4-e3603e578a54" And clsCentreDetails.CentreGUID <> "3a505d0c-bc7a-410a-9ed9-d022efbdacc2") Then
                Using cn2 As _
                        New OleDbConnection(gblConnectionString)
                    cn2.Open()
                    Using SummaryDataSet As New DataSet
                        Using SummaryDataAdapter As _
                                New OleDbDataAdapter("Select * From AccountSummary Where ChildGUID = '" & ChildGuid & "'  and YearWeek =  '" & YearWeek & "'", cn2)
                            Using SummaryCommandBuilder As New OleDb.OleDbCommandBuilder(SummaryDataAdapter)
                                SummaryDataAdapter.Fill(SummaryDataSet, "AccountSummaryTable")
                                ' If a row already exists for the week, it is recalculated in
                                ' place. Otherwise, a new row is keyed with week, child, family,
                                ' centre and a fresh GUID, then added to the table so that Update
                                ' inserts it.
                                If SummaryDataSet.Tables("AccountSummaryTable").Rows.Count > 0 Then
                                    FetchRow = SummaryDataSet.Tables("AccountSummaryTable").Rows(0)
                                Else
                                    FetchRow = SummaryDataSet.Tables("AccountSummaryTable").NewRow
                                    FetchRow("YearWeek") = YearWeek
                                    FetchRow("ChildGuid") = ChildGuid
                                    FetchRow("FamilyGuid") = FamilyGuid
                                    FetchRow("AccountSummaryGUID") = Guid.NewGuid.ToString
                                    FetchRow("CentreGUID") = clsCentreDetails.CentreGUID
                                    SummaryDataSet.Tables("AccountSummaryTable").Rows.Add(FetchRow)
                                End If
                                ' The summary totals are rebuilt from the week's transactions,
                                ' including the one just inserted. The amount due is then
                                ' calculated from those totals, so these two calls must stay in
                                ' this order.
                                SummariseAccountTransactions(YearWeek, Guid.Parse(ChildGuid), Guid.Parse(FamilyGuid), FetchRow)
                                CalculateAccountPaymentDue(FetchRow)
                                Application.DoEvents()
                                Try
                                    ' Only a failed save of the summary is caught here. The
                                    ' receipt and transaction rows already written remain.
                                    SummaryDataAdapter.Update(SummaryDataSet, "AccountSummaryTable")
                                Catch ex As Exception
                                    MsgBox("Summary Table Not Updated - Receipts" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, ErrorTitle)
                                End Try
                            End Using
                        End Using
                    End Using
                End Using
            Else
                '-- OLD CODE UPDATE THE CCBSUMMARY TABLE
                Dim SummaryFields As String = GetSummaryFields()
                ' GetSummaryFields supplies the column list. The command builder needs that list
                ' to include a key column in order to generate an UPDATE for an existing
                ' CCBSummary row.
                Using cn2 As _
                        New OleDbConnection(gblConnectionString)
                    cn2.Open()
                    Using SummaryDataSet As New DataSet
                        Using SummaryDataAdapter As _
                                New OleDbDataAdapter("Select " & SummaryFields & " From CCBSummary Where ChildID = " & ChildID & "  and YearWeek =  '" & YearWeek & "'", cn2)
                            Using SummaryCommandBuilder As New OleDb.OleDbCommandBuilder(SummaryDataAdapter)
                                SummaryDataAdapter.Fill(SummaryDataSet, "SummaryTable")
                                If SummaryDataSet.Tables("SummaryTable").Rows.Count > 0 Then
                                    FetchRow = SummaryDataSet.Tables("SummaryTable").Rows(0)
                                Else
                                    FetchRow = SummaryDataSet.Tables("SummaryTable").NewRow
                                    FetchRow("YearWeek") = YearWeek
                                    FetchRow("ChildGuid") = ChildGuid
                                    FetchRow("FamilyGuid") = FamilyGuid
                                    FetchRow("ChildID") = ChildID
                                    FetchRow("FamilyID") = FamilyID
                                    SummaryDataSet.Tables("SummaryTable").Rows.Add(FetchRow)
                                End If
                                ' FetchRow("YearWeek") equals YearWeek whether the row was loaded
                                ' or newly created. The older summary is keyed by the numeric
                                ' child and family IDs rather than GUIDs.
                                SummariseTransactions(FetchRow("YearWeek"), ChildID, FamilyID, FetchRow)
                                CalculatePaymentDue(FetchRow)
                                Application.DoEvents()
                                Try
                                    SummaryDataAdapter.Update(SummaryDataSet, "SummaryTable")
                                Catch ex As Exception
                                    MsgBox("Summary Table Not Updated - Receipts" & vbCrLf & ex.Message, MsgBoxStyle.OkOnly, ErrorTitle)
                                End Try
                            End Using
                        End Using
                    End Using
                End Using
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        ' This is reached after a normal finish and after the outer Catch, but not after the Exit
        ' Sub paths above.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Moves one Bonds row into BondsDeleted with the user's reason, then deletes it from Bonds. A
    ''' reason and a Yes confirmation are both required before anything is written.
    ''' </summary>
    Private Sub DeleteBondRecord()
        If txtReason.Text.Length = 0 Then
            MsgBox("Reason Must be Given", , "Reason")
            Exit Sub
        End If
        ' Answering No skips all database work but still closes the form at the end.
        If MsgBox("About to Delete Bond Record", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then

            Dim myCommand As New OleDbCommand
            Dim myConnection As _
                New OleDbConnection(gblConnectionString)
            myConnection.Open()
            myCommand.Connection = myConnection

            Try
                Dim strSql As String = ("Insert into BondsDeleted ({0}) values({1})")
                MakeSql(strSql, "ModifiedBy", "'" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "'", False, True)
                MakeSql(strSql, "ModifiedOn", "'" & Date.Now.ToString & "'", False, False)
                ' Every value comes from RowToDelete, not from the locked text boxes. The stored
                ' amounts, numbers and date are therefore copied exactly as loaded.
                MakeSql(strSql, "ChildID", RowToDelete("ChildID"), False, False)
                MakeSql(strSql, "ChildGuid", "'" & RowToDelete("ChildrenGuid").ToString & "'", False, False)
                MakeSql(strSql, "FamilyGuid", "'" & RowToDelete("FamilyGuid").ToString & "'", False, False)
                ' Both amount columns and all four numbering columns are copied. Whichever ones
                ' the original row did not use are passed through DecCheck or NumCheck.
                MakeSql(strSql, "Bond", DecCheck(RowToDelete("Bond")), False, False)
                MakeSql(strSql, "Payments", DecCheck(RowToDelete("Payments")), False, False)
                MakeSql(strSql, "BondInvoiceNo", NumCheck(RowToDelete("BondInvoiceNo")), False, False)
                MakeSql(strSql, "BondPaymentNo", NumCheck(RowToDelete("BondPaymentNo")), False, False)
                MakeSql(strSql, "BondCreditNo", NumCheck(RowToDelete("BondCreditNo")), False, False)
                MakeSql(strSql, "BondRefundNo", NumCheck(RowToDelete("BondRefundNo")), False, False)
                MakeSql(strSql, "Comments", "'" & Replace(dbNullCheck(RowToDelete("Comments").ToString), "'", "''") & "'", False, False)
                MakeSql(strSql, "BondsDate", "'" & RowToDelete("BondsDate") & "'", False, False)
                MakeSql(strSql, "BondsDeletedGuid", "'" & DeleteBondGuid.ToString & "'", False, False)
                MakeSql(strSql, "Reason", "'" & Replace(txtReason.Text, "'", "''") & "'", False, False)
                ' EntryType is copied unchanged, so the deleted row keeps its original kind
                ' (invoice, payment, credit or refund).
                MakeSql(strSql, "EntryType", RowToDelete("EntryType").ToString, False, False)
                CleanSql(strSql)
                myCommand.CommandText = strSql
                myCommand.ExecuteNonQuery()
                ' The delete runs only after the archive insert succeeds. An exception in the
                ' insert jumps straight to the Catch, so no row is removed without first being
                ' copied.
                myCommand.CommandText = ("Delete From Bonds Where BondsGUID = '" & DeleteBondGuid.ToString & "'")
                myCommand.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox("Database Update Not Completed", MsgBoxStyle.OkOnly, "Delete Error BD-01")
            End Try
            ' The connection is closed after either outcome, because the Catch does not leave the
            ' routine.
            myConnection.Close()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes the form without writing anything, in every mode.
    ''' </summary>
    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

End Class
