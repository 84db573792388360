''' <summary>
''' Selection screen for the birthday list: all children, or the children booked in a week by the
''' classes picked or by age group, ordered by name or age, optionally only those whose birthday
''' falls in that week. BirthdayListReport builds the report, or exports the list to Excel.
''' </summary>
Public Class FrmBirthdayListSelection

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Dim dtClasses As DataTable = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & CInt(TypeOfClassification.ClassType) & " order by Name")
        dtClasses.TableName = "Class"
        lbClasses.DataSource = dtClasses
        lbClasses.DisplayMember = "Name"
        txtWeekNo.Text = clsCentreDetails.CentreYearWeek
    End Sub

    Private Sub txtWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged
        lblWeekEndingDate.Text = ""
        If clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
            Dim MondaysDate As Date = clsYearWeekDates.GetMondayDateFromYW(txtWeekNo.Text)
            lblWeekEndingDate.Text = MondaysDate & " - " & DateAdd(DateInterval.Day, 6, MondaysDate)
        End If
    End Sub

    ''' <summary>
    ''' The report for the choices made; Nothing (after a message) when a week is needed and the
    ''' one entered is not valid. The all-children list reads no bookings, so it takes a week only
    ''' for the birthdays of the week.
    ''' </summary>
    Private Function MakeReport() As BirthdayListReport
        If (Not rdoAllChildren.Checked OrElse chkBirthdayWithinWeek.Checked) AndAlso Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
            MsgBox("Hey - Dont forget to enter a valid week number.", , "Week Number 1st")
            Return Nothing
        End If
        Dim report As New BirthdayListReport With {
            .PrintAllChildren = rdoAllChildren.Checked,
            .PrintByClass = rdoByClass.Checked,
            .PrintByAgeGroup = rdoByAgeGroup.Checked,
            .SelectedWeekNo = If(rdoAllChildren.Checked AndAlso Not chkBirthdayWithinWeek.Checked, Nothing, txtWeekNo.Text),
            .ChildBirthdayWithinWeek = chkBirthdayWithinWeek.Checked,
            .OrderBy = If(rdoOrderByAge.Checked, ReportOrderByEnum.Age, ReportOrderByEnum.Name),
            .PageBreak = chkPageBreak.Checked,
            .ActiveOnly = True}
        If rdoByClass.Checked Then
            For Each ClassRow As DataRowView In lbClasses.SelectedItems
                report.SelectedClasses.Add(ClassRow("ClassificationsGUID").ToString)
            Next
        End If
        Return report
    End Function

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim report As BirthdayListReport = MakeReport()
        If report Is Nothing Then Exit Sub
        report.CreateReport()
        ' CreateReport leaves no report when there are no age groups set up.
        If report.Rpt Is Nothing Then Exit Sub
        Dim viewer As New frmReportsViewer(report.Rpt, "Birthday List")
        viewer.ShowDialog()
        viewer.Dispose()
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        Dim report As BirthdayListReport = MakeReport()
        If report Is Nothing Then Exit Sub
        report.CreateReport(True)
    End Sub

    Private Sub rdoAllChildren_CheckedChanged(sender As Object, e As EventArgs) Handles rdoAllChildren.CheckedChanged, rdoByClass.CheckedChanged, rdoByAgeGroup.CheckedChanged
        ' Only the by-class list reads the classes picked.
        lbClasses.Enabled = rdoByClass.Checked
        butSelectAll.Enabled = rdoByClass.Checked
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        ' The caption is the toggle state: "All" selects every class, "Clear" deselects them.
        Dim SelectAll As Boolean = butSelectAll.Text = "All"
        For i As Integer = 0 To lbClasses.Items.Count - 1
            lbClasses.SetSelected(i, SelectAll)
        Next
        butSelectAll.Text = If(SelectAll, "Clear", "All")
    End Sub
End Class
