Imports System.Data.OleDb

''' <summary>
''' The pre-CCS (CCMS) account of one child, week by week, from the weekly summaries in
''' CCBSummary. A week's sessions open in frmDataEntryWeek, its surcharges in
''' frmDataEntrySurcharges, its receipts in frmDataEntryReceiptsViewer and the family statement in
''' frmDataEntryPrintOptions.
''' </summary>
Public Class frmDataEntry

    ''' <summary>
    ''' Number of weeks each page asks GetDataEntryPageYW for, so the grid holds up to ten week
    ''' rows.
    ''' </summary>
    Private Const NumberOfWeeksDisplayed As Integer = 10

    Private mDataGenerator As New DataEntryGenerator
    ''' <summary>
    ''' Page offset handed to GetDataEntryPageYW together with the centre's current week. Previous
    ''' and Next move it by one, and the form opens on page 0.
    ''' </summary>
    Private mPageNo As Integer = 0
    Private mChildren As DataTable

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Only visible children are offered. ChildName is built in SQL as "Surname, FirstName",
        ' and FamilyID is carried along so SelectedFamilyID can read it from the bound row.
        mChildren = gblDBConnector.GetDataTable("Select ID, FamilyID, Surname + ', ' + FirstName as ChildName From Children Where Visible = True Order By Surname, FirstName")
        cmbChild.DisplayMember = "ChildName"
        cmbChild.ValueMember = "ID"
        cmbChild.DataSource = mChildren
        RefreshWeeks()
    End Sub

    Private ReadOnly Property SelectedChildID As Integer
        Get
            ' The rest of the form treats 0 as no child selected.
            Return NumCheck(cmbChild.SelectedValue)
        End Get
    End Property

    Private ReadOnly Property SelectedFamilyID As Integer
        Get
            Dim row = TryCast(cmbChild.SelectedItem, DataRowView)
            ' With no bound row this gives 0, which blanks the family name and stops Print.
            Return If(row Is Nothing, 0, NumCheck(row("FamilyID")))
        End Get
    End Property

    Private ReadOnly Property SelectedYearWeek As String
        Get
            ' With no current grid row, the dialogs open on the centre's current week.
            If grdWeeks.CurrentRow IsNot Nothing Then Return $"{grdWeeks.CurrentRow.Cells("YearWeek").Value}"
            Return clsCentreDetails.CentreYearWeek
        End Get
    End Property

    ''' <summary>
    ''' One row per week of the page, with the week's CCBSummary figures where the week has them.
    ''' </summary>
    Public Sub RefreshWeeks()
        ' The family name is refreshed first, so it updates even when the grid is then cleared.
        txtFamilyName.Text = If(SelectedFamilyID = 0, "", $"{gblDBConnector.GetSQLValue("Select GuardiansSurname + ' ' + GuardiansFirstName From Families Where ID = " & SelectedFamilyID)}")
        ' Without a centre week or a child there is nothing to page from, so the grid is emptied
        ' rather than left showing the previous child.
        If String.IsNullOrEmpty(clsCentreDetails.CentreYearWeek) OrElse SelectedChildID = 0 Then
            grdWeeks.DataSource = Nothing
            Exit Sub
        End If
        Dim page As DataEntryPage = mDataGenerator.GetDataEntryPageYW(clsCentreDetails.CentreYearWeek, mPageNo, NumberOfWeeksDisplayed)
        ' The page's EndWeek is exclusive, since the query and the loop both stop before it, so
        ' the label shows the week before it as the last.
        lblWeeks.Text = $"Weeks {page.StartWeek} - {clsYearWeekDates.AddToYW(page.EndWeek, -1)}"
        Dim summary As New DataTable
        ' Reads only this child's stored summaries for the page, ordered by week; weeks with no
        ' stored row are filled in by the loop below.
        Using da As New OleDbDataAdapter("Select * From CCBSummary Where ChildID = ? And YearWeek >= ? And YearWeek < ? Order By YearWeek", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@ChildID", SelectedChildID)
            da.SelectCommand.Parameters.AddWithValue("@StartWeek", page.StartWeek)
            da.SelectCommand.Parameters.AddWithValue("@EndWeek", page.EndWeek)
            da.Fill(summary)
        End Using
        ' Clone copies the summary columns without rows, so every CCBSummary column appears in the
        ' grid even for weeks that have no summary.
        Dim weeks As DataTable = summary.Clone()
        ' The grid finds its columns by the exact name.
        If weeks.Columns.Contains("YearWeek") Then weeks.Columns("YearWeek").ColumnName = "YearWeek" Else weeks.Columns.Add("YearWeek", GetType(String))
        ' Each SetOrdinal(0) pushes a column to the front; placing YearWeek second leaves it first
        ' and WeekEnding second.
        weeks.Columns.Add("WeekEnding", GetType(Date)).SetOrdinal(0)
        weeks.Columns("YearWeek").SetOrdinal(0)
        Dim yw As String = page.StartWeek
        ' Every week from StartWeek to the one before EndWeek gets a row, stored or not. Year-week
        ' text is compared as strings, and an empty yw ends the loop.
        Do While yw <> "" AndAlso yw < page.EndWeek
            Dim row As DataRow = weeks.NewRow()
            ' At most one summary row is used per week; a week without one keeps its summary
            ' columns empty.
            Dim stored = summary.Select($"YearWeek = '{yw}'").FirstOrDefault()
            If stored IsNot Nothing Then
                For Each column As DataColumn In summary.Columns
                    row(column.ColumnName) = stored(column)
                Next
            End If
            row("YearWeek") = yw
            ' The week ending is the Sunday, six days after the week's Monday.
            row("WeekEnding") = clsYearWeekDates.GetMondayDateFromYW(yw).AddDays(6)
            weeks.Rows.Add(row)
            yw = DataEntryGenerator.GetNextYearWeek(yw)
        Loop
        grdWeeks.DataSource = weeks
    End Sub

    Private Sub cmbChild_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChild.SelectedIndexChanged
        ' Ignores selection changes raised before OnLoad has read the children.
        If mChildren Is Nothing Then Exit Sub
        RefreshWeeks()
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        ' The page moves first, and the grid is then rebuilt from the new offset.
        mPageNo -= 1
        RefreshWeeks()
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        mPageNo += 1
        RefreshWeeks()
    End Sub

    Private Sub btnSessions_Click(sender As Object, e As EventArgs) Handles btnSessions.Click
        If SelectedChildID = 0 Then Exit Sub
        ' Sessions always open as long day care. The grid is rebuilt afterwards so that saved
        ' changes show in the weekly figures.
        Using frm As New frmDataEntryWeek(SelectedChildID, SelectedYearWeek, TypeOfCare.LongDayCare)
            frm.ShowDialog(Me)
        End Using
        RefreshWeeks()
    End Sub

    Private Sub grdWeeks_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdWeeks.CellDoubleClick
        ' Header clicks arrive with a row index of -1 and open nothing. A cell double click has
        ' already made its row current, so the sessions dialog opens on that week.
        If e.RowIndex < 0 Then Exit Sub
        btnSessions_Click(sender, e)
    End Sub

    Private Sub btnSurcharges_Click(sender As Object, e As EventArgs) Handles btnSurcharges.Click
        If SelectedChildID = 0 Then Exit Sub
        ' Surcharges and receipts work like Sessions: the dialog is modal, and the weeks are
        ' re-read when it closes.
        Using frm As New frmDataEntrySurcharges(SelectedChildID, SelectedFamilyID, SelectedYearWeek)
            frm.ShowDialog(Me)
        End Using
        RefreshWeeks()
    End Sub

    Private Sub btnReceipts_Click(sender As Object, e As EventArgs) Handles btnReceipts.Click
        If SelectedChildID = 0 Then Exit Sub
        Using frm As New frmDataEntryReceiptsViewer(SelectedChildID, SelectedYearWeek, SelectedFamilyID, 0, 0)
            frm.ShowDialog(Me)
        End Using
        RefreshWeeks()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' The statement is per family, so it needs a family rather than a child.
        If SelectedFamilyID = 0 Then Exit Sub
        Using frm As New frmDataEntryPrintOptions With {.SingleFamilyID = SelectedFamilyID}
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
