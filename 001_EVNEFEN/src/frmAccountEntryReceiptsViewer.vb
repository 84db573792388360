Imports EVNEFEN.CentreDetails
Imports KindyManager.Reports
Imports KindyManager.Reports.Receipt
Imports Microsoft.VisualBasic.Logging
Imports System.Security
Imports Janus.Windows.GridEX
''' <summary>
''' Each field keeps its value between event handlers. The constructor sets the week, child and
''' family. grdHeader_SelectionChanged and grdTransactions_Click set the Selected* and Fix* fields.
''' The delete, print and recovery buttons then read those fields.
''' </summary>
Public Class frmAccountEntryReceiptsViewer

#Region "Form Variables"

    Private data As New DataSet
    ''' <summary>
    ''' The week key for this form. It is put straight into every Receipt, Refunds and
    ''' AccountTransactions query as a quoted string.
    ''' </summary>
    Dim mCurrYearWeek As String
    ''' <summary>
    ''' This child GUID is used only when Button1 rebuilds a missing AccountTransactions row. The
    ''' rebuilt row is charged to this child.
    ''' </summary>
    Dim mCurrChildGuid As Guid
    ''' <summary>
    ''' Every query on this form is limited to this family, together with mCurrYearWeek.
    ''' </summary>
    Dim mCurrFamilyGuid As Guid
    ''' <summary>
    ''' The caller reads this after the form closes. btnInsert_Click sets it to True just before
    ''' closing, so the caller can tell that a new receipt was asked for rather than a plain close.
    ''' </summary>
    Public blnAddNewReceiptFromViewer As Boolean

    Dim summRow As DataRow
    ''' <summary>
    ''' One row per receipt or refund header for the week. Type tells the two apart, and
    ''' HiddenReceiptGuid holds the header's GUID, which matches the EntryGuid of its transactions.
    ''' </summary>
    Dim ReceiptsHeaderTable As DataTable
    ''' <summary>
    ''' One row per child transaction. HiddenEntryGuid links each row back to a header row in
    ''' ReceiptsHeaderTable.
    ''' </summary>
    Dim ReceiptsTransTable As DataTable
    ''' <summary>
    ''' Either "Receipt" or "Refund", copied from the Type cell of whichever grid row was last
    ''' selected or clicked. Delete and print both branch on it.
    ''' </summary>
    Dim SelectedType As String = ""
    ''' <summary>
    ''' The GUID of the selected header. When set from the transactions grid, it is the
    ''' transaction's EntryGuid, which is the same value.
    ''' </summary>
    Dim SelectedGuid As String = ""
    Dim SelectedRecordGuid As String
    Dim SelectedFamily As String
    ''' <summary>
    ''' Zero means no usable selection, and butPrint_Click refuses to print in that case.
    ''' </summary>
    Dim SelectedReceiptNumber As Long = 0

    ''' <summary>
    ''' Set from the Boolean constructor argument, so it is nonzero when checking is on. When
    ''' nonzero, OnLoad loads transactions without requiring a matching header, so orphan
    ''' transactions show up.
    ''' </summary>
    Dim mCheckMissingRecords As Decimal = 0
    Dim mCheckTransactionAmount As Decimal = 0
    ''' <summary>
    ''' These hold the description, date and total of the header row last selected. Button1 writes
    ''' FixDate into the rebuilt transaction, but replaces the description with its own text.
    ''' </summary>
    Dim FixPaymentDesciption As String = ""
    Dim FixDate As DateTime
    Dim FixReceiptAmount As Decimal = 0

#End Region

#Region "Form Shown"

    ''' <summary>
    ''' Only stores the arguments. All loading happens in OnLoad, after the designer controls exist.
    ''' </summary>
    Public Sub New(ChildGuid As Guid, yw As String, FamilyGuid As Guid, checkMissingRecords As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mCurrYearWeek = yw
        mCurrChildGuid = ChildGuid
        mCurrFamilyGuid = FamilyGuid
        mCheckMissingRecords = checkMissingRecords

    End Sub

    ''' <summary>
    ''' Builds the header table from Receipt and Refunds rows, then the transaction table from
    ''' AccountTransactions. Next it binds both grids, wires the selection handler, and selects the
    ''' first header row so the transaction grid is filtered to match.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        ' Both recovery buttons appear only when the upper-cased login password equals a fixed
        ' literal, so ordinary users never see them.
        Button1.Visible = (UCase(clsCentreDetails.KMLoginPassword) = "SUPPORT_PASSWORD_PLACEHOLDER")
        Button2.Visible = (UCase(clsCentreDetails.KMLoginPassword) = "SUPPORT_PASSWORD_PLACEHOLDER")
        ' The family's display name is kept in SelectedFamily because the delete paths copy it
        ' into the DeletedReceipts and DeletedRefunds audit rows.
        SelectedFamily = gblDBConnector.GetSQLValue("select GuardiansSurname + ' ' + GuardiansFirstname from Families where FamilyGuid = '" & mCurrFamilyGuid.ToString & "'")
        txtFamilyName.Text = SelectedFamily
        txtFamilyName.ReadOnly = True

        ' Columns are added by hand so that receipts and refunds, which come from different tables
        ' with different column names, can share one grid.
        ReceiptsHeaderTable = New DataTable

        ReceiptsHeaderTable.Columns.Add("Type", GetType(String))
        ReceiptsHeaderTable.Columns.Add("Number", GetType(Integer))
        ReceiptsHeaderTable.Columns.Add("ReceiptDate", GetType(String))
        ReceiptsHeaderTable.Columns.Add("TotalAmount", GetType(Decimal))
        ReceiptsHeaderTable.Columns.Add("Description", GetType(String))
        ReceiptsHeaderTable.Columns.Add("HiddenReceiptGuid", GetType(String))

        Dim sql As String
        Dim rowReceipt As DataRow

        ' Receipts for the family in the current week. The refunds query below uses the same
        ' filter.
        sql = "Select * From Receipt Where YearWeek = '" & mCurrYearWeek & "' and FamilyGuid = '" & mCurrFamilyGuid.ToString & "'"

        Dim dtReceipts As DataTable = gblDBConnector.GetDataTable(sql)

        For Each rowR As DataRow In dtReceipts.Rows


            rowReceipt = ReceiptsHeaderTable.NewRow
            rowReceipt("Type") = "Receipt"
            rowReceipt("Number") = rowR("ReceiptNo")
            ' The backslash escapes the slash, so the text always uses "/" and not the culture's
            ' date separator. The date is stored as a string, and grdHeader_SelectionChanged
            ' converts it back with CDate.
            rowReceipt("ReceiptDate") = Format(rowR("ReceiptDate"), "dd\/MM\/yyyy")
            rowReceipt("TotalAmount") = rowR("TotalAmount")
            rowReceipt("Description") = rowR("Description")
            rowReceipt("HiddenReceiptGuid") = rowR("ReceiptGUID")
            ReceiptsHeaderTable.Rows.Add(rowReceipt)

        Next

        Dim sqlR As String
        Dim rowRefund As DataRow

        sqlR = "Select * From Refunds Where YearWeek = '" & mCurrYearWeek & "' and FamilyGuid = '" & mCurrFamilyGuid.ToString & "'"

        Dim dtRefunds As DataTable = gblDBConnector.GetDataTable(sqlR)

        ' Refunds are mapped onto the same columns as receipts. RefundNo becomes Number and
        ' RefundsGUID becomes HiddenReceiptGuid, so the rest of the form handles both kinds alike.
        For Each rowR As DataRow In dtRefunds.Rows


            rowReceipt = ReceiptsHeaderTable.NewRow
            rowReceipt("Type") = "Refund"
            rowReceipt("Number") = rowR("RefundNo")
            rowReceipt("ReceiptDate") = Format(rowR("RefundDate"), "dd\/MM\/yyyy")
            rowReceipt("TotalAmount") = rowR("TotalAmount")
            rowReceipt("Description") = rowR("Description")
            rowReceipt("HiddenReceiptGuid") = rowR("RefundsGUID")
            ReceiptsHeaderTable.Rows.Add(rowReceipt)

        Next

        ' The header grid is bound before ReceiptsTransTable exists. This is one reason the
        ' SelectionChanged handler is attached only further down.
        grdHeader.DataSource = ReceiptsHeaderTable

        ReceiptsTransTable = New DataTable

        ReceiptsTransTable.Columns.Add("Type", GetType(String))
        ReceiptsTransTable.Columns.Add("Child", GetType(String))
        ReceiptsTransTable.Columns.Add("Amount", GetType(Decimal))
        ReceiptsTransTable.Columns.Add("HiddenEntryGuid", GetType(String))
        ReceiptsTransTable.Columns.Add("Comment", GetType(String))
        ReceiptsTransTable.Columns.Add("Description", GetType(String))
        ReceiptsTransTable.Columns.Add("UserName", GetType(String))

        ' The inner join with Receipt on ReceiptGUID = EntryGuid keeps only transactions that have
        ' a receipt header. The join with Children also drops rows whose ChildGuid matches no
        ' child.
        Dim dtReceiptTrans As DataTable = gblDBConnector.GetDataTable("SELECT Receipt.ReceiptDate, Receipt.ReceiptNo, AccountTransactions.FamilyGuid, Children.FirstName, Children.Surname, AccountTransactions.Amount, AccountTransactions.YearWeek, AccountTransactions.EntryGuid, AccountTransactions.Comments, AccountTransactions.Description, AccountTransactions.ModifiedBy " &
                                                                                        " FROM (Receipt INNER JOIN AccountTransactions ON Receipt.ReceiptGUID = AccountTransactions.EntryGuid) INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid " &
                                                                                        " WHERE AccountTransactions.FamilyGuid = '" & mCurrFamilyGuid.ToString & "' AND AccountTransactions.YearWeek  = '" & mCurrYearWeek & "'  and EntryType = " & EntryTypes.PaymentReceipt)

        ' In checking mode, the joined result is thrown away and reloaded without the Receipt
        ' join. This way a PaymentReceipt transaction whose header is missing still appears, and
        ' it can be picked for Button2_Click.
        If mCheckMissingRecords Then
            dtReceiptTrans.Dispose()
            ' TransDate is aliased to ReceiptDate so the row shape stays close to the joined
            ' query. The loop below reads only the child, amount, GUID, comment, description and
            ' user columns.
            dtReceiptTrans = gblDBConnector.GetDataTable(" SELECT AccountTransactions.TransDate as ReceiptDate, AccountTransactions.FamilyGuid, Children.FirstName, Children.Surname, AccountTransactions.Amount, AccountTransactions.YearWeek, AccountTransactions.EntryGuid, AccountTransactions.Comments, AccountTransactions.Description, AccountTransactions.ModifiedBy " &
                                                         " FROM   AccountTransactions INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid " &
                                                        " WHERE  AccountTransactions.FamilyGuid = '" & mCurrFamilyGuid.ToString & "' AND AccountTransactions.YearWeek  = '" & mCurrYearWeek & "'  and EntryType = " & EntryTypes.PaymentReceipt)

        End If

        Dim rowTrans As DataRow

        ' Every receipt transaction row is marked "Receipt" no matter which of the two queries
        ' produced it.
        For Each rowR As DataRow In dtReceiptTrans.Rows

            rowTrans = ReceiptsTransTable.NewRow
            rowTrans("Type") = "Receipt"
            ' Only the child's first name goes into the grid, although the surname is also
            ' selected.
            rowTrans("Child") = rowR("Firstname")
            rowTrans("Amount") = rowR("Amount")
            rowTrans("HiddenEntryGuid") = rowR("EntryGuid")
            rowTrans("Comment") = rowR("Comments")
            rowTrans("Description") = rowR("Description")
            rowTrans("UserName") = rowR("ModifiedBy")

            ReceiptsTransTable.Rows.Add(rowTrans)

        Next

        ' This is the refund counterpart of the receipt query: it joins Refunds on RefundsGUID =
        ' EntryGuid and filters on PaymentRefund.
        Dim dtReceiptTransR As DataTable = gblDBConnector.GetDataTable("SELECT Refunds.RefundDate, Refunds.RefundNo, AccountTransactions.FamilyGuid, Children.FirstName, Children.Surname, AccountTransactions.Amount, AccountTransactions.YearWeek, AccountTransactions.Comments, AccountTransactions.Description, AccountTransactions.EntryGuid, AccountTransactions.ModifiedBy " &
                                                                                                        " FROM (Refunds INNER JOIN AccountTransactions ON Refunds.RefundsGUID = AccountTransactions.EntryGuid) INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid " &
                                                                                                        " WHERE AccountTransactions.FamilyGuid = '" & mCurrFamilyGuid.ToString & "' AND AccountTransactions.YearWeek  = '" & mCurrYearWeek & "'  and EntryType = " & EntryTypes.PaymentRefund)

        ' This mirrors the receipt case. In checking mode, refund transactions are reloaded
        ' without the Refunds join, so transactions with no refund header are included.
        If mCheckMissingRecords Then
            dtReceiptTransR.Dispose()
            dtReceiptTransR = gblDBConnector.GetDataTable(" SELECT AccountTransactions.TransDate as RefundDate, AccountTransactions.FamilyGuid, Children.FirstName, Children.Surname, AccountTransactions.Amount, AccountTransactions.YearWeek, AccountTransactions.EntryGuid, AccountTransactions.Comments, AccountTransactions.Description, AccountTransactions.ModifiedBy " &
                                                         " FROM AccountTransactions INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid " &
                                                         " WHERE AccountTransactions.FamilyGuid = '" & mCurrFamilyGuid.ToString & "' AND AccountTransactions.YearWeek  = '" & mCurrYearWeek & "'  and EntryType = " & EntryTypes.PaymentRefund)

        End If

        For Each rowR As DataRow In dtReceiptTransR.Rows

            rowTrans = ReceiptsTransTable.NewRow
            rowTrans("Type") = "Refund"
            rowTrans("Child") = rowR("Firstname")
            rowTrans("Amount") = rowR("Amount")
            rowTrans("Comment") = rowR("Comments")
            rowTrans("Description") = rowR("Description")
            rowTrans("HiddenEntryGuid") = rowR("EntryGuid")
            rowTrans("UserName") = rowR("ModifiedBy")
            ReceiptsTransTable.Rows.Add(rowTrans)

        Next

        ' Both kinds of transaction share one table. The header selection narrows it through
        ' DefaultView.RowFilter instead of a reload.
        grdTransactions.DataSource = ReceiptsTransTable

        ' The handler is attached by hand only after both tables are bound. Running it earlier
        ' would set a RowFilter on ReceiptsTransTable before that table exists.
        AddHandler grdHeader.SelectionChanged, AddressOf Me.grdHeader_SelectionChanged

        ' With an empty header grid, no row becomes current and the handler changes nothing. In
        ' that case the transactions grid stays unfiltered and shows every loaded row.
        grdHeader.MoveFirst()

        grdHeader_SelectionChanged(grdHeader, System.EventArgs.Empty)

    End Sub

#End Region

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This closes the form the same way Cancel does. The only difference is the flag the caller
    ''' reads afterwards.
    ''' </summary>
    Private Sub btnInsert_Click(sender As Object, e As EventArgs) Handles btnInsert.Click
        blnAddNewReceiptFromViewer = True
        Me.Close()
    End Sub

    Private Sub grdHeader_Click(sender As Object, e As EventArgs) Handles grdHeader.Click


    End Sub

    ''' <summary>
    ''' This is the reverse of grdHeader_SelectionChanged. Clicking a transaction filters the header
    ''' grid down to the header whose GUID equals the transaction's EntryGuid. The selection is then
    ''' taken from the transaction row.
    ''' </summary>
    Private Sub grdTransactions_Click(sender As Object, e As EventArgs) Handles grdTransactions.Click

        Dim grW As GridEXRow = grdTransactions.GetRow

        If Not IsNothing(grW) Then

            Dim selGuid As String = ""
            selGuid = CStr(grW.Cells("HiddenEntryGuid").Value)

            SelectedGuid = CStr(grW.Cells("HiddenEntryGuid").Value)

            ' The filter stays on the header view until another click replaces it. While it holds,
            ' the header grid shows at most the matching header.
            ReceiptsHeaderTable.DefaultView.RowFilter = "HiddenReceiptGuid = '" & selGuid & "'"
            SelectedType = grW.Cells("Type").Text
            SelectedGuid = selGuid

            ' An orphan transaction has no matching header, which leaves the view empty.
            ' SelectedReceiptNumber then becomes 0, and butPrint_Click reports no selection.
            If Not String.IsNullOrEmpty(selGuid) And ReceiptsHeaderTable.DefaultView.Count > 0 Then
                SelectedReceiptNumber = ReceiptsHeaderTable.DefaultView(0).Row.Item("Number").ToString

            Else

                SelectedReceiptNumber = 0
            End If
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected receipt or refund. First it writes one audit row per child transaction
    ''' into DeletedReceipts or DeletedRefunds. Then it deletes the header and its transactions,
    ''' refreshes the account summary, and closes the form.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click

        ' The "No Selection" check runs only when the transactions grid has no selected items.
        ' Otherwise the Selected* values from the last selection are used as they are.
        If grdTransactions.SelectedItems.Count <= 0 Then
            If SelectedType = "" Or SelectedGuid = "" Then
                MsgBox("No Selection Made", vbOKOnly, "No Selection")
                Exit Sub
            End If
        End If

        If SelectedType = "Receipt" Then

            Dim selAmount As Decimal = 0

            ' The header grid is searched for the row with the selected GUID to get the total and
            ' number shown in the prompt and the audit rows. With no match, both stay at their
            ' defaults.
            For Each r As Janus.Windows.GridEX.GridEXRow In grdHeader.GetRows()

                If (r.Cells("HiddenReceiptGuid").Value = SelectedGuid) And (r.Cells("Type").Text = "Receipt") Then
                    selAmount = CDec(r.Cells("TotalAmount").Value)
                    SelectedReceiptNumber = CLng(r.Cells("Number").Value)

                End If
            Next

            ' Answering No skips the delete, but the form still closes below.
            If MsgBox("Are you Sure you Wish to Delete Receipt " & CStr(SelectedReceiptNumber), MsgBoxStyle.YesNo, "Delete") = MsgBoxResult.Yes Then

                lblUpdating.Visible = True
                ' DoEvents lets the "updating" label paint before the database calls block the UI
                ' thread.
                Application.DoEvents()

                ' One audit row is written for each child transaction of this receipt. A receipt
                ' split across three children therefore yields three DeletedReceipts rows, each
                ' carrying the full receipt amount and that child's share.
                Dim dtChildTransR As DataTable = gblDBConnector.GetDataTable("Select * From AccountTransactions Where EntryGuid = '" & SelectedGuid & "' and EntryType = " & EntryTypes.PaymentReceipt)

                For Each datRow As DataRow In dtChildTransR.Rows
                    Dim childName As String = gblDBConnector.GetSQLValue("select Surname + ' ' + Firstname from Children where ChildrenGuid = '" & datRow("ChildGuid") & "'")

                    Dim sqlC As String
                    Dim UserName As String = clsCentreDetails.KMLoginFullName
                    ' The description is cut to its first 50 characters before single quotes are
                    ' doubled, so it can be spliced into the quoted SQL literal.
                    Dim reference As String = Strings.Mid(String.Format("{0}", datRow("Description")), 1, 50).Replace("'", "''")

                    ' An empty login name is recorded as "*" so ModifiedBy is never blank.
                    If UserName.Trim.Length < 1 Then UserName = "*"

                    Dim familyName As String = SelectedFamily.Replace("'", "''")
                    childName = childName.Replace("'", "''")
                    UserName = UserName.Replace("'", "''")

                    ' Each audit row gets its own new GUID, so deleting the same receipt number
                    ' twice does not produce the same key twice.
                    Dim delGuid As Guid = Guid.NewGuid()
                    Dim delReceiptGuid As String = delGuid.ToString

                    sqlC = "Insert into DeletedReceipts ({0}) values ({1})"
                    ' The first MakeSql call passes True in its fifth argument, and later calls
                    ' pass False. All calls fill the column list and value list of the same INSERT
                    ' template.
                    MakeSql(sqlC, "ModifiedOn", "'" & CStr(Today) & "'", , True)
                    MakeSql(sqlC, "ModifiedBy", "'" & Strings.Mid(UserName, 1, 50) & "'", , False)
                    MakeSql(sqlC, "ReceiptNo", SelectedReceiptNumber, , False)
                    MakeSql(sqlC, "ReceiptDate", "'" & CStr(DateCheck(datRow("TransDate"))) & "'", , False)
                    MakeSql(sqlC, "ReceiptAmount", CStr(selAmount), , False)
                    MakeSql(sqlC, "ChildAmount", datRow("Amount"), , False)
                    MakeSql(sqlC, "FamilyName", "'" & Strings.Mid(familyName, 1, 50) & "'", , False)
                    MakeSql(sqlC, "ChildName", "'" & Strings.Mid(childName, 1, 50) & "'", , False)
                    MakeSql(sqlC, "Reference", "'" & reference & "'", , False)
                    MakeSql(sqlC, "DeletedReceiptsGUID", "'" & delReceiptGuid & "'", , False)
                    CleanSql(sqlC)
                    Try
                        gblDBConnector.ExecuteNonQuery(sqlC)
                    Catch ex As Exception
                        ' When an audit insert fails, the method leaves before any delete runs.
                        ' The receipt and its transactions stay in place and the form stays open.
                        MsgBox("Error - Receipt Not Deleted " & vbNewLine & ex.Message, vbOKOnly, childName)
                        Exit Sub
                    End Try

                Next

                ' The header is deleted first and its transactions second, both matched on the
                ' same GUID. The summary refresh runs only after both are gone.
                gblDBConnector.ExecuteNonQuery("Delete From Receipt Where ReceiptGUID = '" & SelectedGuid & "'")

                gblDBConnector.ExecuteNonQuery("Delete From AccountTransactions Where EntryGuid = '" & SelectedGuid & "' and EntryType = " & EntryTypes.PaymentReceipt)
                ' The account summary for this family and week is recalculated so it no longer
                ' counts the deleted receipt. The refund branch below calls it the same way.
                RefreshAccountSummaryTable(mCurrYearWeek, mCurrFamilyGuid, Guid.Empty)

            End If
            Me.Close()
            Exit Sub

        Else

            ' Any type other than "Receipt" is handled as a refund. The refund number is kept as
            ' text here and written unquoted into RefundNo.
            Dim selAmount As Decimal = 0
            Dim selNumber As String = ""
            For Each r As Janus.Windows.GridEX.GridEXRow In grdHeader.GetRows()

                If (r.Cells("HiddenReceiptGuid").Value = SelectedGuid) And (r.Cells("Type").Text = "Refund") Then
                    selAmount = CDec(r.Cells("TotalAmount").Value)
                    selNumber = CStr(r.Cells("Number").Value)

                End If
            Next

            If MsgBox("Are you Sure you Wish to Delete Refund " & selNumber, MsgBoxStyle.YesNo, "Delete") = MsgBoxResult.Yes Then
                lblUpdating.Visible = True
                Application.DoEvents()
                ' The refund path follows the receipt path step for step, against Refunds,
                ' DeletedRefunds and the PaymentRefund entry type.
                Dim dtChildTransR As DataTable = gblDBConnector.GetDataTable("Select * From AccountTransactions Where EntryGuid = '" & SelectedGuid & "' and EntryType = " & EntryTypes.PaymentRefund)

                For Each datRow As DataRow In dtChildTransR.Rows
                    Dim childName As String = gblDBConnector.GetSQLValue("select Surname + ' ' + Firstname from Children where ChildrenGuid = '" & datRow("ChildGuid") & "'")
                    Dim UserName As String = clsCentreDetails.KMLoginFullName
                    If UserName.Trim.Length < 1 Then UserName = "*"

                    Dim familyName As String = SelectedFamily.Replace("'", "''")
                    childName = childName.Replace("'", "''")
                    UserName = UserName.Replace("'", "''")

                    Dim reference As String = Strings.Mid(String.Format("{0}", datRow("Description")), 1, 50).Replace("'", "''")
                    Dim delGuid As Guid = Guid.NewGuid()
                    Dim delRefundGuid As String = delGuid.ToString

                    Dim sqlC As String
                    sqlC = "Insert into DeletedRefunds ({0}) values ({1})"
                    MakeSql(sqlC, "ModifiedOn", "'" & Today.ToString & "'", , True)
                    MakeSql(sqlC, "ModifiedBy", "'" & Strings.Mid(UserName, 1, 50) & "'", , False)
                    MakeSql(sqlC, "RefundNo", selNumber, , False)
                    MakeSql(sqlC, "RefundDate", "'" & CStr(DateCheck(datRow("TransDate"))) & "'", , False)
                    MakeSql(sqlC, "RefundAmount", CStr(selAmount), , False)
                    MakeSql(sqlC, "ChildAmount", datRow("Amount"), , False)
                    MakeSql(sqlC, "FamilyName", "'" & Strings.Mid(familyName, 1, 50) & "'", , False)
                    MakeSql(sqlC, "ChildName", "'" & Strings.Mid(childName, 1, 50) & "'", , False)
                    MakeSql(sqlC, "Reference", "'" & reference & "'", , False)
                    MakeSql(sqlC, "DeletedRefundsGUID", "'" & delRefundGuid & "'", , False)
                    CleanSql(sqlC)
                    Try
                        gblDBConnector.ExecuteNonQuery(sqlC)
                    Catch ex As Exception
                        MsgBox("Error - Refund Not Deleted " & vbNewLine & ex.Message, vbOKOnly, childName)
                        Exit Sub
                    End Try

                Next


                gblDBConnector.ExecuteNonQuery("Delete From Refunds Where RefundsGUID = '" & SelectedGuid & "'")




                ' As in the receipt path, transactions are removed only after their refund header.
                gblDBConnector.ExecuteNonQuery("Delete From AccountTransactions Where EntryGuid = '" & SelectedGuid & "' and EntryType = " & EntryTypes.PaymentRefund)

                RefreshAccountSummaryTable(mCurrYearWeek, mCurrFamilyGuid, Guid.Empty)
            End If
            Me.Close()
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Prints the selected receipt, or the selected refund looked up by GUID. The same number is
    ''' passed as both bounds, so the report covers a single document, and the family name likewise
    ''' fills both family bounds.
    ''' </summary>
    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click

        ' A zero SelectedReceiptNumber blocks printing even for a refund, because
        ' SelectedReceiptNumber holds the header number of either kind.
        If SelectedType = "" Or SelectedReceiptNumber = 0 Then

            MsgBox("No Selection Made", vbOKOnly, "No Selection")
            Exit Sub

        Else

            Dim selNumber As Long = SelectedReceiptNumber
            ' For receipts, the stored number is used directly and the form closes afterwards.
            If SelectedType = "Receipt" Then

                If selNumber > 0 Then
                    ' Str puts a leading space before a positive number, so receipt 57 is passed
                    ' as " 57".
                    PrintAccountReceipts("ReceiptByReceipt", Str(selNumber), Str(selNumber), txtFamilyName.Text, txtFamilyName.Text)
                End If
                Me.Close()
                Exit Sub
            End If

            ' For refunds, the number is read again from the header grid by GUID and type. Only a
            ' row with a matching GUID and the "Refund" type supplies it.
            Dim selNumberStr As String = ""
            For Each r As Janus.Windows.GridEX.GridEXRow In grdHeader.GetRows()
                If (r.Cells("HiddenReceiptGuid").Value = SelectedGuid) And (r.Cells("Type").Text = "Refund") Then
                    selNumberStr = CStr(r.Cells("Number").Value)

                End If
            Next

            ' An empty selNumberStr does not convert to a number, so a refund with no matching
            ' header row takes this path only if the comparison with 0 succeeds.
            If SelectedType = "" Or selNumberStr = 0 Then
                MsgBox("No Selection Made", vbOKOnly, "No Selection")
            Else

                PrintAccountReceipts("RefundByRefund", Str(selNumberStr), Str(selNumberStr), txtFamilyName.Text, txtFamilyName.Text)
                Me.Close()
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds a missing AccountTransactions row for the selected header. It runs only when no
    ''' transaction with that EntryGuid exists, and the whole header total is charged to the
    ''' constructor's child.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        Dim grW As GridEXRow = grdHeader.GetRow
        Dim sqlC As String
        Dim selectedGuid As String = ""
        Dim selectedType As String = ""
        Dim selectedAmount As Decimal = 0

        ' A new GUID is generated for each click, whether or not an insert happens.
        Dim accountTransactionGuid As String = System.Guid.NewGuid.ToString

        If Not IsNothing(grW) Then
            selectedGuid = grW.Cells("HiddenReceiptGuid").Value
            selectedType = grW.Cells("Type").Text
            selectedAmount = grW.Cells("TotalAmount").Value

            ' This overwrites the description that grdHeader_SelectionChanged stored, so the
            ' rebuilt transaction is always labelled "Auto Recover".
            FixPaymentDesciption = "Auto Recover"

            ' The existence check matches any entry type. If any transaction already uses this
            ' GUID, nothing is inserted and the form just closes.
            If gblDBConnector.GetDataTable("Select * From AccountTransactions Where EntryGuid = '" & selectedGuid & "'").Rows.Count = 0 Then
                sqlC = "insert into AccountTransactions ({0}) values({1})"
                MakeSql(sqlC, "ModifiedOn", "'" & Today.ToString & "'", , True)

                MakeSql(sqlC, "ChildGuid", "'" & mCurrChildGuid.ToString & "'")
                MakeSql(sqlC, "FamilyGuid", "'" & mCurrFamilyGuid.ToString & "'")
                MakeSql(sqlC, "YearWeek", "'" & mCurrYearWeek & "'")
                MakeSql(sqlC, "EntryGuid", "'" & selectedGuid & "'")
                MakeSql(sqlC, "Amount", selectedAmount)
                ' FixDate is the header date that grdHeader_SelectionChanged parsed back from the
                ' grid text.
                MakeSql(sqlC, "TransDate", "'" & DateCheck(FixDate) & "'")
                MakeSql(sqlC, "Description", "'" & FixPaymentDesciption & "'")
                MakeSql(sqlC, "AccountTransactionsGUID", "'" & accountTransactionGuid & "'")
                MakeSql(sqlC, "CentreGUID", "'" & clsCentreDetails.CentreGUID & "'")

                ' The entry type follows the header's Type cell: receipts get PaymentReceipt, and
                ' everything else gets PaymentRefund.
                If selectedType = "Receipt" Then

                    MakeSql(sqlC, "EntryType", EntryTypes.PaymentReceipt)

                Else

                    MakeSql(sqlC, "EntryType", EntryTypes.PaymentRefund)
                End If

                CleanSql(sqlC)

                Try

                    gblDBConnector.ExecuteNonQuery(sqlC)

                    Application.DoEvents()

                Catch ex As Exception
                    ' If the insert fails, the form stays open so the error can be read. On
                    ' success, or when nothing needed rebuilding, the form closes.
                    MsgBox("Error - Transaction Not Recovered " & vbNewLine & ex.Message, vbOKOnly, "Error")
                    Exit Sub
                End Try

            End If
        End If

        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds a missing Receipt or Refunds header for the selected transaction. The branch is
    ''' chosen by the EntryType of the first AccountTransactions row sharing the selected EntryGuid.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        'fix if missing receipt

        Dim grW As GridEXRow = grdTransactions.GetRow
        Dim selectedGuid As String

        If Not IsNothing(grW) Then
            selectedGuid = grW.Cells("HiddenEntryGuid").Value
            ' All transactions sharing the EntryGuid are loaded so their amounts can be summed
            ' into the new header's total.
            Dim dtTrans As DataTable = gblDBConnector.GetDataTable("Select * From AccountTransactions Where EntryGuid = '" & selectedGuid & "'")
            If dtTrans.Rows.Count > 0 Then
                Dim rowC As DataRow = dtTrans.Rows(0)
                Dim summaryGuid As String = rowC("AccountTransactionsGuid")
                ' This branch compares with EntryTypes.Payment, while the refund branch compares
                ' with PaymentRefund.
                If rowC("EntryType") = CInt(EntryTypes.Payment) Then
                    ' A receipt is created only if no Receipt row already has this GUID.
                    Dim rHeader As DataTable = gblDBConnector.GetDataTable("Select * From Receipt Where ReceiptGuid = '" & selectedGuid & "'")
                    If rHeader.Rows.Count = 0 Then
                        Dim receiptGuid As String = System.Guid.NewGuid.ToString
                        Dim receiptDate As Date = DateCheck(rowC("TransDate"))
                        ' Only rows with EntryType 1 are summed. For example, child rows of 40 and
                        ' 60 under one EntryGuid give a receipt total of 100.
                        Dim receiptAmount As Decimal = DecCheck(dtTrans.Compute("Sum(Amount)", "EntryType = 1"))
                        ' The next receipt number is the largest existing ReceiptNo plus one,
                        ' across the whole Receipt table. If the largest is 1042, the new receipt
                        ' is 1043.
                        Dim receiptNumber As Long = CLng(gblDBConnector.GetSQLValue("Select Max(ReceiptNo) From Receipt"))
                        receiptNumber = receiptNumber + 1
                        Dim paymentTypeGuid As String = ""
                        Dim paymentTypeCode As String = "AutoFix"
                        Dim ReceiptDesc As String = "Receipt Auto Recovery"
                        ' The payment type is looked up by code "AutoFix" with TypeID 3. A
                        ' classification is created the first time and reused on later recoveries.
                        paymentTypeGuid = gblDBConnector.GetSQLValue(String.Format("Select ClassificationsGuid From Classifications Where Code = '{0}' and TypeID = 3", paymentTypeCode))
                        If paymentTypeGuid = "" Then

                            paymentTypeGuid = System.Guid.NewGuid.ToString
                            ' The pieces "{", "1" and "}" join into {1}. The name is therefore
                            ' filled by String.Format like the other placeholders, and True is
                            ' formatted as the Visible value.
                            gblDBConnector.ExecuteNonQuery(String.Format("Insert Into Classifications  (ClassificationsGuid, Name, Code, TypeID, CentreGuid, Visible) Values ('{0}', '{" & "1" & "}', '{2}', 3, '{3}', {4} ) ", paymentTypeGuid, ReceiptDesc, paymentTypeCode, clsCentreDetails.CentreGUID, True))

                        End If
                        Dim sqlR As String

                        sqlR = "insert into Receipt ({0}) values({1})"

                        ' The first MakeSql call again passes True in its fifth argument. Unlike
                        ' the other dates on this form, the receipt date goes through SqlDate.
                        MakeSql(sqlR, "ReceiptDate", SqlDate(DateCheck(rowC("TransDate"))), , True)
                        MakeSql(sqlR, "ReceiptNo", receiptNumber)
                        MakeSql(sqlR, "FamilyGuid", "'" & mCurrFamilyGuid.ToString & "'")
                        MakeSql(sqlR, "TotalAmount", receiptAmount)
                        MakeSql(sqlR, "YearWeek", "'" & mCurrYearWeek & "'")
                        MakeSql(sqlR, "ReceiptGuid", "'" & receiptGuid & "'")
                        MakeSql(sqlR, "PaymentTypeGuid", "'" & paymentTypeGuid & "'")
                        MakeSql(sqlR, "Description", "'" & ReceiptDesc & "'")
                        MakeSql(sqlR, "ModifiedON", "'" & Today.ToShortDateString & "'")
                        CleanSql(sqlR)

                        Try

                            gblDBConnector.ExecuteNonQuery(sqlR)

                            Application.DoEvents()

                        Catch ex As Exception
                            ' If the receipt insert fails, the method returns before the
                            ' transactions are re-pointed. They keep their old EntryGuid.
                            MsgBox("Error - Receipt Not Recovered " & vbNewLine & ex.Message, vbOKOnly, "Error")
                            Exit Sub
                        End Try
                        ' The recovered receipt has a new GUID, so every EntryType 1 transaction
                        ' that used the old EntryGuid is switched to it. This keeps the
                        ' Receipt-to-AccountTransactions join in OnLoad intact.
                        gblDBConnector.ExecuteNonQuery("Update AccountTransactions Set EntryGuid = '" & receiptGuid & "' Where EntryGuid = '" & selectedGuid & "' and EntryType = 1")
                    End If
                ElseIf rowC("EntryType") = EntryTypes.PaymentRefund Then
                    ' The refund header is looked up by the transaction's EntryGuid.
                    Dim rHeader As DataTable = gblDBConnector.GetDataTable("Select * From Refunds Where RefundsGuid = '" & selectedGuid & "'")
                    Dim refundGuid As String = ""

                    Dim refundNumber As Object
                    Dim sqlRR As String
                    Dim refundTransGuid As String = selectedGuid
                    Dim refundDate As Date = DateCheck(rowC("TransDate"))
                    ' Only rows with EntryType 3 are summed into the refund total.
                    Dim refundAmount As Decimal = DecCheck(dtTrans.Compute("Sum(Amount)", "EntryType = 3"))
                    Dim ReceiptDesc As String = "Refund Auto Recovery"
                    Dim paymentTypeCode As String = "AutoFix"

                    If rHeader.Rows.Count = 0 Then

                        ' Refund types use the same "AutoFix" code under TypeID 13, and the row is
                        ' created if it is missing.
                        refundGuid = gblDBConnector.GetSQLValue(String.Format("Select ClassificationsGuid From Classifications Where Code = '{0}' and TypeID = 13", paymentTypeCode))

                        If refundGuid = "" Then

                            refundGuid = System.Guid.NewGuid.ToString
                            gblDBConnector.ExecuteNonQuery(String.Format("Insert Into Classifications  (ClassificationsGuid, Name, Code, TypeID, CentreGuid, Visible) Values ('{0}', '{" & "1" & "}', '{2}', 13, '{3}', {4} ) ", refundGuid, ReceiptDesc, paymentTypeCode, clsCentreDetails.CentreGUID, True))

                        End If


                    ' The refund number is the largest RefundNo across Refunds plus one, held as
                    ' an Object and incremented late-bound.
                    refundNumber = gblDBConnector.GetSQLValue("Select Max(RefundNo) From Refunds")
                    refundNumber = refundNumber + 1

                    sqlRR = "Insert into Refunds ({0}) values({1})"

                    MakeSql(sqlRR, "RefundDate", SqlDate(DateCheck(rowC("TransDate"))), , True)
                    MakeSql(sqlRR, "RefundNo", refundNumber)
                    MakeSql(sqlRR, "FamilyGuid", "'" & mCurrFamilyGuid.ToString & "'")
                    MakeSql(sqlRR, "TotalAmount", refundAmount)
                    MakeSql(sqlRR, "YearWeek", "'" & mCurrYearWeek & "'")
                    ' Unlike the receipt path, the new refund reuses the transaction's existing
                    ' EntryGuid as its RefundsGuid. The transactions already point at it.
                    MakeSql(sqlRR, "RefundsGuid", "'" & refundTransGuid & "'")
                    MakeSql(sqlRR, "RefundTypeGuid", "'" & refundGuid & "'")
                    MakeSql(sqlRR, "Description", "'" & ReceiptDesc & "'")
                    MakeSql(sqlRR, "ModifiedON", "'" & Today.ToShortDateString & "'")

                    CleanSql(sqlRR)

                    Try
                        gblDBConnector.ExecuteNonQuery(sqlRR)
                        Application.DoEvents()
                    Catch ex As Exception
                        MsgBox("Error - Refund Not Recovered " & vbNewLine & ex.Message, vbOKOnly, "Error")
                        Exit Sub
                    End Try

                    ' Only the one transaction from the first row is updated, and it is set to the
                    ' EntryGuid it already has.
                    gblDBConnector.ExecuteNonQuery("Update AccountTransactions Set EntryGuid = '" & refundTransGuid & "' Where AccountTransactionsGuid = '" & summaryGuid & "'")

                    End If

                End If

            End If
        End If

        ' The form closes after any outcome except a failed header insert.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Filters the transactions view to the rows whose EntryGuid equals the selected header's GUID.
    ''' It also records the header's type, GUID, number, description, date and total for the
    ''' buttons. With no current row, the previous filter and fields are left unchanged.
    ''' </summary>
    Private Sub grdHeader_SelectionChanged(sender As Object, e As EventArgs)

        Dim grW As GridEXRow = grdHeader.GetRow

        If Not IsNothing(grW) Then

            Dim selGuid As String = ""
            selGuid = CStr(grW.Cells("HiddenReceiptGuid").Value)

            ' This filter hides orphan transactions whenever a header is selected. They are
            ' visible only when no header row exists.
            ReceiptsTransTable.DefaultView.RowFilter = "HiddenEntryGuid = '" & selGuid & "'"
            SelectedType = grW.Cells("Type").Text
            SelectedGuid = selGuid
            ' The header number is held as a Long for printing. For refunds, butPrint_Click and
            ' btnDelete_Click look the number up again by GUID.
            SelectedReceiptNumber = CLng(grW.Cells("Number").Value)
            FixPaymentDesciption = dbNullCheck(grW.Cells("Description").Value)
            ' The date text built in OnLoad is converted back to a Date here, for use as the
            ' transaction date when Button1 rebuilds a transaction.
            FixDate = CDate(grW.Cells("ReceiptDate").Value)
            FixReceiptAmount = CDec(grW.Cells("TotalAmount").Value)

        End If

    End Sub
End Class
