''' <summary>
''' Counts children by age band for a chosen reference week. Editing the week box validates it and
''' stores the week code plus its Monday and the date six days later in the form's fields; loading
''' the form sets a default week, which fills them. Recalculate reads distinct visible children with
''' fee-generated transactions that week, optionally narrowed by the three combo boxes, and tallies
''' each child's completed age at the week's end into the grid.
''' </summary>
Public Class frmNationalWorkforceCensus
    Dim SelectedYearWeek As String
    Dim SelectWeekStartDate As Date
    Dim SelectWeekEndingDate As Date

    Private Sub frmNationalWorkforceCensus_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtReferenceWeek.Text = "2119"
    End Sub
    Private Sub butRecalc_Click(sender As Object, e As EventArgs) Handles butRecalc.Click
        ' Clearing the rows first drops counts from an earlier run; the 13 fresh rows give one
        ' band per year 0 to 11 and a last band that holds ages 12 and above.
        DataGridView1.RowCount = 0
        DataGridView1.RowCount = 13
        Dim i As Integer
        Dim strSQL As String
        Dim Filter As String
        Dim Tbl As DataTable
        For i = 0 To 12
            DataGridView1.Rows(i).Cells(0).Value = (i & " - " & i + 1)
        Next
        DataGridView1.Rows(12).Cells(0).Value = "12 and Over"
        Filter = ""
        If Trim(cmbIndigenous.Text) > "" Then
            Filter = String.Format(" and IndigenousStatus = '{0}'", Replace(cmbIndigenous.Text, "'", "''"))
        End If
        If Trim(cmbDisabilities.Text) = "Yes" Then
            Filter &= " and Disabilities = 'Yes'"
        End If
        If Trim(cmbNonEnglish.Text) = "Yes" Then
            Filter &= " and NonEnglishBackground = 'Yes'"
        End If
        strSQL = String.Format(" Select DISTINCT Children.DOB, Children.ChildrenGuid, Children.IndigenousStatus, Children.Disabilities, Children.NonEnglishBackground  
                         From   AccountTransactions INNER Join Children On AccountTransactions.ChildGUID = Children.ChildrenGUID
                         Where  AccountTransactions.YearWeek = '{0}' And FeeGenerated = True and Children.Visible = True {1} Order by Children.DOB ", Replace(SelectedYearWeek, "'", "''"), Filter)
        Tbl = gblDBConnector.GetDataTable(strSQL)
        Dim Row As Object
        Dim iAge As Integer
        For Each Row In Tbl.Rows
            If IsDate(Row.item("DOB")) Then
                ' Counts whole months, less one if the birth day-of-month has not yet been
                ' reached. For example, DOB 20 June 2015 and week ending 15 June 2021 gives 72
                ' months, then 71, so age 5 goes to row 5.
                Dim iMonths As Long = DateDiff(DateInterval.Month, Row.item("DOB"), SelectWeekEndingDate)
                If CDate(Row.item("DOB")).Day > SelectWeekEndingDate.Day Then iMonths -= 1
                iAge = Fix(iMonths / 12)
            Else
                Continue For
            End If
            If iAge > 12 Then
                DataGridView1.Rows(12).Cells(1).Value += 1
            Else
                DataGridView1.Rows(iAge).Cells(1).Value += 1
            End If
        Next
    End Sub

    Private Sub txtReferenceWeek_TextChanged(sender As Object, e As EventArgs) Handles txtReferenceWeek.TextChanged
        ' An invalid week clears the date label but keeps the previous selection. The message box
        ' appears only when the text changes while the box lacks focus.
        If Not clsYearWeekDates.ValidateYearWeek(txtReferenceWeek.Text) Then
            If Not txtReferenceWeek.Focused Then
                MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            End If
            lblDisplayDates.Text = ""
            Exit Sub
        End If
        SelectedYearWeek = txtReferenceWeek.Text
        SelectWeekStartDate = GetMondayDateFromYW(SelectedYearWeek)
        SelectWeekEndingDate = DateAdd(DateInterval.Day, 6, SelectWeekStartDate)
        lblDisplayDates.Text = SelectWeekStartDate & " - " & SelectWeekEndingDate

    End Sub

End Class
