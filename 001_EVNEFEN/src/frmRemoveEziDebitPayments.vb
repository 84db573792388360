Imports System.Data.OleDb

''' <summary>
''' Support routine: a gateway receipt for more than the amounts scheduled with the gateway holds
''' the gateway's fee. Removing the fee brings the receipt and each child's payment entry down to
''' the scheduled amounts, so the receipt is the effective payment, and summarises the week again.
''' </summary>
Public Class frmRemoveEziDebitPayments

    ''' <summary>
    ''' Holds the receipts shown in the grid. It is Nothing until the first load, and
    ''' btnRemove_Click does nothing while it is Nothing.
    ''' </summary>
    Private mPayments As DataTable

    Private Sub frmRemoveEziDebitPayments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' By default the range covers the four weeks before the centre's current week, up to the
        ' current week.
        txtFromWeek.Text = clsYearWeekDates.AddToYW(clsCentreDetails.CentreYearWeek, -4)
        txtToWeek.Text = clsCentreDetails.CentreYearWeek
    End Sub

    Private Sub btnLoad_Click(sender As Object, e As EventArgs) Handles btnLoad.Click
        If Not clsYearWeekDates.ValidateYearWeek({Trim(txtFromWeek.Text), Trim(txtToWeek.Text)}) Then
            MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            Exit Sub
        End If
        LoadPayments(Trim(txtFromWeek.Text), Trim(txtToWeek.Text))
    End Sub

    ''' <summary>
    ''' The gateway receipts of the weeks whose total is above the amount scheduled.
    ''' </summary>
    Public Sub LoadPayments(fromWeek As String, toWeek As String)
        ' Scheduled is the sum of every gateway schedule entry that shares the receipt's
        ' reference. The two ? marks are positional in OleDb, so the From and To values must be
        ' added in that order.
        mPayments = New DataTable
        Using da As New OleDbDataAdapter("Select r.ReceiptNo, r.ReceiptDate, r.YearWeek, r.FamilyGuid, f.GuardiansSurname & ' ' & f.GuardiansFirstName as FamilyName, r.TotalAmount, " &
                                         "(Select Sum(EziScheduledAmount) From EziDebitTransactions Where EziKmReference = r.EziPaymentReference) as Scheduled, r.EziPaymentReference " &
                                         "From Receipt as r Left Join Families as f On f.FamilyGuid = r.FamilyGuid " &
                                         "Where r.EziPaymentReference <> '' And r.YearWeek Between ? And ? Order By r.ReceiptNo", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@FromWeek", fromWeek)
            da.SelectCommand.Parameters.AddWithValue("@ToWeek", toWeek)
            da.Fill(mPayments)
        End Using
        ' Fee is a computed column. Selected is moved to ordinal 0 so the tick box shows as the
        ' first grid column.
        mPayments.Columns.Add("Fee", GetType(Decimal))
        mPayments.Columns.Add("Selected", GetType(Boolean)).SetOrdinal(0)
        ' The loop runs over a copied list, so deleting rows does not disturb the loop.
        For Each row As DataRow In mPayments.Rows.Cast(Of DataRow).ToList()
            ' For example, a total of 105.50 against 100.00 scheduled gives a fee of 5.50, and the
            ' row is kept and ticked. A total of 100.00 gives 0, and a receipt with no schedule
            ' entries (Scheduled null) is dropped.
            Dim fee = DecCheck(row("TotalAmount")) - DecCheck(row("Scheduled"))
            If IsDBNull(row("Scheduled")) OrElse fee <= 0 Then
                row.Delete()
            Else
                row("Fee") = fee
                row("Selected") = True
            End If
        Next
        ' AcceptChanges removes the rows marked deleted, so the grid and the row count show only
        ' receipts that hold a fee.
        mPayments.AcceptChanges()
        grdPayments.DataSource = mPayments
        ' FamilyGuid is hidden but stays in the table, because btnRemove_Click needs it for the
        ' summary.
        grdPayments.Columns("FamilyGuid").Visible = False
        For Each column As DataGridViewColumn In grdPayments.Columns
            ' Only the tick box can be edited; every other column is read-only.
            column.ReadOnly = column.Name <> "Selected"
        Next
        lblStatus.Text = $"{mPayments.Rows.Count} receipts hold a gateway fee"
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        If mPayments Is Nothing Then Exit Sub
        ' EndEdit commits a tick box that is still being edited, so its value is in the table
        ' before Selected is read.
        grdPayments.EndEdit()
        Dim count = 0
        For Each row As DataRow In mPayments.Rows
            If Not BoolCheck(row("Selected")) Then Continue For
            ' The fee is removed first, so that the family summary for the receipt's week is
            ' rebuilt from the corrected amounts.
            RemoveFee($"{row("EziPaymentReference")}")
            Using manager As New PaymentManager
                manager.SummariseFamilyAccount($"{row("FamilyGuid")}", $"{row("YearWeek")}")
            End Using
            count += 1
        Next
        ' Reloading drops the corrected receipts, because their total now equals the scheduled sum
        ' and their fee is 0.
        LoadPayments(Trim(txtFromWeek.Text), Trim(txtToWeek.Text))
        lblStatus.Text = $"Fees removed from {count} receipts"
    End Sub

    ''' <summary>
    ''' Each child's receipt entry takes the amount scheduled for that child, and the receipt the
    ''' sum of them, in one database transaction.
    ''' </summary>
    Private Sub RemoveFee(reference As String)
        Using cn As New OleDbConnection(gblConnectionString)
            cn.Open()
            Using tx = cn.BeginTransaction()
                Dim scheduled As New DataTable
                ' The grouped query gives one scheduled sum per child for this reference. Every
                ' command takes the open transaction, so all reads and updates share it.
                Using da As New OleDbDataAdapter(New OleDbCommand("Select ChildGuid, Sum(EziScheduledAmount) as Amount From EziDebitTransactions Where EziKmReference = ? Group By ChildGuid", cn, tx))
                    da.SelectCommand.Parameters.AddWithValue("@EziKmReference", reference)
                    da.Fill(scheduled)
                End Using
                For Each child As DataRow In scheduled.Rows
                    ' Each child's payment entry carrying this reference is set to that child's
                    ' scheduled sum.
                    Using cmd As New OleDbCommand("Update AccountTransactions Set Amount = ?, ModifiedOn = ?, ModifiedBy = ? Where EntryType = ? And ChildGuid = ? And EziPaymentReference = ?", cn, tx)
                        cmd.Parameters.Add("@Amount", OleDbType.Currency).Value = DecCheck(child("Amount"))
                        cmd.Parameters.Add("@ModifiedOn", OleDbType.Date).Value = Now
                        cmd.Parameters.AddWithValue("@ModifiedBy", $"{clsCentreDetails.KMLoginFullName}")
                        cmd.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Payment))
                        cmd.Parameters.AddWithValue("@ChildGuid", $"{child("ChildGuid")}")
                        cmd.Parameters.AddWithValue("@EziPaymentReference", reference)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                Using cmd As New OleDbCommand("Update Receipt Set TotalAmount = ?, ModifiedOn = ?, ModifiedBy = ? Where EziPaymentReference = ?", cn, tx)
                    ' The receipt total becomes the sum of the children's amounts. For example,
                    ' 60.00 for one child and 40.00 for another give a total of 100.00.
                    cmd.Parameters.Add("@TotalAmount", OleDbType.Currency).Value = scheduled.AsEnumerable().Sum(Function(r) DecCheck(r("Amount")))
                    cmd.Parameters.Add("@ModifiedOn", OleDbType.Date).Value = Now
                    cmd.Parameters.AddWithValue("@ModifiedBy", $"{clsCentreDetails.KMLoginFullName}")
                    cmd.Parameters.AddWithValue("@EziPaymentReference", reference)
                    cmd.ExecuteNonQuery()
                End Using
                ' If any statement throws before this line, the transaction is disposed without a
                ' commit, and none of the updates take effect.
                tx.Commit()
            End Using
        End Using
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
