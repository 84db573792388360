Option Explicit On

Imports Janus.Windows.GridEX

''' <summary>
''' Global bookings update for CCS centres: the bookings of every selected child are generated from
''' the child's booking template (BookingsTemplate) for each week from the From week to the To week,
''' through BookingManager, as the bookings form does for one child.
''' </summary>
Public Class frmGlobalBookingsUpdateCCS

    Private dtListOfChildren As DataTable
    ''' <summary>
    ''' One manager serves every child in a run.
    ''' </summary>
    Private mBookingManager As New BookingManager

    Private Sub frmGlobalBookingsUpdateCCS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' LoadGrid must run first, because it creates the Comments column that the format
        ' condition refers to.
        Call LoadGrid()

        Dim formatUpdated As New GridEXFormatCondition(grdChildren.RootTable.Columns("Comments"), ConditionOperator.Equal, "Updated")
        formatUpdated.FormatStyle.BackColor = Color.LightGreen
        grdChildren.RootTable.FormatConditions.Add(formatUpdated)

        ' Both ends default to the centre's current week, so an unchanged form updates one week.
        txtFromWeek.Text = clsCentreDetails.CentreYearWeek
        txtToWeek.Text = clsCentreDetails.CentreYearWeek
    End Sub

    ''' <summary>
    ''' One row per visible child, with the hours the child's template books on each day.
    ''' </summary>
    Private Sub LoadGrid()
        ' The true value comes from GetBool rather than a fixed literal.
        dtListOfChildren = gblDBConnector.GetDataTable("Select Surname + ' ' + FirstName As ChildsFullName, ChildrenGuid As ChildGuid, FamilyGuid From Children Where Visible = " & gblDBConnector.GetBool(True) & " Order By Surname, FirstName")

        ' One row per template session, so a day with two sessions has two rows.
        Dim dtTemplate As DataTable = gblDBConnector.GetDataTable("Select bt.ChildGuid, bt.DayOfWeekNo, s.Hours From BookingsTemplate As bt Inner Join Sessions As s On bt.SessionGuid = s.SessionsGuid")

        ' DayOfWeekNo runs 1 = Mon to 7 = Sun in the template.
        Dim dayColumns As String() = {"MonHours", "TueHours", "WedHours", "ThuHours", "FriHours", "SatHours", "SunHours"}
        For Each dayColumn In dayColumns
            dtListOfChildren.Columns.Add(dayColumn, GetType(Decimal))
        Next
        dtListOfChildren.Columns.Add("Comments", GetType(String))

        For Each drChild As DataRow In dtListOfChildren.Rows
            Dim childGuid As String = String.Format("{0}", drChild("ChildGuid"))
            For i = 0 To dayColumns.Length - 1
                ' Sums the hours of the child's sessions on day i + 1. For example, Monday
                ' sessions of 5 and 6 hours give MonHours 11; a day with no sessions gets DBNull
                ' and shows blank. Quotes in the guid are doubled to keep the filter valid.
                drChild(dayColumns(i)) = dtTemplate.Compute("Sum(Hours)", String.Format("DayOfWeekNo = {0} And ChildGuid = '{1}'", i + 1, childGuid.Replace("'", "''")))
            Next
            drChild("Comments") = ""
        Next
        ' Marks the filled rows unchanged, so the in-memory columns don't count as pending edits.
        dtListOfChildren.AcceptChanges()

        grdChildren.DataSource = dtListOfChildren
    End Sub

    Private Sub butSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles butSelectAll.Click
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
        'This routine ONLY Updates Bookings for the selected child/children
        If butUpdate.Text = "Close" Then
            Me.Close()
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

        ' Compared as text, like the checks and the week loop below.
        If txtFromWeek.Text > txtToWeek.Text Then
            MsgBox("The Ending week can not be less than the starting week")
            Exit Sub
        End If

        If txtFromWeek.Text < "1827" Then
            MsgBox("The Starting week can not be less than week 1827")
            Exit Sub
        End If

        ' Lists every week from From to To, both ends included; the same list is used for each
        ' child.
        Dim weeks As New List(Of String)
        Dim yw As String = txtFromWeek.Text
        While yw <= txtToWeek.Text
            weeks.Add(yw)
            yw = clsYearWeekDates.AddToYW(yw, 1)
        End While

        ' Captured once before the loop, so the bar's Maximum equals the number of selected
        ' children.
        Dim selectedRows = grdChildren.GetRows.Where(Function(r) r.Selected).ToList()

        butUpdate.Enabled = False
        lblProcessing.Visible = True
        lblProcessing.Text = "Processing . . ."
        ProgressBar1.Visible = True
        ProgressBar1.Minimum = 0
        ProgressBar1.Maximum = selectedRows.Count
        ProgressBar1.Value = 0
        Application.DoEvents()

        For Each row As GridEXRow In selectedRows
            ProgressBar1.Value += 1
            Dim drChild As DataRow = CType(row.DataRow, DataRowView).Row
            Dim childGuid As String = String.Format("{0}", drChild("ChildGuid"))

            lblProcessing.Text = "Processing  . . . " & String.Format("{0}", drChild("ChildsFullName"))
            Application.DoEvents()

            ' A failure for one child is caught and shown in its Comments cell, and the remaining
            ' children are still processed.
            Try
                ' A child without a template is left unchanged and marked "No Template".
                If Not mBookingManager.ChildHasBookingsTemplate(childGuid) Then
                    drChild("Comments") = "No Template"
                Else
                    mBookingManager.GenerateBookingsFromTemplate(childGuid, String.Format("{0}", drChild("FamilyGuid")), weeks.ToArray)
                    drChild("Comments") = "Updated"
                End If
            Catch ex As Exception
                drChild("Comments") = ex.Message
            End Try
        Next

        ' Refresh makes the grid show the Comments values written during the loop.
        grdChildren.Refresh()
        lblProcessing.Text = "Update Complete"
        butUpdate.Enabled = True
        butUpdate.Text = "Close"
    End Sub

    Private Sub txtFromWeek_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFromWeek.TextChanged
        If clsYearWeekDates.ValidateYearWeek(txtFromWeek.Text) Then
            ' Shown as day/month/year; an invalid week blanks the label.
            lblFromDate.Text = clsYearWeekDates.GetMondayDateFromYW(txtFromWeek.Text).ToString("dd/MM/yyyy")
        Else
            lblFromDate.Text = ""
        End If
    End Sub

    Private Sub txtToWeek_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtToWeek.TextChanged
        ' The label shows the Sunday ending the To week.
        If clsYearWeekDates.ValidateYearWeek(txtToWeek.Text) Then
            lblToDate.Text = clsYearWeekDates.GetMondayDateFromYW(txtToWeek.Text).AddDays(6).ToString("dd/MM/yyyy")
        Else
            lblToDate.Text = ""
        End If
    End Sub

End Class
