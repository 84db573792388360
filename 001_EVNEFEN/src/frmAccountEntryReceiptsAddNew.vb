' Records a family's payment as a receipt, or a refund, for one week, split across the family's
' visible children, and can print it afterwards. OnLoad fills both grids with one row per child
' and that child's owing balance, loads the payment and refund type lists, and reserves the next
' receipt and refund numbers. The grid CellUpdated handlers keep the total boxes in step with the
' amounts typed per child. SaveReceipt validates the input, writes a header row and one
' AccountTransactions row per positive amount inside one transaction, and after the commit
' rebuilds each child's AccountSummary row for the week. The SaveError field carries the outcome
' of SaveReceipt to the save-and-print handler, which prints only when it is still False.
Imports Janus.Windows.GridEX
Imports System
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.ServiceModel
Imports System.Data.SqlClient
Imports System.Diagnostics
Imports System.Threading


Public Class frmAccountEntryReceiptsAddNew

#Region " Variables"


#End Region


    Dim data As New DataSet
    ''' <summary>
    ''' Year-week key given by the caller; OnLoad turns it into the seven selectable dates, and
    ''' every header insert, transaction insert and summary lookup is keyed by it.
    ''' </summary>
    Private mYearWeek As String
    ''' <summary>
    ''' Family the entry belongs to; OnLoad loads the guardians and children by it, and every insert
    ''' stores it.
    ''' </summary>
    Private mFamilyGuid As Guid
    ''' <summary>
    ''' Numeric family ID looked up in OnLoad from mFamilyGuid and written into the Receipt and
    ''' Refunds header rows next to the GUID.
    ''' </summary>
    Private familyId As Long
    Private childId As Long
    Private mDataRow As DataRow
    ''' <summary>
    ''' Next receipt number, set once in OnLoad to one more than the highest stored ReceiptNo and
    ''' saved unchanged as the new receipt's number.
    ''' </summary>
    Private mReceiptNo As Long = 0
    ''' <summary>
    ''' Next refund number, set once in OnLoad the same way from the highest stored RefundNo.
    ''' </summary>
    Private mRefundNo As Long = 0
    ''' <summary>
    ''' Guardians' display name from OnLoad, passed to the report call in PrintReceipt.
    ''' </summary>
    Private strGuardiansName As String = ""
    ''' <summary>
    ''' Reset at the start of SaveReceipt and set True when validation or any write fails;
    ''' butSaveAndPrint_Click reads it after the save to decide whether to print.
    ''' </summary>
    Private SaveError As Boolean = False
    ''' <summary>
    ''' Per-user settings under the "ReceiptEntry" key; propUserOption1 holds the payment type text
    ''' chosen on the last save.
    ''' </summary>
    Private MyUserSettings As clsUserDefaults

    ''' <summary>
    ''' Only the year-week and family are stored; OnLoad loads every visible child of the family,
    ''' not just the one passed in.
    ''' </summary>
    Public Sub New(ByVal PassedInChildGuid As Guid, ByVal PassedInYearWeek As String, _
                 ByVal PassedInFamilyGuid As Guid)
        InitializeComponent()
        mYearWeek = PassedInYearWeek
        mFamilyGuid = PassedInFamilyGuid
    End Sub

    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)
        ' Created before the Try so that SaveReceipt can always write the payment type default,
        ' even if the loading below fails.
        MyUserSettings = New clsUserDefaults("ReceiptEntry")

        Try

            lblSaving.Visible = False

            'Date
            Dim firstdayThisWeek As Date
            ' Adds the seven dates from the Monday of mYearWeek to the Sunday; the escaped slash
            ' in "dd\/MM\/yyyy" gives a literal "/" whatever the culture's date separator is.
            firstdayThisWeek = clsYearWeekDates.GetMondayDateFromYW(mYearWeek)
            cmbDate.Items.Add(firstdayThisWeek.ToString("dd\/MM\/yyyy"))
            cmbDate.Items.Add(firstdayThisWeek.AddDays(1).ToString("dd\/MM\/yyyy"))
            cmbDate.Items.Add(firstdayThisWeek.AddDays(2).ToString("dd\/MM\/yyyy"))
            cmbDate.Items.Add(firstdayThisWeek.AddDays(3).ToString("dd\/MM\/yyyy"))
            cmbDate.Items.Add(firstdayThisWeek.AddDays(4).ToString("dd\/MM\/yyyy"))
            cmbDate.Items.Add(firstdayThisWeek.AddDays(5).ToString("dd\/MM\/yyyy"))
            cmbDate.Items.Add(firstdayThisWeek.AddDays(6).ToString("dd\/MM\/yyyy"))
            ' NewDay tracks the index of the item being compared, so if today is the Wednesday of
            ' the week it stops at 2 and selects that item; if today is outside the week nothing
            ' is selected and ValidateCheck later asks for a date.
            Dim NewDay As Integer
            NewDay = 0
            For Each item As String In cmbDate.Items
                If item = Today.ToString("dd\/MM\/yyyy") Then
                    cmbDate.SelectedIndex = NewDay
                    Exit For
                Else
                    NewDay = NewDay + 1
                End If
            Next

            'Guardians
            Dim GuardianName As String
            ' The guardian name is built in SQL as surname, a space, then first name, and is kept
            ' for printing as well as shown read-only.
            GuardianName = Vars.gblDBConnector.GetSQLValue("select GuardiansSurname + ' ' + GuardiansFirstname from Families where FamilyGuid = '" & mFamilyGuid.ToString & "'")
            familyId = Vars.gblDBConnector.GetSQLValue("select ID from Families where FamilyGuid = '" & mFamilyGuid.ToString & "'")
            strGuardiansName = GuardianName
            txtFamilyName.Text = GuardianName
            txtFamilyName.ReadOnly = True

            Dim mChild As DataTable
            ' Only children whose Visible flag is stored as -1 are listed, sorted by first name;
            ' the same order fills both grids.
            mChild = Vars.gblDBConnector.GetDataTable("select ID,Firstname, ChildrenGUID as ChildGuid from Children where FamilyGuid = '" & mFamilyGuid.ToString & "' And Visible = -1 Order by Firstname ")
            Dim mChildOpeningBalance As Decimal = 0
            Dim mAccountOpeningBal As Decimal = 0
            Dim rowCount As Integer = 0
            For Each row As DataRow In mChild.Rows
                Dim mCurrentChildGuid As Guid
                Guid.TryParse(row("ChildGuid").ToString, mCurrentChildGuid)
                Dim AccountStartDate As Date
                ' The child's earliest and latest transaction dates come from TOP 1 queries sorted
                ' ascending and descending; only the latest date is passed on to the balance
                ' calculation.
                AccountStartDate = modLibrary.DateCheck(Vars.gblDBConnector.GetSQLValue("Select TOP 1 AccountTransactions.TransDate FROM AccountTransactions " & _
                                                         "WHERE AccountTransactions.ChildGUID  = '" & mCurrentChildGuid.ToString & "' " & _
                                                         "ORDER BY AccountTransactions.TransDate"))
                Dim AccountToDate As Date
                AccountToDate = modLibrary.DateCheck(Vars.gblDBConnector.GetSQLValue(" Select TOP 1 AccountTransactions.TransDate FROM AccountTransactions " & _
                                                         "WHERE AccountTransactions.ChildGUID  = '" & mCurrentChildGuid.ToString & "' " & _
                                                         "ORDER BY AccountTransactions.TransDate DESC "))
                ' The child's balance as computed by modLibrary.Calc_OB_CCS up to the latest
                ' transaction date is shown as Owing and added into the family total.
                mChildOpeningBalance = modLibrary.Calc_OB_CCS(mCurrentChildGuid, AccountToDate)
                mAccountOpeningBal = mAccountOpeningBal + mChildOpeningBalance

                rowCount = rowCount + 1
                Dim rowReceipts As Janus.Windows.GridEX.GridEXRow
                ' Each child gets a matching row in both grids carrying name, numeric ID, GUID and
                ' balance; SaveReceipt later reads ChildGuid and AmountPaid from these rows.
                rowReceipts = grdReceipts.AddItem()
                rowReceipts.BeginEdit()
                rowReceipts.Cells("Child").Value = row("Firstname")
                rowReceipts.Cells("ChildID").Value = row("ID")
                rowReceipts.Cells("ChildGuid").Value = row("ChildGuid")
                rowReceipts.Cells("Owing").Value = mChildOpeningBalance
                rowReceipts.EndEdit()

                Dim rowRefunds As Janus.Windows.GridEX.GridEXRow
                rowRefunds = grdRefunds.AddItem()
                rowRefunds.BeginEdit()
                rowRefunds.Cells("Child").Value = row("Firstname")
                rowRefunds.Cells("ChildID").Value = row("ID")
                rowRefunds.Cells("ChildGuid").Value = row("ChildGuid")
                rowRefunds.Cells("Owing").Value = mChildOpeningBalance
                rowRefunds.EndEdit()

            Next

            ' Bold style on a light blue background, used only for the Total row below.
            Dim fs As Janus.Windows.GridEX.GridEXFormatStyle = New Janus.Windows.GridEX.GridEXFormatStyle()
            fs.BackColor = Color.AliceBlue
            fs.FontBold = Janus.Windows.GridEX.TriState.True

            ' A Total row is added to the receipts grid only when the family has more than one
            ' child; the refunds grid never gets one.
            If rowCount > 1 Then
                Dim row As Janus.Windows.GridEX.GridEXRow
                row = grdReceipts.AddItem()
                row.BeginEdit()
                row.Cells("Child").Value = "   Total"
                row.Cells("Owing").Value = mAccountOpeningBal
                ' EditType is set through Column, so it applies to the whole Owing column, not
                ' only to this row.
                row.Cells("Owing").Column.EditType = EditType.NoEdit
                row.EndEdit()

                ' The child rows hold indexes 0 to rowCount-1, so the Total row just added is at
                ' rowCount; with three children it is row 3, and its first three cells get the
                ' style.
                grdReceipts.GetRow(rowCount).Cells(0).FormatStyle = fs
                grdReceipts.GetRow(rowCount).Cells(1).FormatStyle = fs
                grdReceipts.GetRow(rowCount).Cells(2).FormatStyle = fs

                ' The payment-check box and its labels appear only alongside the Total row, so
                ' with a single child grdReceipts_Click finds the check total empty and does
                ' nothing.
                txtCheckPaymentTotal.Visible = True
                lblPaymentBalance.Visible = True
                lblPaymentTotal.Visible = True

            End If

            'Load combo with Receipt Payment Types
            Dim dbResults As DataTable = Vars.gblDBConnector.GetDataTable("Select ID, Name As PayType, ClassificationsGuid FROM Classifications " & _
                                                                "WHERE TypeID = " & TypeOfClassification.PaymentType & "  and Visible = -1" & _
                                                                "  ORDER BY Name")


            ' Table names tell the payment-type and refund-type lists apart when bound to their
            ' combos.
            dbResults.TableName = "PayTypes"

            ' A blank first entry with an empty ClassificationsGuid is inserted so the combo can
            ' show no choice; ValidateCheck rejects that empty value. With no types at all, no
            ' blank row is added.
            If dbResults.Rows.Count > 0 Then
                Dim row As DataRow = dbResults.NewRow
                row.Item("ID") = DBNull.Value
                row.Item("PayType") = ""
                row.Item("ClassificationsGuid") = ""
                dbResults.Rows.InsertAt(row, 0)
                row.AcceptChanges()
            End If

            cmbPaymentType.DataSource = dbResults
            cmbPaymentType.DisplayMember = "PayType"
            cmbPaymentType.ValueMember = "ClassificationsGuid"


            ' Restores the payment type used on the last save by its exact display text; if that
            ' text is no longer in the list, FindStringExact returns -1 and the combo is left with
            ' no selection.
            If MyUserSettings.propUserOption1.Length > 0 Then
                cmbPaymentType.SelectedIndex = cmbPaymentType.FindStringExact(MyUserSettings.propUserOption1)
            End If

            'Load combo with Refund Types
            Dim dbResultsRT As DataTable = Vars.gblDBConnector.GetDataTable("Select ID, Name As RefundType, ClassificationsGuid FROM Classifications " & _
                                                                "WHERE TypeID = " & TypeOfClassification.PaymentRefundType & "  and Visible = -1" & _
                                                                "  ORDER BY Name")


            dbResultsRT.TableName = "RefundTypes"

            ' Same blank first entry as for payment types, so a refund type must be picked
            ' explicitly.
            If dbResultsRT.Rows.Count > 0 Then
                Dim row As DataRow = dbResultsRT.NewRow
                row.Item("ID") = DBNull.Value
                row.Item("RefundType") = ""
                row.Item("ClassificationsGuid") = ""
                dbResultsRT.Rows.InsertAt(row, 0)
                row.AcceptChanges()
            End If

            cmbRefundType.DataSource = dbResultsRT
            cmbRefundType.DisplayMember = "RefundType"
            cmbRefundType.ValueMember = "ClassificationsGuid"

            ' The next receipt and refund numbers come from the highest stored numbers plus one,
            ' e.g. a highest ReceiptNo of 120 gives 121; NumCheck decides what an empty table's
            ' maximum becomes. The Finally disposes the connection even if a query fails.
            Dim tCMD As New OleDb.OleDbCommand
            Dim tCNN As OleDb.OleDbConnection
            tCNN = New OleDb.OleDbConnection(gblConnectionString)
            Try
            tCNN.Open()
            tCMD.Connection = tCNN
            tCMD.CommandText = "Select max(receiptno) from receipt"
            Dim tRecReader As OleDb.OleDbDataReader
            tRecReader = tCMD.ExecuteReader
            If tRecReader.Read Then
                mReceiptNo = NumCheck(tRecReader(0))
                mReceiptNo += 1
            End If
            tRecReader.Close()
            tCMD.CommandText = "Select max(refundno) from Refunds"
            Dim tRecReader2 As OleDb.OleDbDataReader
            tRecReader2 = tCMD.ExecuteReader
            If tRecReader2.Read Then
                mRefundNo = NumCheck(tRecReader2(0))
                mRefundNo += 1
            End If
            tRecReader2.Close()
            Finally
                tCNN.Dispose()
            End Try

            ' Str puts a leading space before positive numbers, so the boxes show e.g. " 121";
            ' PrintReceipt reads them back through NumCheck.
            txtReceiptNo.Text = Str(mReceiptNo)
            ' The totals are filled only by the grid CellUpdated handlers and the numbers only by
            ' the code above, so all four boxes are read-only.
            txtReceiptTotal.ReadOnly = True
            txtReceiptNo.ReadOnly = True
            txtRefundNo.Text = Str(mRefundNo)
            txtRefundTotal.ReadOnly = True
            txtRefundNo.ReadOnly = True

        Catch ex As Exception
            ' A failure anywhere in loading only shows the message; the form still opens with
            ' whatever was filled before the error.
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True only when the date parses and the section for the tab being saved has a
    ''' positive total and a non-blank type; each failing check shows its own message.
    ''' </summary>
    Private Function ValidateCheck() As Boolean

        Dim mValidated As Boolean = False

        'Validate Date
        If IsDate(cmbDate.Text) = False Then

            ' Exit Function returns the Boolean default, False, so SaveReceipt aborts.
            MsgBox("Date Required", MsgBoxStyle.OkOnly, "Slow Down!")
            Exit Function

        End If

        'Validate Receipt Details
        If tbReceipts.Focus() Then
            ' Reached when tbReceipts.Focus() returns True, which Control.Focus does only for a
            ' page that can take focus, so in practice only the tab on show is checked.
            If DecCheck(txtReceiptTotal.Text) > 0 Then
                ' Both sides of And are evaluated; the blank first entry passes the DBNull test
                ' but fails the comparison with the empty string.
                If Not IsDBNull(cmbPaymentType.SelectedValue) And dbNullCheck(cmbPaymentType.SelectedValue) > "" Then
                    mValidated = True
                Else
                    MsgBox("Payment Type Not Selected", MsgBoxStyle.OkOnly, "Payment Type")
                End If
            Else
                MsgBox("Receipt Amount needs To be Greater than 0 ", MsgBoxStyle.OkOnly, "Invalid Amount")
            End If
        End If

        'Validate Refund Details
        If tbRefunds.Focus() Then
            ' The refund check mirrors the receipt check, using the refund total and refund type.
            If DecCheck(txtRefundTotal.Text) > 0 Then
                If Not IsDBNull(cmbRefundType.SelectedValue) And dbNullCheck(cmbRefundType.SelectedValue) > "" Then
                    mValidated = True
                Else
                    MsgBox("Refund Type Not Selected", MsgBoxStyle.OkOnly, "Refund Type")
                End If
            Else
                MsgBox("Refund Amount needs To be Greater than 0 ", MsgBoxStyle.OkOnly, "Invalid Amount")

            End If
        End If

        ' mValidated is only ever set to True, so either section passing is enough for True.
        Return mValidated

    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        SaveReceipt()

    End Sub

    ''' <summary>
    ''' Saves the section for the tab on show: the header and per-child transactions go in one
    ''' transaction, then each child's weekly summary is rebuilt on its own connection. Failures
    ''' before the commit exit early and leave the form open; later failures are reported, set
    ''' SaveError and still reach Me.Close.
    ''' </summary>
    Private Sub SaveReceipt()
        SaveError = False
        If Not (ValidateCheck()) Then
            SaveError = True
            Exit Sub 'Abort
        End If

        ' The payment type text is stored as the user's default on every validated save, including
        ' refunds.
        MyUserSettings.propUserOption1 = cmbPaymentType.Text
        MyUserSettings.UpdateDefault()

        ' The button stays disabled while saving and is re-enabled on each error path, so a failed
        ' save can be retried.
        btnSave.Enabled = False
        lblSaving.Visible = True

        'Entry GUID
        Dim newEntryGuid As String
        Dim ChildGuid As String

        'Account Entry
        Dim transAmount As Decimal = 0
        Dim transDescription As String = ""
        Dim transComments As String = ""
        Dim ChildName As String
        'Receipt
        Dim Amount As Decimal
        Dim PayTypeID As Integer
        Dim PayType As String = ""
        Dim PayTypeGuid As String = ""
        Dim ReceiptTotal As Decimal
        Dim ReceiptDescription As String


        ' Focus() is used as the test for which tab is active, as in ValidateCheck.
        If tbReceipts.Focus() Then

            transAmount = 0
            transDescription = ""
            transComments = ""
            ChildName = ""
            ChildGuid = ""
            'Receipt
            Amount = 0
            PayTypeID = 0
            PayType = ""
            PayTypeGuid = ""
            ' The header total is the read-only box kept in step by grdReceipts_CellUpdated, not a
            ' fresh sum of the grid.
            ReceiptTotal = DecCheck(txtReceiptTotal.Text)

            'Save Transactions
            PayTypeGuid = dbNullCheck(cmbPaymentType.SelectedValue)
            ReceiptDescription = cmbPaymentType.Text
            ' Both the classification GUID and its numeric ID are stored on the receipt header.
            PayTypeID = Vars.gblDBConnector.GetSQLValue("Select ID From Classifications Where ClassificationsGuid = '" & PayTypeGuid & "'")

            Try
                Using thisConnection As New OleDb.OleDbConnection(gblConnectionString)
                    thisConnection.Open()

                    Dim cmd As New OleDb.OleDbCommand
                    cmd.Connection = thisConnection
                    ' The Receipt header and every AccountTransactions row share this transaction,
                    ' so they are committed or dropped together.
                    Dim receiptTrans As OleDb.OleDbTransaction = thisConnection.BeginTransaction()
                    cmd.Transaction = receiptTrans

                    'Save Receipt
                    newEntryGuid = Guid.NewGuid.ToString

                    ' Each MakeSql call adds one column name and its value to the {0}/{1}
                    ' placeholders of this template; text values are quoted here and embedded
                    ' quotes doubled with Replace.
                    Dim sSql As String = "insert into Receipt ({0}) values({1})"
                    MakeSql(sSql, "ModifiedOn", "'" & Today.ToString & "'", False, True)
                    MakeSql(sSql, "ModifiedBy", "'" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "'")
                    MakeSql(sSql, "FamilyID", familyId)
                    MakeSql(sSql, "FamilyGuid", "'" & mFamilyGuid.ToString & "'")
                    MakeSql(sSql, "YearWeek", "'" & mYearWeek & "'")
                    MakeSql(sSql, "ReceiptNo", mReceiptNo)
                    MakeSql(sSql, "PaymentType", PayTypeID)
                    MakeSql(sSql, "PaymentTypeGuid", "'" & PayTypeGuid & "'")
                    MakeSql(sSql, "TotalAmount", ReceiptTotal)
                    MakeSql(sSql, "Description", "'" & Replace(ReceiptDescription, "'", "''") & "'")
                    MakeSql(sSql, "ReceiptDate", "'" & DateCheck(cmbDate.Text) & "'")
                    MakeSql(sSql, "ReceiptGUID", "'" & newEntryGuid & "'")

                    CleanSql(sSql)
                    Try
                        cmd.CommandText = sSql
                        ' After the insert the UI thread is blocked for one second, and DoEvents
                        ' then lets queued window messages, such as repainting the saving label,
                        ' run.
                        cmd.ExecuteNonQuery()

                        ' Initialize a new Stopwatch.
                        ' Now let it run for a while.
                        Dim sw As Stopwatch = Stopwatch.StartNew()
                        Thread.Sleep(1000)
                        sw.Stop() '  Stop the stopwatch, for now.
                        Application.DoEvents()

                        Application.DoEvents()

                    Catch exdb As Exception
                        ' Exit Sub here skips Me.Close, so the form stays open; leaving the Using
                        ' block closes the connection with the transaction uncommitted.
                        lblSaving.Visible = False
                        btnSave.Enabled = True
                        SaveError = True
                        MsgBox("Receipt Table Not Updated" & vbCrLf & exdb.Message, MsgBoxStyle.OkOnly, "Error Rec-22")
                        Exit Sub 'Abort
                    End Try

                    Dim BLNName As String
                    BLNName = Mid(clsCentreDetails.KMLoginFirstName & "  " & clsCentreDetails.KMLoginLastName, 1, 50).Trim
                    ' The description is cut to 35 characters, e.g. "Rec# 121 - Cash"; each
                    ' child's transaction reuses it.
                    ReceiptDescription = Mid("Rec# " & mReceiptNo & " - " & ReceiptDescription, 1, 35)

                    ' Only rows with a positive AmountPaid are posted; the Total row is skipped
                    ' through its "Total" text.
                    For Each RowObj As Janus.Windows.GridEX.GridEXRow In grdReceipts.GetRows
                        ChildName = RowObj.Cells("Child").Value.ToString
                        ChildGuid = RowObj.Cells("ChildGuid").Value
                        Amount = RowObj.Cells("AmountPaid").Value
                        transComments = RowObj.Cells("Comment").Value
                        If Amount > 0 And ChildName.LastIndexOf("Total") = -1 Then

                            Dim EntryGuid As String = Guid.NewGuid.ToString
                            Dim sSqlTrans As String = "insert into AccountTransactions ({0}) values({1})"
                            MakeSql(sSqlTrans, "ModifiedOn", "'" & Today.ToString & "'", False, True)
                            MakeSql(sSqlTrans, "ModifiedBy", "'" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "'")
                            MakeSql(sSqlTrans, "ChildGuid", "'" & ChildGuid & "'")
                            MakeSql(sSqlTrans, "FamilyGuid", "'" & mFamilyGuid.ToString & "'")
                            MakeSql(sSqlTrans, "CentreGUID", "'" & String.Format("{0}", clsCentreDetails.CentreGUID) & "'")
                            MakeSql(sSqlTrans, "YearWeek", "'" & mYearWeek & "'")
                            ' Every transaction row gets the receipt's GUID as EntryGuid, linking
                            ' the per-child lines to one Receipt header, and its own new
                            ' AccountTransactionsGUID.
                            MakeSql(sSqlTrans, "EntryGuid", "'" & newEntryGuid & "'")
                            MakeSql(sSqlTrans, "EntryType", EntryTypes.Payment)
                            MakeSql(sSqlTrans, "Amount", Amount)
                            MakeSql(sSqlTrans, "Comments", "'" & Replace(transComments, "'", "''") & "'")
                            MakeSql(sSqlTrans, "Description", "'" & Replace(ReceiptDescription, "'", "''") & "'")
                            MakeSql(sSqlTrans, "TransDate", "'" & DateCheck(cmbDate.Text) & "'")
                            MakeSql(sSqlTrans, "AccountTransactionsGUID", "'" & EntryGuid & "'")

                            CleanSql(sSqlTrans)
                            Try
                                cmd.CommandText = sSqlTrans
                                cmd.ExecuteNonQuery()

                                ' Initialize a new Stopwatch.
                                ' Now let it run for a while.
                                Dim sw As Stopwatch = Stopwatch.StartNew()
                                Thread.Sleep(1000)
                                sw.Stop() '  Stop the stopwatch, for now.
                                Application.DoEvents()
                            Catch exdb As Exception
                                ' A failed row rolls back the header and the rows already
                                ' inserted, then exits with the form left open.
                                receiptTrans.Rollback()
                                lblSaving.Visible = False
                                btnSave.Enabled = True
                                SaveError = True
                                MsgBox("Transaction Table Not Updated" & vbCrLf & exdb.Message, MsgBoxStyle.OkOnly, ChildName)
                                Exit Sub 'Abort
                            End Try
                        End If
                    Next
                    ' Committed only after every positive row has been inserted.
                    receiptTrans.Commit()

                End Using

                ' Summaries are rebuilt for every child row, including children with no amount
                ' this time; the Total row has no ChildGuid and is skipped.
                For Each RowObj As Janus.Windows.GridEX.GridEXRow In grdReceipts.GetRows
                    ChildName = RowObj.Cells("Child").Value.ToString
                    ChildGuid = RowObj.Cells("ChildGuid").Value
                    Amount = RowObj.Cells("AmountPaid").Value

                    If Not String.IsNullOrEmpty(ChildGuid) Then

                        ' Each child's summary is read, updated and written back on its own
                        ' connection, outside the committed transaction, so a failure here does
                        ' not undo the receipt.
                        Dim strSummaryFields As String = modSingleGetRoutines.GetAccountSummaryFields


                        Using thisConnection As New OleDb.OleDbConnection(gblConnectionString)
                            thisConnection.Open()
                            Using Ds As New DataSet
                                'Get Child ChildGUID Summary
                                Using da As New OleDb.OleDbDataAdapter("Select " & strSummaryFields & _
                                                                       " From AccountSummary Where ChildGUID = '" & ChildGuid & "' " & _
                                                                       " and YearWeek =  '" & mYearWeek & "'", thisConnection)
                                    Using cb As New OleDb.OleDbCommandBuilder(da)
                                        ' If the child has no AccountSummary row for the week, a
                                        ' new one keyed by week, child and family is added, and
                                        ' Update inserts it; otherwise the existing row is updated
                                        ' in place.
                                        da.Fill(Ds, "SummaryTable")
                                        Dim SummaryRow As DataRow
                                        If Ds.Tables("SummaryTable").Rows.Count > 0 Then
                                            SummaryRow = Ds.Tables("SummaryTable").Rows(0)
                                        Else
                                            SummaryRow = Ds.Tables("SummaryTable").NewRow
                                            SummaryRow.Item("YearWeek") = mYearWeek
                                            SummaryRow.Item("ChildGuid") = ChildGuid
                                            SummaryRow.Item("FamilyGuid") = mFamilyGuid
                                            Ds.Tables("SummaryTable").Rows.Add(SummaryRow)
                                        End If

                                        ' The summary row is filled by
                                        ' modCCSCalc.SummariseAccountTransactions from the child's
                                        ' transactions for the week, then passed to
                                        ' CalculateAccountPaymentDue.
                                        modCCSCalc.SummariseAccountTransactions(SummaryRow("YearWeek"), Guid.Parse(ChildGuid), Guid.Parse(SummaryRow("FamilyGuid")), SummaryRow)
                                        modCCSCalc.CalculateAccountPaymentDue(SummaryRow)
                                        Application.DoEvents()


                                        Try
                                            ' The OleDbCommandBuilder supplies the insert or
                                            ' update command for the adapter; a failure here is
                                            ' reported per child and the loop moves on.
                                            da.Update(Ds, "SummaryTable")
                                        Catch ex2 As Exception
                                            MsgBox("Summary Table Not Updated - Receipts" & vbCrLf & ex2.Message, MsgBoxStyle.OkOnly, ChildName)
                                            SaveError = True

                                        End Try

                                    End Using
                                End Using
                            End Using

                        End Using
                    End If
                Next

            Catch ex As Exception
                ' Catches failures outside the inner handlers, such as opening a connection; the
                ' method still reaches Me.Close afterwards.
                lblSaving.Visible = False
                btnSave.Enabled = True
                MsgBox(ex.Message)
                SaveError = True
            End Try


        End If

        If tbRefunds.Focus() Then
            transAmount = 0
            transDescription = ""
            transComments = ""
            ChildName = ""
            ChildGuid = ""
            'Receipt
            Amount = 0
            PayTypeID = 0
            PayType = ""
            PayTypeGuid = ""
            ' The refund branch follows the receipt branch step by step, using the refund total,
            ' refund type and refund number instead.
            ReceiptTotal = DecCheck(txtRefundTotal.Text)

            'Save Transactions
            PayTypeGuid = dbNullCheck(cmbRefundType.SelectedValue)
            ReceiptDescription = cmbRefundType.Text
            PayTypeID = Vars.gblDBConnector.GetSQLValue("Select ID From Classifications Where ClassificationsGuid = '" & PayTypeGuid & "'")

            Try
                Using thisConnection As New OleDb.OleDbConnection(gblConnectionString)
                    thisConnection.Open()

                    Dim cmd As New OleDb.OleDbCommand
                    cmd.Connection = thisConnection
                    ' The Refunds header and its AccountTransactions rows share this one
                    ' transaction.
                    Dim refundTrans As OleDb.OleDbTransaction = thisConnection.BeginTransaction()
                    cmd.Transaction = refundTrans

                    'Save Refund
                    newEntryGuid = Guid.NewGuid.ToString

                    Dim sSql As String = "insert into Refunds ({0}) values({1})"
                    MakeSql(sSql, "ModifiedOn", "'" & Today.ToString & "'", False, True)
                    MakeSql(sSql, "ModifiedBy", "'" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "'")
                    MakeSql(sSql, "FamilyID", familyId)
                    MakeSql(sSql, "FamilyGuid", "'" & mFamilyGuid.ToString & "'")
                    ' Unlike the Receipt header, the Refunds header also stores the centre GUID.
                    MakeSql(sSql, "CentreGuid", "'" & String.Format("{0}", clsCentreDetails.CentreGUID) & "'")
                    MakeSql(sSql, "YearWeek", "'" & mYearWeek & "'")
                    MakeSql(sSql, "RefundNo", mRefundNo)
                    MakeSql(sSql, "RefundType", PayTypeID)
                    MakeSql(sSql, "RefundTypeGuid", "'" & PayTypeGuid & "'")
                    MakeSql(sSql, "TotalAmount", ReceiptTotal)
                    MakeSql(sSql, "Description", "'" & Replace(ReceiptDescription, "'", "''") & "'")
                    MakeSql(sSql, "RefundDate", "'" & DateCheck(cmbDate.Text) & "'")
                    MakeSql(sSql, "RefundsGUID", "'" & newEntryGuid & "'")

                    CleanSql(sSql)
                    Try
                        cmd.CommandText = sSql
                        cmd.ExecuteNonQuery()
                        ' Initialize a new Stopwatch.
                        ' Now let it run for a while.
                        Dim sw As Stopwatch = Stopwatch.StartNew()
                        Thread.Sleep(1000)
                        sw.Stop() '  Stop the stopwatch, for now.
                        Application.DoEvents()

                    Catch exdb As Exception
                        lblSaving.Visible = False
                        btnSave.Enabled = True
                        SaveError = True
                        ' As with receipts, this exit skips Me.Close and leaves the form open for
                        ' a retry.
                        MsgBox("Refund Table Not Updated" & vbCrLf & exdb.Message, MsgBoxStyle.OkOnly, "Error Ref-22")
                        Exit Sub 'Abort
                    End Try

                    'Debit Child Account Entries
                    For Each RowObj As Janus.Windows.GridEX.GridEXRow In grdRefunds.GetRows
                        ChildName = RowObj.Cells("Child").Value.ToString
                        ChildGuid = RowObj.Cells("ChildGuid").Value
                        Amount = RowObj.Cells("AmountPaid").Value
                        transComments = RowObj.Cells("Comment").Value
                        ReceiptTotal = ReceiptTotal + Amount

                        ' Refund transactions use EntryType 3, where receipts use 1. An insert
                        ' error here is not caught per row and falls through to the outer handler,
                        ' and closing the connection rolls back the refund and its earlier rows.
                        If Amount > 0 Then ' Save lines with Amounts > 0

                            Dim EntryGuid As String = Guid.NewGuid.ToString
                            Dim sSqlTrans As String = "insert into AccountTransactions ({0}) values({1})"
                            MakeSql(sSqlTrans, "ModifiedOn", "'" & Today.ToString & "'", False, True)
                            MakeSql(sSqlTrans, "ModifiedBy", "'" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "'")
                            MakeSql(sSqlTrans, "ChildGuid", "'" & ChildGuid & "'")
                            MakeSql(sSqlTrans, "FamilyGuid", "'" & mFamilyGuid.ToString & "'")
                            MakeSql(sSqlTrans, "YearWeek", "'" & mYearWeek & "'")
                            MakeSql(sSqlTrans, "EntryGuid", "'" & newEntryGuid & "'")
                            MakeSql(sSqlTrans, "EntryType", EntryTypes.PaymentRefund)
                            MakeSql(sSqlTrans, "Amount", Amount)
                            MakeSql(sSqlTrans, "Description", "'" & Replace(ReceiptDescription, "'", "''") & "'")
                            MakeSql(sSqlTrans, "TransDate", "'" & DateCheck(cmbDate.Text) & "'")
                            MakeSql(sSqlTrans, "AccountTransactionsGUID", "'" & EntryGuid & "'")
                            MakeSql(sSqlTrans, "Comments", "'" & Replace(transComments, "'", "''") & "'")

                            CleanSql(sSqlTrans)
                            cmd.CommandText = sSqlTrans
                            cmd.ExecuteNonQuery()
                            ' Initialize a new Stopwatch.
                            ' Now let it run for a while.
                            Dim sw As Stopwatch = Stopwatch.StartNew()
                            Thread.Sleep(1000)
                            sw.Stop() '  Stop the stopwatch, for now.
                            Application.DoEvents()
                        End If
                    Next
                    ' Committed only after every positive refund row has been inserted.
                    refundTrans.Commit()
                End Using

                ' The refunds grid has no Total row, so every row has a child GUID and no empty
                ' check is made before the summary rebuild.
                For Each RowObj As Janus.Windows.GridEX.GridEXRow In grdRefunds.GetRows
                    ChildName = RowObj.Cells("Child").Value.ToString
                    ChildGuid = RowObj.Cells("ChildGuid").Value
                    Amount = RowObj.Cells("AmountPaid").Value
                    Dim strSummaryFields As String = modSingleGetRoutines.GetAccountSummaryFields

                    Using thisConnection As New OleDb.OleDbConnection(gblConnectionString)
                        thisConnection.Open()
                        Using Ds As New DataSet
                            'Get Child ChildGUID Summary
                            Using da As New OleDb.OleDbDataAdapter("Select " & strSummaryFields & _
                                                                   " From AccountSummary Where ChildGuid = '" & ChildGuid & "' " & _
                                                                   " and YearWeek =  '" & mYearWeek & "'", thisConnection)
                                Using cb As New OleDb.OleDbCommandBuilder(da)
                                    da.Fill(Ds, "SummaryTable")
                                    Dim SummaryRow As DataRow
                                    If Ds.Tables("SummaryTable").Rows.Count > 0 Then
                                        SummaryRow = Ds.Tables("SummaryTable").Rows(0)
                                    Else
                                        SummaryRow = Ds.Tables("SummaryTable").NewRow
                                        SummaryRow.Item("YearWeek") = mYearWeek
                                        SummaryRow.Item("ChildGuid") = ChildGuid
                                        SummaryRow.Item("FamilyGuid") = mFamilyGuid
                                        Ds.Tables("SummaryTable").Rows.Add(SummaryRow)
                                    End If
                                    ' If the summary calculation fails, the message is shown and
                                    ' this child's summary row is not written.
                                    Try
                                        modCCSCalc.SummariseAccountTransactions(SummaryRow("YearWeek"), Guid.Parse(ChildGuid), Guid.Parse(SummaryRow("FamilyGuid")), SummaryRow)
                                        modCCSCalc.CalculateAccountPaymentDue(SummaryRow)

                                    Catch exc As Exception
                                        lblSaving.Visible = False
                                        btnSave.Enabled = True
                                        MsgBox(exc.Message, vbOKOnly)
                                        SaveError = True
                                        Continue For
                                    End Try

                                    ' Continue For above leaves the Using blocks, disposing the
                                    ' connection and adapter, so this point is reached only after
                                    ' a successful recalculation.
                                    Application.DoEvents()
                                    Try
                                        da.Update(Ds, "SummaryTable")
                                    Catch ex2 As Exception
                                        lblSaving.Visible = False
                                        btnSave.Enabled = True
                                        MsgBox("Summary Table Not Updated - Refunds" & vbCrLf & ex2.Message, MsgBoxStyle.OkOnly, ChildName)
                                        SaveError = True

                                    End Try

                                End Using
                            End Using
                        End Using
                    End Using
                Next

            Catch ex As Exception
                lblSaving.Visible = False
                btnSave.Enabled = True
                MsgBox(ex.Message)
                SaveError = True
            End Try

        End If

        'Close the form
        Me.Close()

        ' Close does not end this method, so these two lines still run on the form that is
        ' closing.
        lblSaving.Visible = False
        btnSave.Enabled = True

    End Sub

    Private Sub butSaveAndPrint_Click(sender As Object, e As EventArgs) Handles butSaveAndPrint.Click

        SaveReceipt()

        ' SaveReceipt sets SaveError on every failure it reports, so nothing is printed after a
        ' failed or partial save.
        If SaveError = False Then ' print a receipt if no save error
            PrintReceipt()
        End If

    End Sub

    Private Sub PrintReceipt()

        If tbReceipts.Focus() Then

            Dim lngRptNo As Long
            lngRptNo = NumCheck(txtReceiptNo.Text)
            ' The same number is passed as both ends of the range, and the guardians' name twice,
            ' so the "ReceiptByReceipt" report covers exactly this receipt.
            modReceipts.PrintAccountReceipts("ReceiptByReceipt", Str(lngRptNo), Str(lngRptNo), strGuardiansName, strGuardiansName)

        End If

        If tbRefunds.Focus() = True Then

            Dim lngRptNo As Long
            lngRptNo = NumCheck(txtRefundNo.Text)
            ' The refund is printed through the same routine with the "RefundByRefund" report and
            ' the refund number as both ends of the range.
            modReceipts.PrintAccountReceipts("RefundByRefund", Str(lngRptNo), Str(lngRptNo), strGuardiansName, strGuardiansName)

        End If

    End Sub

#Region "Grid Handling Routines"

    Private Sub grdReceipts_EditingCell(sender As Object, e As EditingCellEventArgs) Handles grdReceipts.EditingCell
        ' When editing starts on the Total row, the current column is moved to index 1.
        If grdReceipts.CurrentRow.Cells(0).Value = "   Total" Then
            grdReceipts.Col = 1
        End If
    End Sub


    Private Sub grdReceipts_CellUpdated(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdReceipts.CellUpdated
        Dim totalPaid As Decimal = 0
        Dim rowPaid As Decimal = 0

        ' The total is summed over every row only when AmountPaid or Comment changes; an edit to
        ' any other column writes 0 into the total box.
        If e.Column.Key = "AmountPaid" Or e.Column.Key = "Comment" Then
            For Each RowObj As Janus.Windows.GridEX.GridEXRow In grdReceipts.GetRows
                totalPaid = totalPaid + RowObj.Cells("AmountPaid").Value
            Next
        End If

        ' txtReceiptTotal is what ValidateCheck tests and what SaveReceipt stores as the header
        ' total.
        txtReceiptTotal.Text = totalPaid

    End Sub

    Private Sub grdReceipts_Click(sender As Object, e As EventArgs) Handles grdReceipts.Click
        ' With no check total entered the balance label is left as it is.
        If DecCheck(txtCheckPaymentTotal.Text) = 0 Then
            Exit Sub
        End If
        Dim balance As Decimal = 0
        ' The balance is the check total less the receipt total, e.g. 200 less 150 shows $50.00 in
        ' red, and green only when they match exactly; "C2" uses the current culture's currency
        ' format.
        balance = (DecCheck(txtCheckPaymentTotal.Text) - DecCheck(txtReceiptTotal.Text))
        lblPaymentBalance.Text = Format(balance, "C2")

        If balance = 0 Then
            lblPaymentBalance.ForeColor = Color.Green
        Else
            lblPaymentBalance.ForeColor = Color.Red
        End If

    End Sub

#End Region

#Region "Refunds Record"

    Private Sub grdRefunds_FormattingRow(sender As Object, e As RowLoadEventArgs) Handles grdRefunds.FormattingRow
    End Sub

    Private Sub grdRefunds_CellUpdated(ByVal sender As System.Object, ByVal e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdRefunds.CellUpdated
        Dim totalPaid As Decimal = 0
        Dim rowPaid As Decimal = 0

        If e.Column.Key = "AmountPaid" Or e.Column.Key = "Comment" Then
            For Each RowObj As Janus.Windows.GridEX.GridEXRow In grdRefunds.GetRows
                totalPaid = totalPaid + RowObj.Cells("AmountPaid").Value
            Next
        End If

        ' txtRefundTotal is what ValidateCheck tests and what SaveReceipt stores as the refund
        ' header total.
        txtRefundTotal.Text = totalPaid

    End Sub


    Private Sub grdRefunds_EditingCell(sender As Object, e As EditingCellEventArgs) Handles grdRefunds.EditingCell
        If grdRefunds.CurrentRow.Cells(0).Value = "   Total" Then
            grdRefunds.Col = 1
        End If
    End Sub

    Private Sub grdRefunds_Click(sender As Object, e As EventArgs) Handles grdRefunds.Click
        Dim balance As Decimal = 0
        ' Compares the refund total with the same check total box used for receipts, and has no
        ' guard for an empty check total, so with none entered the balance shows the negative of
        ' the refund total.
        balance = (DecCheck(txtCheckPaymentTotal.Text) - DecCheck(txtRefundTotal.Text))
        lblPaymentBalance.Text = Format(balance, "C2")

        If balance = 0 Then
            lblPaymentBalance.ForeColor = Color.Green
        Else
            lblPaymentBalance.ForeColor = Color.Red
        End If

    End Sub


#End Region

End Class
