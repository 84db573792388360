Option Explicit On

Imports System.Data.OleDb
Imports Janus.Windows.GridEX

''' <summary>
''' Global bookings update for centres on the older tables ("Use a selected week"): the bookings
''' (Transactions, EntryType Fees) each selected child has in the selected week are copied into
''' every week from the From week to the To week. frmGlobalBookingsUpdate2 does the same from the
''' booking template.
''' </summary>
Public Class frmGlobalBookingsUpdate

    ''' <summary>
    ''' Grid source for the children list. Its Comments column exists only in memory and receives
    ''' each child's result from the update run.
    ''' </summary>
    Private dtListOfChildren As DataTable

    Private Sub frmGlobalBookingsUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Uses & for concatenation and Visible = -1 as the true value.
        dtListOfChildren = gblDBConnector.GetDataTable("Select Children.Surname & ' ' & Children.FirstName AS ChildsFullName, Children.ID as ChildID From Children Where Visible = -1 Order by Surname, Firstname ")
        ' Filled per child during the update with "Updated", "Fees Generated" or "No Bookings in
        ' Week …"; the format condition below keys on the "Updated" text.
        dtListOfChildren.Columns.Add("Comments", GetType(String))
        grdChildren.DataSource = dtListOfChildren

        ' Rows whose Comments cell equals "Updated" turn light green once a child has been
        ' processed.
        Dim formatUpdated As New GridEXFormatCondition(grdChildren.RootTable.Columns("Comments"), ConditionOperator.Equal, "Updated")
        formatUpdated.FormatStyle.BackColor = Color.LightGreen
        grdChildren.RootTable.FormatConditions.Add(formatUpdated)
    End Sub

    Private Sub butSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles butSelectAll.Click
        ' The selection is cleared first, so the "Deselect All" branch only has to flip the label
        ' back.
        grdChildren.SelectedItems.Clear()

        If butSelectAll.Text = "Select All" Then
            For Each row As GridEXRow In grdChildren.GetRows
                grdChildren.SelectedItems.Add(row.Position)
            Next
            butSelectAll.Text = "Deselect All"
        Else
            butSelectAll.Text = "Select All"
        End If
    End Sub

    Private Sub butUpdate_Click(sender As System.Object, e As System.EventArgs) Handles butUpdate.Click
        ' After a run the button reads "Close", so a second click ends the form instead of running
        ' again.
        If butUpdate.Text = "Close" Then
            Me.Close()
            Exit Sub
        End If

        ' All three weeks are checked before any progress display or database change, so a bad
        ' entry writes nothing.
        If clsYearWeekDates.ValidateYearWeek(txtSelectedWeek.Text) = False Then
            MsgBox("Week Number is not a Valid Week Number", vbOKOnly, "Selected Week Number")
            Exit Sub
        End If
        If clsYearWeekDates.ValidateYearWeek(txtFromWeek.Text) = False Then
            MsgBox("Week Number is not a Valid Week Number", vbOKOnly, "From Week Number")
            Exit Sub
        End If
        If clsYearWeekDates.ValidateYearWeek(txtToWeek.Text) = False Then
            MsgBox("Week Number is not a Valid Week Number", vbOKOnly, "To Week Number")
            Exit Sub
        End If

        ' The weeks stay strings: the SQL Between and the loop's <= below compare them as text.
        Dim SelectedWeek As String = txtSelectedWeek.Text
        Dim FromWeekNo As String = txtFromWeek.Text
        Dim ToWeek As String = txtToWeek.Text
        ' Each copied booking keeps its day offset from this Monday.
        Dim SelectedMonday As Date = clsYearWeekDates.GetMondayDateFromYW(SelectedWeek)

        ' Disabling the button stops a second run while this loop pumps messages through DoEvents.
        butUpdate.Enabled = False
        lblProcessing.Visible = True
        lblProcessing.Text = "Processing . . ."
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ' The bar counts every grid row, not just the selected ones, because it advances before
        ' the selection check.
        ProgressBar1.Maximum = grdChildren.RowCount
        ProgressBar1.Value = 0
        Application.DoEvents()

        For Each row As GridEXRow In grdChildren.GetRows
            ' Advanced before the skip, so after the loop the bar sits at Maximum.
            ProgressBar1.Value += 1
            If Not row.Selected Then Continue For

            Dim drChild As DataRow = CType(row.DataRow, DataRowView).Row
            Dim lngChildID As Long = CLng(drChild("ChildID"))

            ' One connection per child; End Using closes it on every exit path, including Continue
            ' For.
            Using cn As New OleDbConnection(gblConnectionString)
                cn.Open()

                ' A week whose fees are generated is left as it is.
                Dim cmdCount As New OleDbCommand("Select Count(ID) From Transactions Where ChildID = ? and YearWeek Between ? and ? and FeeGenerated = -1 and EntryType = ?", cn)
                ' OleDb binds parameters by position, so they must be added in the order of the ?
                ' marks; the names are ignored.
                cmdCount.Parameters.AddWithValue("@ChildID", lngChildID)
                cmdCount.Parameters.AddWithValue("@FromWeek", FromWeekNo)
                cmdCount.Parameters.AddWithValue("@ToWeek", ToWeek)
                cmdCount.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
                ' One generated fee anywhere in the range skips the whole child, so none of the
                ' child's weeks change.
                If NumCheck(cmdCount.ExecuteScalar()) > 0 Then
                    drChild("Comments") = "Fees Generated"
                    Continue For
                End If

                ' The selected week's bookings are read before the range is cleared, because the
                ' selected week may lie in the range.
                Dim dtSelectedWeek As New DataTable
                Using adpWeek As New OleDbDataAdapter("Select * From Transactions Where ChildID = ? and YearWeek = ? and EntryType = ?", cn)
                    adpWeek.SelectCommand.Parameters.AddWithValue("@ChildID", lngChildID)
                    adpWeek.SelectCommand.Parameters.AddWithValue("@YearWeek", SelectedWeek)
                    adpWeek.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
                    adpWeek.Fill(dtSelectedWeek)
                End Using

                ' With nothing to copy, the range is left untouched and its existing bookings
                ' stay.
                If dtSelectedWeek.Rows.Count = 0 Then
                    drChild("Comments") = "No Bookings in Week " & SelectedWeek
                    Continue For
                End If

                ' Only rows with FeeGenerated = 0 are removed, so this clears the range of the
                ' child's ungenerated fee bookings, including the selected week if it lies in the
                ' range.
                Dim cmdDelete As New OleDbCommand("Delete From Transactions Where ChildID = ? and YearWeek Between ? and ? and FeeGenerated = 0 and EntryType = ?", cn)
                cmdDelete.Parameters.AddWithValue("@ChildID", lngChildID)
                cmdDelete.Parameters.AddWithValue("@FromWeek", FromWeekNo)
                cmdDelete.Parameters.AddWithValue("@ToWeek", ToWeek)
                cmdDelete.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
                cmdDelete.ExecuteNonQuery()

                Using ds As New DataSet
                    ' ID = 0 returns an empty table that carries the Transactions schema; the
                    ' command builder derives the Insert command that adpTrans.Update uses.
                    Using adpTrans As New OleDbDataAdapter("Select * From Transactions Where ID = 0", cn)
                        Using CmdB As New OleDbCommandBuilder(adpTrans)
                            adpTrans.Fill(ds, "Transactions")
                            Dim dtTrans As DataTable = ds.Tables("Transactions")

                            ' Despite its name, TransDate holds a year-week string that walks from
                            ' the From week to the To week.
                            Dim TransDate As String = FromWeekNo
                            While TransDate <= ToWeek
                                Dim weekMonday As Date = clsYearWeekDates.GetMondayDateFromYW(TransDate)
                                For Each drBooking As DataRow In dtSelectedWeek.Rows
                                    Dim drTemp As DataRow = dtTrans.NewRow
                                    For Each col As DataColumn In dtTrans.Columns
                                        ' Copies every column the two tables share except the key,
                                        ' so the database assigns each copy a new ID.
                                        If Not col.AutoIncrement AndAlso Not String.Equals(col.ColumnName, "ID", StringComparison.OrdinalIgnoreCase) AndAlso dtSelectedWeek.Columns.Contains(col.ColumnName) Then
                                            drTemp(col.ColumnName) = drBooking(col.ColumnName)
                                        End If
                                    Next
                                    ' The same day of the week as in the selected week.
                                    drTemp("YearWeek") = TransDate
                                    ' Example: a booking on Wednesday of the selected week is 2
                                    ' days after SelectedMonday, so the copy lands on weekMonday
                                    ' plus 2, the Wednesday of the target week; the booking's time
                                    ' of day is dropped.
                                    drTemp("TransDate") = weekMonday.AddDays((DateCheck(drBooking("TransDate")).Date - SelectedMonday).Days)
                                    ' Copies are marked not generated, so a later run may delete
                                    ' and replace them.
                                    drTemp("FeeGenerated") = 0
                                    ' Each copy gets a new guid instead of sharing the source
                                    ' row's.
                                    If dtTrans.Columns.Contains("TransactionsGuid") Then drTemp("TransactionsGuid") = Guid.NewGuid.ToString
                                    dtTrans.Rows.Add(drTemp)
                                Next
                                ' Inserts only the rows added since the last Update, because the
                                ' adapter accepts changes after each Update; earlier weeks are
                                ' therefore not inserted twice.
                                adpTrans.Update(ds, "Transactions")
                                TransDate = clsYearWeekDates.AddToYW(TransDate, 1)
                            End While
                        End Using
                    End Using
                End Using
            End Using

            ' Reached only after every week has been inserted; the skip paths set their own
            ' comment.
            drChild("Comments") = "Updated"
            ' The label names the child that has just finished.
            lblProcessing.Text = "Processing  . . . " & String.Format("{0}", drChild("ChildsFullName"))
            Application.DoEvents()
        Next

        lblProcessing.Text = "Update Complete"
        butUpdate.Enabled = True
        butUpdate.Text = "Close"
    End Sub

    Private Sub txtSelectedWeek_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSelectedWeek.TextChanged
        ' Shows the Monday of a valid week, and clears the label otherwise.
        lblSelectedDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtSelectedWeek.Text), CStr(GetMondayDateFromYW(txtSelectedWeek.Text)), "")
    End Sub

    Private Sub txtFromWeek_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFromWeek.TextChanged
        lblFromDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtFromWeek.Text), CStr(GetMondayDateFromYW(txtFromWeek.Text)), "")
    End Sub

    Private Sub txtToWeek_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtToWeek.TextChanged
        ' The label shows the Sunday ending the To week.
        lblToDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtToWeek.Text), CStr(DateAdd("d", 6, GetMondayDateFromYW(txtToWeek.Text))), "")
    End Sub

End Class
