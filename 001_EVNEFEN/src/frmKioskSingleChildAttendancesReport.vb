Imports System.Data.OleDb

''' <summary>
''' One child's kiosk attendances between two dates: each booking with the times the child was
''' signed in and out and who signed (as the kiosk download wrote them into the bookings).
''' </summary>
Public Class frmKioskSingleChildAttendancesReport

    ''' <summary>
    ''' The combo shows ChildName and returns the child's GUID as SelectedValue; only visible
    ''' children are listed.
    ''' </summary>
    Private Sub frmKioskSingleChildAttendancesReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboChild.DisplayMember = "ChildName"
        cboChild.ValueMember = "ChildrenGuid"
        cboChild.DataSource = gblDBConnector.GetDataTable("Select ChildrenGuid, Surname & ', ' & FirstName as ChildName From Children Where Visible = true Order By Surname, FirstName")
        ' The default range is the last 28 days through today.
        dtpFrom.Value = Date.Today.AddDays(-28)
        dtpTo.Value = Date.Today
    End Sub

    Private Sub btnShow_Click(sender As Object, e As EventArgs) Handles btnShow.Click
        ' With no child selected (for example when the list is empty), nothing is queried.
        If cboChild.SelectedValue Is Nothing Then Return
        Dim attendances As New DataTable
        ' No joins: rows still show when the session record is gone, since SessionName is stored
        ' on the booking. Between includes both end dates. The four positional ? markers take the
        ' parameters in the order they are added below.
        Using da As New OleDbDataAdapter("Select t.TransDate as [Date], t.SessionName as Session,
                                                 Format(t.SignedTimeIn, 'hh:nn') as [Signed In], Format(t.SignedTimeOut, 'hh:nn') as [Signed Out],
                                                 t.SignInIdentifyName as [Signed In By], t.SignOutIdentifyName as [Signed Out By], t.Absent
                                          From AccountTransactions as t
                                          Where t.EntryType = ? And t.ChildGuid = ? And t.TransDate Between ? And ?
                                          Order By t.TransDate", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@EntryType", CInt(EntryTypes.Fees))
            ' The GUID is passed as text.
            da.SelectCommand.Parameters.AddWithValue("@ChildGuid", $"{cboChild.SelectedValue}")
            da.SelectCommand.Parameters.AddWithValue("@From", dtpFrom.Value.Date)
            ' Date parts only, so a To date of today still takes in bookings dated today.
            da.SelectCommand.Parameters.AddWithValue("@To", dtpTo.Value.Date)
            da.Fill(attendances)
        End Using
        grdAttendances.DataSource = attendances
        Dim rows = attendances.AsEnumerable()
        ' Attended counts the rows with a sign-in time; a row with only a sign-out time is not
        ' counted.
        lblTotals.Text = $"Booked: {attendances.Rows.Count}   Attended: {rows.Count(Function(r) Not IsDBNull(r("Signed In")))}   Absent: {rows.Count(Function(r) BoolCheck(r("Absent")))}"
    End Sub

End Class
