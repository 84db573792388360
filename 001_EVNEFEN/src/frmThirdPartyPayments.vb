Imports System.Data.OleDb

''' <summary>
''' Records a payment from a third-party payer: one ThirdPartyPayment transaction (EntryType 16)
''' per child the payer pays for, which the third-party statements and Calc_OB_ThirdParty read.
''' </summary>
Public Class frmThirdPartyPayments

    ''' <summary>
    ''' One row per child that the selected payer has transactions for, plus the Owing and Amount
    ''' columns added in LoadChildren; the table is rebuilt on every load, so typed amounts are lost
    ''' when the payer or the date changes.
    ''' </summary>
    Private mChildren As DataTable

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        cmbPaymentType.DisplayMember = "Name"
        cmbPaymentType.ValueMember = "ClassificationsGuid"
        ' Only visible payment types are offered; the chosen type's ClassificationsGuid is saved
        ' as each payment's EntryGuid.
        cmbPaymentType.DataSource = gblDBConnector.GetDataTable("Select ClassificationsGuid, Name From Classifications Where TypeID = " & CInt(TypeOfClassification.PaymentType) & " And Visible = True Order By Name")
        cmbThirdParty.DisplayMember = "ThirdPartyName"
        cmbThirdParty.ValueMember = "ThirdPartiesGuid"
        cmbThirdParty.DataSource = gblDBConnector.GetDataTable("Select ThirdPartiesGuid, Organisation & ' - ' & FirstName & ' ' & Surname as ThirdPartyName From ThirdParties Where Visible = True Order By Organisation, Surname")
        ' LoadChildren runs after both lists are bound, so it reads the first payer in the list as
        ' the selected one.
        LoadChildren()
    End Sub

    ''' <summary>
    ''' The children whose sessions the third party pays part of, with what the third party owes
    ''' for each up to the payment date.
    ''' </summary>
    Private Sub LoadChildren()
        mChildren = New DataTable
        ' A child is listed if any AccountTransactions row names this payer, whatever that row's
        ' entry type; Distinct keeps one row per child, and hidden children are left out.
        Using da As New OleDbDataAdapter("Select Distinct c.ChildrenGuid, c.FamilyGuid, c.Surname + ' ' + c.FirstName as Child " &
                                         "From Children as c Inner Join AccountTransactions as t On t.ChildGuid = c.ChildrenGuid " &
                                         "Where t.ThirdPartyGuid = ? And c.Visible = True Order By c.Surname + ' ' + c.FirstName", gblConnectionString)
            ' The ? mark takes this value by position; the interpolated string turns a Nothing
            ' payer into an empty string rather than a null.
            da.SelectCommand.Parameters.AddWithValue("@ThirdPartyGuid", $"{cmbThirdParty.SelectedValue}")
            da.Fill(mChildren)
        End Using
        mChildren.Columns.Add("Owing", GetType(Decimal))
        mChildren.Columns.Add("Amount", GetType(Decimal))
        For Each row As DataRow In mChildren.Rows
            ' Owing is worked out for each child, for this payer, up to the picked date.
            row("Owing") = ThirdPartyOwing($"{row("ChildrenGuid")}", $"{cmbThirdParty.SelectedValue}", dtpDate.Value)
        Next
        ' AcceptChanges leaves the filled table with no pending changes before it is bound to the
        ' grid.
        mChildren.AcceptChanges()
        grdChildren.DataSource = mChildren
        ' The two GUID columns stay in the table because saving needs them, but they are hidden;
        ' with Child and Owing read-only, Amount is the only column the user can edit.
        grdChildren.Columns("ChildrenGuid").Visible = False
        grdChildren.Columns("FamilyGuid").Visible = False
        grdChildren.Columns("Child").ReadOnly = True
        grdChildren.Columns("Owing").ReadOnly = True
        grdChildren.Columns("Owing").DefaultCellStyle.Format = "N2"
        grdChildren.Columns("Amount").DefaultCellStyle.Format = "N2"
        UpdateTotal()
    End Sub

    ''' <summary>
    ''' One handler serves both the payer and the date because Owing depends on both; binding the
    ''' payer list in OnLoad can raise this event before the first LoadChildren, and mChildren still
    ''' being Nothing then skips the reload.
    ''' </summary>
    Private Sub cmbThirdParty_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbThirdParty.SelectedIndexChanged, dtpDate.ValueChanged
        If mChildren IsNot Nothing Then LoadChildren()
    End Sub

    Private Sub grdChildren_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdChildren.CellValueChanged
        UpdateTotal()
    End Sub

    Private Sub UpdateTotal()
        ' The total sums Amount over every child through DecCheck and shows it as currency to two
        ' places; for amounts of 120 and 35.50 the label reads Total followed by 155.50 in the
        ' local currency format.
        lblTotal.Text = "Total  " & Format(mChildren.AsEnumerable().Sum(Function(r) DecCheck(r("Amount"))), "C2")
    End Sub

    ''' <summary>
    ''' Saves one transaction per child with an amount, all in one database transaction.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' EndEdit commits the cell still being typed in, so its amount is counted below.
        grdChildren.EndEdit()
        ' Any non-zero amount is saved, negative amounts included; children left blank or at zero
        ' get no transaction.
        Dim payments = mChildren.AsEnumerable().Where(Function(r) DecCheck(r("Amount")) <> 0).ToList()
        If cmbThirdParty.SelectedValue Is Nothing OrElse payments.Count = 0 Then
            MsgBox("Enter the amount paid for at least one child", vbOKOnly, "Third Party Payment")
            Exit Sub
        End If
        If cmbPaymentType.SelectedValue Is Nothing Then
            MsgBox("Payment Type Required", vbOKOnly, "Third Party Payment")
            Exit Sub
        End If
        ' Only the date part is kept, and it is used both for TransDate and for the YearWeek
        ' derived from it.
        Dim payDate = dtpDate.Value.Date
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            ' All the inserts share one transaction: if any insert throws, the Using block ends
            ' without Commit, and none of the children's payments are kept.
            Using tx = cn.BeginTransaction()
                For Each row In payments
                    Using cmd As New OleDbCommand("Insert Into AccountTransactions (AccountTransactionsGUID, ChildGUID, FamilyGUID, CentreGUID, ThirdPartyGUID, YearWeek, TransDate, EntryType, Amount, EntryGuid, Description, GeneralReference, UserName, ModifiedOn, ModifiedBy) " &
                                                  "Values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", cn, tx)
                        cmd.Parameters.AddWithValue("@AccountTransactionsGUID", Guid.NewGuid().ToString())
                        cmd.Parameters.AddWithValue("@ChildGUID", $"{row("ChildrenGuid")}")
                        cmd.Parameters.AddWithValue("@FamilyGUID", $"{row("FamilyGuid")}")
                        cmd.Parameters.AddWithValue("@CentreGUID", $"{clsCentreDetails.CentreGUID}")
                        cmd.Parameters.AddWithValue("@ThirdPartyGUID", $"{cmbThirdParty.SelectedValue}")
                        cmd.Parameters.AddWithValue("@YearWeek", clsYearWeekDates.GetYWFromDate(payDate))
                        ' TransDate, Amount and ModifiedOn are given explicit OLE DB types, Date
                        ' and Currency, instead of having their types inferred from the values.
                        cmd.Parameters.Add("@TransDate", OleDbType.Date).Value = payDate
                        cmd.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.ThirdPartyPayment))
                        cmd.Parameters.Add("@Amount", OleDbType.Currency).Value = DecCheck(row("Amount"))
                        ' EntryGuid carries the payment type chosen above.
                        cmd.Parameters.AddWithValue("@EntryGuid", $"{cmbPaymentType.SelectedValue}")
                        cmd.Parameters.AddWithValue("@Description", "Third Party Payment")
                        cmd.Parameters.AddWithValue("@GeneralReference", txtReference.Text.Trim())
                        ' UserName is cut to its first 50 characters with Mid, while ModifiedBy
                        ' gets the full name.
                        cmd.Parameters.AddWithValue("@UserName", Mid(clsCentreDetails.KMLoginFullName, 1, 50))
                        cmd.Parameters.Add("@ModifiedOn", OleDbType.Date).Value = Now
                        cmd.Parameters.AddWithValue("@ModifiedBy", $"{clsCentreDetails.KMLoginFullName}")
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                tx.Commit()
            End Using
        End Using
        txtReference.Text = ""
        ' Reloading recomputes Owing with the new payments in place and clears every Amount.
        LoadChildren()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
