''' <summary>
''' The CCS family statement with one line per child per week (the totals of the detailed
''' statement's lines of that week) after each child's opening balance.
''' </summary>
Public Class CCSStatementMakerSummary
    Inherits CCSStatementMaker

    ''' <summary>
    ''' Calls the base to build the detailed statement, then rewrites its lines so that each child's
    ''' run of lines in one week becomes a single line. For example, two lines in one week with
    ''' Hours 5 and 3 and Fees 40 and 24 become one line with Hours 8 and Fees 64, carrying the
    ''' second line's balances.
    ''' </summary>
    Public Overrides Sub GetFamilyDataReport(FamilyIds As Dictionary(Of Guid, String), startWeek As String, endWeek As String, Optional ByVal progressUpdate As Action(Of String, Integer) = Nothing)
        ' Must run first, because it fills ReportData.dtTransactionDetails, which this method
        ' reads and then replaces.
        MyBase.GetFamilyDataReport(FamilyIds, startWeek, endWeek, progressUpdate)

        Dim details As DataTable = ReportData.dtTransactionDetails
        Dim lines As List(Of DataRow) = details.Rows.Cast(Of DataRow)().ToList()
        ' Clone copies only the schema, so the summary rows can take the detail rows' ItemArray
        ' unchanged.
        Dim summary As DataTable = details.Clone()
        Dim weekRow As DataRow = Nothing
        Dim weekKey As String = Nothing
        For Each line In lines
            Dim isOpening As Boolean = $"{line("Description")}" = "Opening Balance"
            ' A new line starts whenever the family, child or year-week changes. This works only
            ' if the base returns each child's lines grouped and in date order; otherwise one week
            ' could produce two lines.
            Dim key As String = $"{line("InvoiceTo")}|{line("ChildsName")}|" &
                                If(isOpening, "OB", clsYearWeekDates.GetYWFromDate(DateCheck(line("TransDate"))))
            ' An opening balance always gets its own row, even when its key repeats.
            If isOpening OrElse key <> weekKey Then
                weekRow = summary.Rows.Add(line.ItemArray)
                weekKey = key
                If Not isOpening Then
                    ' The week's line is dated Monday plus 6, which is the Sunday that ends the
                    ' week.
                    weekRow("TransDate") = clsYearWeekDates.GetMondayDateFromDate(DateCheck(line("TransDate"))).AddDays(6).ToShortDateString
                    weekRow("Description") = "Week " & clsYearWeekDates.GetYWFromDate(DateCheck(line("TransDate")))
                    ' Absent describes a single booking, so it is cleared on the combined line.
                    weekRow("Absent") = ""
                End If
            Else
                For Each total In {"Hours", "Fees", "Payments", "FeeRelief"}
                    weekRow(total) = DecCheck(weekRow(total)) + DecCheck(line(total))
                Next
                ' The balances are copied from the latest line rather than summed, so the week's
                ' line shows them as they stand after its last line.
                weekRow("Balance") = line("Balance")
                weekRow("FamilyBalance") = line("FamilyBalance")
            End If
        Next

        ' The same table object is refilled, so anything holding ReportData.dtTransactionDetails
        ' sees the summary.
        details.Clear()
        For Each row As DataRow In summary.Rows
            details.Rows.Add(row.ItemArray)
        Next
    End Sub

End Class
