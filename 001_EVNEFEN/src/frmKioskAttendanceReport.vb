Imports System.Data.OleDb

''' <summary>
''' The kiosk attendance of one day: every child booked, with the times they were signed in and out
''' at the kiosk and who signed them (as the kiosk download wrote them into the bookings).
''' </summary>
Public Class frmKioskAttendanceReport

    ''' <summary>
    ''' Defaults the report to today, so Show lists today's bookings without a date being picked
    ''' first.
    ''' </summary>
    Private Sub frmKioskAttendanceReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dtpDate.Value = Date.Today
    End Sub

    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        Dim attendances As New DataTable
        ' Access SQL: each extra join needs its own parentheses, and the inner joins leave out any
        ' booking whose child, session or class row is gone. The ? markers are positional, so the
        ' parameters below must be added in the order EntryType, then TransDate.
        Using da As New OleDbDataAdapter("Select cl.Name as Class, c.Surname & ', ' & c.FirstName as Child, t.SessionName as Session,
                                                 Format(t.SignedTimeIn, 'hh:nn') as [Signed In], Format(t.SignedTimeOut, 'hh:nn') as [Signed Out],
                                                 t.SignInIdentifyName as [Signed In By], t.SignOutIdentifyName as [Signed Out By], t.Absent
                                          From ((AccountTransactions as t Inner Join Children as c On c.ChildrenGuid = t.ChildGuid)
                                                Inner Join Sessions as s On s.SessionsGuid = t.EntryGuid)
                                                Inner Join Classifications as cl On cl.ClassificationsGuid = s.ClassGuid
                                          Where t.EntryType = ? And t.TransDate = ?
                                          Order By cl.Name, c.Surname, c.FirstName", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
            ' Only the date part is passed, to match TransDate, which the kiosk download stores
            ' without a time.
            da.SelectCommand.Parameters.AddWithValue("@TransDate", dtpDate.Value.Date)
            da.Fill(attendances)
        End Using
        ' The grid shows the columns under the aliases given in the query.
        grdAttendances.DataSource = attendances
        Dim rows = attendances.AsEnumerable()
        ' Booked counts every row. Signed in and Signed out count the rows whose time column is
        ' not DBNull. Absent counts the rows where BoolCheck passes on the Absent column.
        lblTotals.Text = $"Booked: {attendances.Rows.Count}   Signed in: {rows.Count(Function(r) Not IsDBNull(r("Signed In")))}   Signed out: {rows.Count(Function(r) Not IsDBNull(r("Signed Out")))}   Absent: {rows.Count(Function(r) BoolCheck(r("Absent")))}"
    End Sub

End Class
