''' <summary>
''' Shows one family's receipts and refunds for one year-week, together with the child-level payment
''' transactions behind them, and lets the user delete, reprint or repair a selected entry. OnLoad
''' fills two in-memory tables from the database and binds them to the header grid and the
''' transaction grid. Clicking a row in either grid filters the other grid by the shared ID and
''' stores the selection in fields. Delete, print and the first repair button read those fields, so
''' a grid click has to come before them. Deleting writes audit rows, removes the entry and its
''' transactions, and then resyncs every child account in the family.
''' </summary>
Public Class frmDataEntryReceiptsViewer

    Dim data As New DataSet
    Dim mCurrYearWeek As String
    Dim mCurrChildID As Integer
    Dim mCurrFamilyID As Integer
    ''' <summary>
    ''' Public so the code that opened the form can read it after the form closes; only the Insert
    ''' button sets it.
    ''' </summary>
    Public blnAddNewReceiptFromViewer As Boolean
    Private summRow As DataRow
    Private ReceiptsHeaderTable As DataTable
    Private ReceiptsTransTable As DataTable
    ''' <summary>
    ''' The selection fields are written by the two grid click handlers and read by delete, print
    ''' and Button1. SelectedNumber holds the Receipt or Refunds row ID, which is the EntryID on its
    ''' transactions. SelectedReceiptNumber holds the visible receipt or refund number.
    ''' </summary>
    Private SelectedType As String = ""
    Private SelectedNumber As Long = 0
    Private SelectedFamily As String
    Private SelectedReceiptNumber As Long = 0

    ''' <summary>
    ''' The two check amounts come from the constructor. When they differ, OnLoad lists payment
    ''' transactions without joining them to Receipt.
    ''' </summary>
    Private mCheckReceiptAmount As Decimal = 0.0
    Private mCheckTransactionAmount As Decimal = 0.0
    ''' <summary>
    ''' The Fix fields are captured from the header row clicked last. Button1 uses them to build a
    ''' balancing transaction. A click on the transaction grid leaves them unchanged.
    ''' </summary>
    Private FixPaymentDesciption As String = ""
    Private FixDate As Date
    Private FixReceiptAmount As Decimal = 0.0
    Private FixReceiptNumner As Long = 0

    ''' <summary>
    ''' Only stores the context values; all database work waits until OnLoad.
    ''' </summary>
    Sub New(ByVal ChildID As Integer, ByVal yw As String, ByVal FamilyID As Integer, ByVal CheckReceiptAmount As Decimal, ByVal CheckTransactionAmount As Decimal)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mCurrYearWeek = yw
        mCurrChildID = ChildID
        mCurrFamilyID = FamilyID
        mCheckReceiptAmount = CheckReceiptAmount
        mCheckTransactionAmount = CheckTransactionAmount
    End Sub


    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        ' Both repair buttons are shown only when the upper-cased login password equals a fixed
        ' value; otherwise they stay hidden.
        Button1.Visible = UCase(clsCentreDetails.KMLoginPassword) = "DEV_PASSWORD_PLACEHOLDER"
        Button2.Visible = UCase(clsCentreDetails.KMLoginPassword) = "DEV_PASSWORD_PLACEHOLDER"

        ' The family name is the guardian's surname and first name. Delete also writes it into
        ' audit rows, so it has to be loaded before any delete.
        SelectedFamily = gblDBConnector.GetSQLValue("select GuardiansSurname + ' ' + GuardiansFirstname from Families where ID = " & mCurrFamilyID)
        txtFamilyName.Text = SelectedFamily
        txtFamilyName.ReadOnly = True

        Dim aRow As DataRow
        Dim bRow As DataRow

        'build the headers
        ReceiptsHeaderTable = New DataTable
        ReceiptsHeaderTable.Columns.Add("Type", GetType(String))
        ReceiptsHeaderTable.Columns.Add("Number", GetType(Integer))
        ReceiptsHeaderTable.Columns.Add("ReceiptDate", GetType(String))
        ReceiptsHeaderTable.Columns.Add("TotalAmount", GetType(Decimal))
        ReceiptsHeaderTable.Columns.Add("Description", GetType(String))
        ' HiddenReceiptID holds the Receipt or Refunds ID. It is matched against HiddenEntryID in
        ' the transaction table, so each grid can filter the other.
        ReceiptsHeaderTable.Columns.Add("HiddenReceiptID", GetType(Integer))

        'Add in the Receipts
        Dim iTable As DataTable = gblDBConnector.GetDataTable("Select * From Receipt Where YearWeek = '" & _
                                                              mCurrYearWeek & "' and FamilyID = " & mCurrFamilyID)

        ' Receipts and refunds share one header table and are told apart only by Type. Their IDs
        ' come from two different tables, so a receipt and a refund can carry the same
        ' HiddenReceiptID.
        For Each r As DataRow In iTable.Rows
            bRow = ReceiptsHeaderTable.NewRow()
            bRow("Type") = "Receipt"
            bRow("Number") = r("ReceiptNo")
            ' The backslash keeps the slash literal whatever the culture's date separator is, so
            ' the text is always dd/MM/yyyy. grdHeader_Click parses it back with that same
            ' pattern.
            bRow("ReceiptDate") = Format(r.Item("ReceiptDate"), "dd\/MM\/yyyy")
            bRow("TotalAmount") = r("TotalAmount")
            bRow("Description") = r("Description")
            bRow("HiddenReceiptID") = r("ID")
            ReceiptsHeaderTable.Rows.Add(bRow)
        Next

        'add in the refunds
        Dim eTable As DataTable = gblDBConnector.GetDataTable("Select * From Refunds Where YearWeek = '" & _
                                                              mCurrYearWeek & "' and FamilyID = " & mCurrFamilyID)

        For Each r As DataRow In eTable.Rows
            bRow = ReceiptsHeaderTable.NewRow()
            bRow("Type") = "Refund"
            bRow("Number") = r("RefundNo")
            bRow("ReceiptDate") = Format(r.Item("RefundDate"), "dd\/MM\/yyyy")
            bRow("TotalAmount") = r("TotalAmount")
            bRow("Description") = r("Description")
            bRow("HiddenReceiptID") = r("ID")
            ReceiptsHeaderTable.Rows.Add(bRow)
        Next
        grdHeader.DataSource = ReceiptsHeaderTable

        'Build the transactions
        ReceiptsTransTable = New DataTable
        ReceiptsTransTable.Columns.Add("Type", GetType(String))
        ReceiptsTransTable.Columns.Add("Child", GetType(String))
        ReceiptsTransTable.Columns.Add("Amount", GetType(Decimal))
        ReceiptsTransTable.Columns.Add("HiddenEntryID", GetType(Integer))
        ReceiptsTransTable.Columns.Add("Comment", GetType(String))
        ReceiptsTransTable.Columns.Add("Description", GetType(String))
        ReceiptsTransTable.Columns.Add("UserName", GetType(String))

        ' Payment transactions are inner-joined to Receipt on EntryID, so a transaction whose
        ' Receipt row is missing does not appear in this query.
        Dim fTable As DataTable = gblDBConnector.GetDataTable("SELECT Receipt.ReceiptDate, Receipt.ReceiptNo, Transactions.FamilyID, Children.FirstName, Children.Surname, Transactions.Amount, Transactions.YearWeek, Transactions.EntryID, Transactions.Comments, Transactions.Description, Transactions.UserName " & _
            " FROM (Receipt INNER JOIN Transactions ON Receipt.ID = Transactions.EntryID) INNER JOIN Children ON Transactions.ChildID = Children.ID " & _
            " WHERE Transactions.FamilyID  = " & mCurrFamilyID & _
            " AND Transactions.YearWeek  = '" & mCurrYearWeek & "' " & _
            " and EntryType = " & EntryTypes.Payment)

        ' Use the TRANDATE if incorrect amount
        If mCheckReceiptAmount <> mCheckTransactionAmount Then
            fTable.Dispose()
            fTable = gblDBConnector.GetDataTable("SELECT Transactions.TransDate as ReceiptDate, Transactions.FamilyID, Children.FirstName, Children.Surname, Transactions.Amount, Transactions.YearWeek, Transactions.EntryID, Transactions.Comments, Transactions.Description, Transactions.UserName " & _
                " FROM Transactions INNER JOIN Children ON Transactions.ChildID = Children.ID " & _
                " WHERE Transactions.FamilyID  = " & mCurrFamilyID & _
                " AND Transactions.YearWeek  = '" & mCurrYearWeek & "' " & _
                " and EntryType = " & EntryTypes.Payment)
        End If

        ' Either query feeds this loop, and only columns present in both are read. Every row is
        ' typed "Receipt".
        For Each r As DataRow In fTable.Rows
            aRow = ReceiptsTransTable.NewRow()
            aRow("Type") = "Receipt"
            aRow("Child") = r("Firstname")
            aRow("Amount") = r("Amount")
            aRow("HiddenEntryID") = r("EntryID")
            aRow("Description") = r("Description")
            aRow("Comment") = r("Comments")
            aRow("UserName") = r("UserName")
            ReceiptsTransTable.Rows.Add(aRow)
        Next

        'the refund
        Dim hTable As DataTable = gblDBConnector.GetDataTable("SELECT Refunds.RefundDate, Refunds.RefundNo, Transactions.FamilyID, Children.FirstName, Children.Surname, Transactions.Amount, Transactions.YearWeek, Transactions.Comments, Transactions.Description, Transactions.EntryID, Transactions.UserName " & _
            " FROM (Refunds INNER JOIN Transactions ON Refunds.ID = Transactions.EntryID) INNER JOIN Children ON Transactions.ChildID = Children.ID " & _
            " WHERE Transactions.FamilyID  = " & mCurrFamilyID & _
            " AND Transactions.YearWeek  = '" & mCurrYearWeek & "' " & _
            " and EntryType = " & EntryTypes.PaymentRefund)

        ' Refund transactions are joined to Refunds in the same way and typed "Refund". They have
        ' no fallback query.
        For Each r As DataRow In hTable.Rows
            aRow = ReceiptsTransTable.NewRow()
            aRow("Type") = "Refund"
            aRow("Child") = r("Firstname")
            aRow("Amount") = r("Amount")
            aRow("HiddenEntryID") = r("EntryID")
            aRow("Description") = r("Description")
            aRow("Comment") = r("Comments")
            aRow("UserName") = r("UserName")
            ReceiptsTransTable.Rows.Add(aRow)

        Next

        ' Both tables are bound through their DefaultView, and the RowFilter set in the click
        ' handlers narrows what each grid shows.
        grdTransactions.DataSource = ReceiptsTransTable
    End Sub



    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()

    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        'add new receipt.... bring up clsDataEntryReceipts
        blnAddNewReceiptFromViewer = True
        ' Closing with the flag set is the only signal the caller gets to start entering a new
        ' receipt.
        Me.Close()


    End Sub

    ''' <summary>
    ''' Narrows the transaction grid to the clicked header's transactions and records the header as
    ''' the current selection. Every Fix field for Button1 is set here.
    ''' </summary>
    Private Sub grdHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdHeader.Click
        Dim gdxRow As Janus.Windows.GridEX.GridEXRow = grdHeader.GetRow
        If Not IsNothing(gdxRow) Then
            Dim HiddenReceiptID As Long = 0
            HiddenReceiptID = gdxRow.Cells("HiddenReceiptID").Value
            ' Filtering by ID alone means a refund's transactions with the same ID as this receipt
            ' would also show.
            ReceiptsTransTable.DefaultView.RowFilter = "HiddenEntryID = " & HiddenReceiptID
            SelectedType = gdxRow.Cells("Type").Text
            SelectedNumber = HiddenReceiptID
            SelectedReceiptNumber = gdxRow.Cells("Number").Value

            FixPaymentDesciption = dbNullCheck(gdxRow.Cells("Description").Value)
            ' The cell holds the dd/MM/yyyy text built in OnLoad. It is parsed with that exact
            ' pattern, whatever the current culture.
            FixDate = Date.ParseExact(CStr(gdxRow.Cells("ReceiptDate").Value), "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
            FixReceiptAmount = gdxRow.Cells("TotalAmount").Value
            ' Holds the header's row ID, the same value as SelectedNumber, not the visible number.
            FixReceiptNumner = HiddenReceiptID
        End If
    End Sub

    ''' <summary>
    ''' The reverse of grdHeader_Click: the header grid is narrowed to the entry that owns the
    ''' clicked transaction. SelectedReceiptNumber is taken from the first matching header row. For
    ''' example, a transaction with EntryID 57 and no Receipt row leaves the view empty and the
    ''' number at 0, so print then closes without printing.
    ''' </summary>
    Private Sub grdTransactions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTransactions.Click
        Dim gdxRow As Janus.Windows.GridEX.GridEXRow = grdTransactions.GetRow
        If Not IsNothing(gdxRow) Then

            Dim HiddenEntryID As Long = 0
            HiddenEntryID = gdxRow.Cells("HiddenEntryID").Value
            SelectedNumber = gdxRow.Cells("HiddenEntryID").Value
            ReceiptsHeaderTable.DefaultView.RowFilter = "HiddenReceiptID = " & HiddenEntryID
            SelectedType = gdxRow.Cells("Type").Text
            SelectedNumber = HiddenEntryID
            ' The operand is evaluated as a number here, so a zero or missing ID gives receipt
            ' number 0.
            If HiddenEntryID > 0 And ReceiptsHeaderTable.DefaultView.Count > 0 Then
                SelectedReceiptNumber = ReceiptsHeaderTable.DefaultView.Item(0).Row.Item("Number").ToString
            Else
                SelectedReceiptNumber = 0
            End If

        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click


        ' VB evaluates And before Or, so the message shows when SelectedNumber is 0, or when no
        ' transaction row is selected and no type has been chosen.
        If grdTransactions.SelectedItems.Count <= 0 And SelectedType = "" Or _
            SelectedNumber = 0 Then
            MsgBox("No Selection Made", MsgBoxStyle.OkOnly, "No Selection")
            Exit Sub
        End If

        'deleting a receipt
        If SelectedType = "Receipt" Then

            ' The header total is copied into every audit row. ChildAmount carries each child's
            ' share.
            Dim ReceiptAmount As Decimal = 0

            'get the receipt total to put in the DeletedReceipts Table
            Dim RecRows As Janus.Windows.GridEX.GridEXRow() = grdHeader.GetRows
            For frows As Integer = 0 To RecRows.Length - 1
                Dim aRow As Janus.Windows.GridEX.GridEXRow = RecRows(frows)
                If aRow.Cells("HiddenReceiptID").Value = SelectedNumber _
                   And aRow.Cells("Type").Text = "Receipt" Then
                    ReceiptAmount = aRow.Cells("TotalAmount").Value
                    SelectedReceiptNumber = aRow.Cells("Number").Value


                End If
            Next
            If MsgBox("Are you Sure you Wish to Delete Receipt " & SelectedReceiptNumber, _
                            MsgBoxStyle.YesNo, "Delete") = MsgBoxResult.Yes Then

                ' DoEvents lets the label paint before the database calls block the UI thread.
                lblUpdating.Visible = True
                Application.DoEvents()

                ' One audit row is written for each child payment transaction on this receipt.
                Dim tTable As DataTable = gblDBConnector.GetDataTable("Select * From Transactions Where EntryID = " & SelectedNumber & " and EntryType = " & EntryTypes.Payment)

                For Each r As DataRow In tTable.Rows

                    Dim ChildName As String = gblDBConnector.GetSQLValue("select Surname + ' ' + Firstname from Children where ID = " & r("ChildID"))
                    ' Builds first and last name joined by two spaces, cut to 50 characters. It
                    ' becomes "*" when both names are blank.
                    Dim UsersName As String = Mid(Trim(clsCentreDetails.KMLoginFirstName) & "  " & Trim(clsCentreDetails.KMLoginLastName), 1, 50)
                    If UsersName.Trim.Length < 1 Then
                        UsersName = "*"
                    End If


                    ' Single quotes are doubled because these values are placed inside quoted SQL
                    ' literals.
                    Dim FamilyName As String = SelectedFamily.Replace("'", "''")
                    ChildName = ChildName.Replace("'", "''")
                    UsersName = UsersName.Replace("'", "''")
                    Dim DeletedReceiptsGUID As String = Guid.NewGuid().ToString()


                    ' The statement starts as a template with column and value slots. Each MakeSql
                    ' call adds one column, the last argument is True only on the first call, and
                    ' CleanSql runs before execution.
                    Dim SQL As String = "Insert into DeletedReceipts ({0}) values ({1})"
                    ' Text values carry their own quotes; numeric values are passed bare.
                    MakeSql(SQL, "ChgDate", "'" & Today.ToString() & "'", False, True)
                    MakeSql(SQL, "UsersName", "'" & Mid(UsersName, 1, 50) & "'", False, False)
                    MakeSql(SQL, "ReceiptNo", SelectedReceiptNumber, False, False)

                    MakeSql(SQL, "ReceiptDate", "'" & DateCheck(r.Item("TransDate")) & "'", False, False)
                    MakeSql(SQL, "ReceiptAmount", ReceiptAmount, False, False)
                    MakeSql(SQL, "ChildAmount", r("Amount"), False, False)
                    MakeSql(SQL, "FamilyName", "'" & Mid(FamilyName, 1, 50) & "'", False, False)
                    MakeSql(SQL, "ChildName", "'" & Mid(ChildName, 1, 50) & "'", False, False)
                    MakeSql(SQL, "PaymentType", "'" & Replace(r("Description").ToString, "'", "''") & "'", False, False)
                    MakeSql(SQL, "[DeletedReceiptsGUID]", "'" & DeletedReceiptsGUID & "'", False, False)

                    CleanSql(SQL)
                    Try
                        gblDBConnector.ExecuteNonQuery(SQL)

                    Catch ex As Exception
                        ' A failed insert exits before anything is deleted, but audit rows already
                        ' written for earlier children stay in place.
                        MsgBox("Error - Receipt Not Deleted " & vbCrLf & ex.Message, , ChildName)
                        Exit Sub
                    End Try

                Next

                'delete receipt
                gblDBConnector.ExecuteNonQuery("Delete From Receipt Where ID = " & SelectedNumber)
                gblDBConnector.ExecuteNonQuery("Delete From Transactions Where EntryID = " & SelectedNumber & " and EntryType = " & EntryTypes.Payment)

                'Sync Child Accounts
                Dim tableCH As DataTable = gblDBConnector.GetDataTable("Select ID from Children Where FamilyID = " & mCurrFamilyID)
                For Each r As DataRow In tableCH.Rows
                    SyncChildsAccount(r("ID"), mCurrYearWeek, Nothing, "")
                Next

            End If
            ' The form closes whether or not the user confirmed the delete.
            Me.Close()
            Exit Sub
        End If

        'deleting a refund is more straightforward, but still deal with the Receipt Edit form
        Dim RecAmount As Decimal = 0.0
        Dim RecRows2 As Janus.Windows.GridEX.GridEXRow() = grdHeader.GetRows
        For frows As Integer = 0 To RecRows2.Length - 1
            Dim aRow As Janus.Windows.GridEX.GridEXRow = RecRows2(frows)
            ' Matching on Type Refund keeps a receipt with the same ID from supplying the amount
            ' or number.
            If aRow.Cells("HiddenReceiptID").Value = SelectedNumber _
               And aRow.Cells("Type").Text = "Refund" Then
                RecAmount = aRow.Cells("TotalAmount").Value
                SelectedReceiptNumber = aRow.Cells("Number").Value
            End If
        Next

        If MsgBox("Are you Sure you Wish to Delete Refund " & SelectedReceiptNumber, _
                        MsgBoxStyle.YesNo, "Delete") = MsgBoxResult.Yes Then

            lblUpdating.Visible = True
            Application.DoEvents()
            ' Same steps as for a receipt, but against Refunds, PaymentRefund transactions and the
            ' DeletedRefunds audit table.
            Dim tTable As DataTable = gblDBConnector.GetDataTable("Select * From Transactions Where EntryID = " & SelectedNumber & " and EntryType = " & EntryTypes.PaymentRefund)

            For Each r As DataRow In tTable.Rows

                Dim ChildName As String = gblDBConnector.GetSQLValue("select Surname + ' ' + Firstname from Children where ID = " & r("ChildID"))
                Dim UsersName As String = Mid(Trim(clsCentreDetails.KMLoginFirstName) & "  " & Trim(clsCentreDetails.KMLoginLastName), 1, 50)
                If UsersName.Trim.Length < 1 Then
                    UsersName = "*"
                End If


                Dim FamilyName As String = SelectedFamily.Replace("'", "''")
                ChildName = ChildName.Replace("'", "''")
                UsersName = UsersName.Replace("'", "''")
                Dim DeletedRefundsGUID As String = Guid.NewGuid().ToString()


                Dim SQL As String = "Insert into DeletedRefunds ({0}) values ({1})"
                MakeSql(SQL, "ChgDate", "'" & Today.ToString() & "'", False, True)
                MakeSql(SQL, "UsersName", "'" & Mid(UsersName, 1, 50) & "'", False, False)

                MakeSql(SQL, "RefundNo", SelectedReceiptNumber, False, False)
                MakeSql(SQL, "RefundDate", "'" & DateCheck(r.Item("TransDate")) & "'", False, False)
                MakeSql(SQL, "RefundAmount", RecAmount, False, False)

                MakeSql(SQL, "ChildAmount", r("Amount"), False, False)
                MakeSql(SQL, "FamilyName", "'" & Mid(FamilyName, 1, 50) & "'", False, False)
                MakeSql(SQL, "ChildName", "'" & Mid(ChildName, 1, 50) & "'", False, False)
                MakeSql(SQL, "RefundType", "'" & Replace(r("Description").ToString, "'", "''") & "'", False, False)
                MakeSql(SQL, "[DeletedRefundsGUID]", "'" & DeletedRefundsGUID & "'", False, False)

                CleanSql(SQL)
                Try
                    gblDBConnector.ExecuteNonQuery(SQL)

                Catch ex As Exception
                    ' As with receipts, nothing is deleted after a failed audit insert.
                    MsgBox("Error - Refund Not Deleted " & vbCrLf & ex.Message, , ChildName)
                    Exit Sub
                End Try

            Next

            'delete refund
            gblDBConnector.ExecuteNonQuery("Delete From Refunds Where ID = " & SelectedNumber)
            gblDBConnector.ExecuteNonQuery("Delete From Transactions Where EntryID = " & SelectedNumber & " and EntryType = " & EntryTypes.PaymentRefund)

            'Sync Child Accounts
            Dim tableCH As DataTable = gblDBConnector.GetDataTable("Select ID from Children Where FamilyID = " & mCurrFamilyID)
            ' Balances for all the family's children are recomputed once the refund is gone.
            For Each r As DataRow In tableCH.Rows
                SyncChildsAccount(r("ID"), mCurrYearWeek, Nothing, "")
            Next

        End If
        ' This close runs after either answer to the prompt.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reprints the selected entry by its visible number, with that number passed as both ends of
    ''' the range.
    ''' </summary>
    Private Sub butPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPrint.Click

        'reprint a receipt or refund

        If SelectedType = "" Or _
          SelectedNumber = 0 Then
            MsgBox("No Selection Made", MsgBoxStyle.OkOnly, "No Selection")
            Exit Sub
        End If

        ' Only "Receipt" is matched here; any other selected type falls through to the refund
        ' reprint.
        Select Case SelectedType
            Case "Receipt"
                ' Str adds a leading space for positive numbers, so 1234 is passed as " 1234". A
                ' number of 0 skips printing, but the form still closes.
                If SelectedReceiptNumber > 0 Then PrintReceipts("ReceiptByReceipt", Str(SelectedReceiptNumber), Str(SelectedReceiptNumber), txtFamilyName.Text, txtFamilyName.Text)
                Me.Close()
                Exit Sub
        End Select

        ' A refund is reprinted the same way, by its refund number.
        If SelectedReceiptNumber > 0 Then PrintReceipts("RefundByRefund", Str(SelectedReceiptNumber), Str(SelectedReceiptNumber), txtFamilyName.Text, txtFamilyName.Text)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds one payment transaction for mCurrChildID so that the selected entry's transactions add
    ''' up to the clicked header's total. For example, a total of 100 against existing transactions
    ''' of 80 inserts 20; if the transactions already exceed the total, a negative amount is
    ''' inserted. The Fix fields come only from a header click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        'fix a missing transaction
        Dim Transamount As Decimal = DecCheck(gblDBConnector.GetSQLValue("Select Sum(Amount) From Transactions Where YearWeek = '" & _
                                               mCurrYearWeek & "' and FamilyID = " & mCurrFamilyID & " and EntryType = 1 and EntryID = " & SelectedNumber))


        Dim AdjustAmount As Decimal = FixReceiptAmount - Transamount

        Dim TransGUID As String = System.Guid.NewGuid.ToString()
        Dim SQL As String = "insert into Transactions ({0}) values({1})"
        MakeSql(SQL, "ChgDate", "'" & Today.ToString() & "'", False, True)
        ' The change user is written as 0 rather than the logged-in user.
        MakeSql(SQL, "ChgUser", 0, False, False)
        MakeSql(SQL, "ChildID", mCurrChildID, False, False)
        MakeSql(SQL, "FamilyID", mCurrFamilyID, False, False)
        MakeSql(SQL, "YearWeek", "'" & mCurrYearWeek & "'", False, False)
        MakeSql(SQL, "EntryID", SelectedNumber, False, False)
        MakeSql(SQL, "EntryType", EntryTypes.Payment, False, False)
        MakeSql(SQL, "Amount", AdjustAmount, False, False)
        MakeSql(SQL, "Description", "'" & Replace(FixPaymentDesciption, "'", "''") & "'", False, False)
        ' The transaction date and description are copied from the clicked header.
        MakeSql(SQL, "TransDate", "'" & DateCheck(FixDate) & "'", False, False)
        MakeSql(SQL, "[TransactionsGUID]", "'" & TransGUID & "'", False, False)

        CleanSql(SQL)
        ' A failed insert is reported and the form stays open.
        Try
            gblDBConnector.ExecuteNonQuery(SQL)
            Application.DoEvents()
        Catch ex As Exception
            MsgBox("Error - Transaction Not Added " & vbCrLf & ex.Message)
            Exit Sub
        End Try

        Me.Close()

    End Sub

    ''' <summary>
    ''' Recreates a missing Receipt header for the payment transactions behind the clicked
    ''' transaction row, then links those transactions to the new header.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        'currently disabled for all but dev as this is a last ditch try at a fix

        Dim gdxRow As Janus.Windows.GridEX.GridEXRow = grdTransactions.GetRow
        If Not IsNothing(gdxRow) Then
            Dim trans As Long = 0
            trans = gdxRow.Cells("HiddenEntryID").Value


            Dim transTable As DataTable = gblDBConnector.GetDataTable("Select * From Transactions Where EntryID = " & trans & " and EntryType = 1")
            ' Needs at least one receipt transaction with this EntryID. All of them are
            ' relinked, and their amounts together become the new receipt's total.
            Dim trow As DataRow = transTable.Rows(0)
            Dim TID As Long = trow.Item("ID")


            Dim recTable As DataTable = gblDBConnector.GetDataTable("Select * From Receipt Where ID = " & trans)
            ' Acts only when no Receipt row has this ID; otherwise nothing happens and the form
            ' stays open.
            If recTable.Rows.Count = 0 Then


                Dim rGUID As String = System.Guid.NewGuid.ToString()
                Dim rDate As Date = DateCheck(trow.Item("TransDate"))
                Dim Amount As Decimal = DecCheck(transTable.Compute("Sum(Amount)", ""))


                Dim SQL As String = "insert into Receipt ({0}) values({1})"
                ' The receipt date comes from the first transaction's TransDate. The payment type
                ' is the ID of the classification coded CASH.
                MakeSql(SQL, "ReceiptDate", SqlDate(DateCheck(trow.Item("TransDate"))), False, True)
                MakeSql(SQL, "FamilyID", mCurrFamilyID, False, False)
                MakeSql(SQL, "TotalAmount", Amount, False, False)
                MakeSql(SQL, "YearWeek", "'" & mCurrYearWeek & "'", False, False)

                MakeSql(SQL, "PaymentType", NumCheck(GetData("ID", "Classifications", "Code = 'CASH' and TypeID = " & TypeOfClassification.PaymentType)), False, False)

                CleanSql(SQL)
                Try
                    gblDBConnector.ExecuteNonQuery(SQL)
                    Application.DoEvents()
                Catch ex As Exception
                    MsgBox("Error - Receipt Not Added " & vbCrLf & ex.Message)
                    Exit Sub
                End Try


                ' The new receipt's ID is read as the largest Receipt ID after the insert.
                Dim NewReceiptID As Long = NumCheck(gblDBConnector.GetSQLValue("Select Max(ID) as NewID From Receipt "))

                'update the reciept ID on the transaction record
                gblDBConnector.ExecuteNonQuery("Update Transactions Set EntryID = " & NewReceiptID & " Where EntryID = " & trans & " and EntryType = 1")

                'update the reciept number on the receipt
                Dim ReceiptID As Long = gblDBConnector.GetSQLValue("Select Max(ReceiptNo) From Receipt")
                ' The new receipt's number is set equal to its own ID.
                gblDBConnector.ExecuteNonQuery("Update Receipt  Set ReceiptNo = " & NewReceiptID & " Where ID = " & NewReceiptID)
                ' The form closes only on the path where a receipt was created.
                Me.Close()

            End If


        End If
    End Sub
End Class
