Imports System.Data.OleDb

''' <summary>
''' A week's bookings as the kiosk has them: one line per child and class, with each day's session
''' and the kiosk's sign-in and sign-out times (or Absent).
''' </summary>
Public Class frmWeeklyBookingsReport

    Private Sub frmWeeklyBookingsReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Date.Today)
    End Sub

    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            MsgBox("Not a Valid Week Number", , "Year Week Number")
            Return
        End If
        Dim bookings As New DataTable
        ' Only rows that match a child, a session (through EntryGuid) and that session's class are
        ' returned.
        Using da As New OleDbDataAdapter("Select cl.Name as ClassName, c.Surname & ', ' & c.FirstName as ChildName, t.ChildGuid, t.TransDate, t.SessionName,
                                                 Format(t.SignedTimeIn, 'hh:nn') as SignIn, Format(t.SignedTimeOut, 'hh:nn') as SignOut, t.Absent
                                          From ((AccountTransactions as t Inner Join Children as c On c.ChildrenGuid = t.ChildGuid)
                                                Inner Join Sessions as s On s.SessionsGuid = t.EntryGuid)
                                                Inner Join Classifications as cl On cl.ClassificationsGuid = s.ClassGuid
                                          Where t.EntryType = ? And t.YearWeek = ?
                                          Order By cl.Name, c.Surname, c.FirstName, t.TransDate", gblConnectionString)
            ' The parameters fill the "?" marks in order: entry type first, then year-week.
            da.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
            da.SelectCommand.Parameters.AddWithValue("@YearWeek", txtYearWeek.Text)
            da.Fill(bookings)
        End Using

        Dim monday = clsYearWeekDates.GetMondayDateFromYW(txtYearWeek.Text)
        Dim week As New DataTable
        ' Column 0 is Class, column 1 is Child, and columns 2 to 8 are Monday to Sunday, with
        ' headers such as "Mon 03/06".
        week.Columns.Add("Class")
        week.Columns.Add("Child")
        For d = 0 To 6
            week.Columns.Add(monday.AddDays(d).ToString("ddd dd/MM"))
        Next
        ' Grouping by class and child GUID gives a child booked in two classes two lines.
        For Each child In bookings.AsEnumerable().GroupBy(Function(r) $"{r("ClassName")}@{r("ChildGuid")}")
            Dim line = week.NewRow()
            line("Class") = child.First()("ClassName")
            line("Child") = child.First()("ChildName")
            For Each booking In child
                ' The day offset picks the column. For example, a Wednesday is 2 days after
                ' Monday, so it goes in column 2 + 2 = 4.
                Dim day = CInt((CDate(booking("TransDate")).Date - monday).TotalDays)
                ' Dates outside the seven days are skipped.
                If day < 0 OrElse day > 6 Then Continue For
                ' A cell reads like "AM 07:30-08:45", or "AM Absent" when the booking is marked
                ' absent.
                Dim text = $"{booking("SessionName")} " & If(BoolCheck(booking("Absent")), "Absent", $"{booking("SignIn")}-{booking("SignOut")}")
                ' New cells start as DBNull; a second session on the same day is appended after ";
                ' ".
                line(2 + day) = If(IsDBNull(line(2 + day)), text, $"{line(2 + day)}; {text}")
            Next
            week.Rows.Add(line)
        Next
        grdBookings.DataSource = week
        ' Children counts class-and-child lines, so a child in two classes counts twice; Bookings
        ' counts every fetched row, including any skipped above.
        lblTotals.Text = $"Children: {week.Rows.Count}   Bookings: {bookings.Rows.Count}"
    End Sub

End Class
