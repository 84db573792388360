Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports EVNEFEN.clsCentreDetails

''' <summary>
''' ECEC online survey answers: for each day from the first week's Monday to the last week's Sunday,
''' how many children were booked, how many of them attended and how many were absent, and from how
''' many families (the children's fee-generated bookings in AccountTransactions).
''' </summary>
Public Class frmECECSurvey
    ''' <summary>
    ''' Holds the days from the last Display. Print reports from this table, which is why Print is
    ''' enabled only after Display.
    ''' </summary>
    Dim dtDays As DataTable

    Private Sub frmECECSurvey_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' There is nothing to print until Display has run.
        butPrint.Enabled = False
        ' Both weeks start at the centre's current week.
        txtFromWeekNo.Text = CentreYearWeek
        txtToWeekNo.Text = CentreYearWeek
    End Sub

    Private Sub txtFromWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtFromWeekNo.TextChanged, txtToWeekNo.TextChanged
        ' Each label shows a date only when its week is valid: From shows the Monday, and To shows
        ' the Sunday six days after its Monday.
        lblFromDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtFromWeekNo.Text), CStr(clsYearWeekDates.GetMondayDateFromYW(txtFromWeekNo.Text)), "")
        lblToDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtToWeekNo.Text), CStr(clsYearWeekDates.GetMondayDateFromYW(txtToWeekNo.Text).AddDays(6)), "")
        ' Print works on the days Display showed.
        butPrint.Enabled = False
    End Sub

    Private Sub butDisplay_Click(sender As Object, e As EventArgs) Handles butDisplay.Click
        ' Weeks are compared as text, so a From week after the To week is refused, as is either
        ' week being invalid.
        If Not clsYearWeekDates.ValidateYearWeek(txtFromWeekNo.Text) OrElse Not clsYearWeekDates.ValidateYearWeek(txtToWeekNo.Text) OrElse txtFromWeekNo.Text > txtToWeekNo.Text Then
            MsgBox("Please check Starting  - Ending Weeks", , "Sorry")
            Exit Sub
        End If

        Dim dtBookings As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            ' Only rows with EntryType 2 and FeeGenerated set are counted, and the join supplies
            ' each child's family.
            Using da As New OleDbDataAdapter(" Select AccountTransactions.TransDate, AccountTransactions.ChildGUID, AccountTransactions.Absent, Children.FamilyGuid " &
                                             " From AccountTransactions Inner Join Children On AccountTransactions.ChildGUID = Children.ChildrenGUID " &
                                             " Where AccountTransactions.YearWeek Between ? And ? And AccountTransactions.EntryType = 2 And AccountTransactions.FeeGenerated = True ", cn)
                da.SelectCommand.Parameters.AddWithValue("@p0", txtFromWeekNo.Text)
                da.SelectCommand.Parameters.AddWithValue("@p1", txtToWeekNo.Text)
                da.Fill(dtBookings)
            End Using
        End Using

        dtDays = New DataTable("ECECSurvey")
        dtDays.Columns.Add("CareDate", GetType(Date))
        dtDays.Columns.Add("ChildrenBooked", GetType(Integer))
        dtDays.Columns.Add("ChildrenAttended", GetType(Integer))
        dtDays.Columns.Add("ChildrenAbsent", GetType(Integer))
        dtDays.Columns.Add("Families", GetType(Integer))

        ' One line for each day of the range that has bookings; a child with two sessions in a day is
        ' one child, and attended if present at any of them.
        Dim CareDate As Date = clsYearWeekDates.GetMondayDateFromYW(txtFromWeekNo.Text)
        Dim LastDate As Date = clsYearWeekDates.GetMondayDateFromYW(txtToWeekNo.Text).AddDays(6)
        ' Every booking row is checked against every day, so the work grows with the number of
        ' days times the number of bookings.
        Do While CareDate <= LastDate
            Dim Booked As New HashSet(Of String), Attended As New HashSet(Of String), Families As New HashSet(Of String)
            For Each row As DataRow In dtBookings.Rows
                ' Only the date part is compared, so a booking at any time of day counts for that
                ' day.
                If CDate(row("TransDate")).Date = CareDate Then
                    Booked.Add(row("ChildGUID").ToString)
                    Families.Add(row("FamilyGuid").ToString)
                    ' For example, a child with an absent morning row and a present afternoon row
                    ' is booked once and attended once, giving 0 absent. With both rows absent,
                    ' the child is booked 1, attended 0 and absent 1.
                    If Not CBool(row("Absent")) Then Attended.Add(row("ChildGUID").ToString)
                End If
            Next
            ' Absent is derived as booked minus attended and is never counted directly.
            If Booked.Count > 0 Then dtDays.Rows.Add(CareDate, Booked.Count, Attended.Count, Booked.Count - Attended.Count, Families.Count)
            CareDate = CareDate.AddDays(1)
        Loop

        grdDays.DataSource = dtDays
        butPrint.Enabled = True
    End Sub

    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click
        Dim ds As New DataSet
        ' A copy goes into a DataSet for the report, and dtDays stays bound to the grid.
        ds.Tables.Add(dtDays.Copy())

        Dim rpt As ReportDocument = New crtECECSurvey
        rpt.SetDataSource(ds)
        ' Formula text is a Crystal string literal in single quotes, so any quote in the centre
        ' name is doubled.
        rpt.DataDefinition.FormulaFields("CentreName").Text = "'" & CentreName.Replace("'", "''") & "'"
        rpt.DataDefinition.FormulaFields("ProviderCRN").Text = "'" & CCSProviderId & "'"
        rpt.DataDefinition.FormulaFields("ServiceCRN").Text = "'" & CCSServiceID & "'"
        ' The range comes from the labels, which show the Monday of the From week and the Sunday
        ' of the To week.
        rpt.DataDefinition.FormulaFields("PrintRange").Text = String.Format("'From {0}  -  To {1} '", lblFromDate.Text, lblToDate.Text)

        Dim vwr As New frmReportsViewer(rpt, "ECEC Online Survey Answers")
        vwr.ShowDialog()
        ' The viewer is disposed once the modal dialog closes.
        vwr.Dispose()
    End Sub
End Class
