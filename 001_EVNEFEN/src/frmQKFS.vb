''' <summary>
''' Reports, for each year-week and class, how many children attended fee-generating preschool
''' sessions and the total of their signed hours. Load sets the week range from the centre's current
''' week back through clsYearWeekDates.AddToYW with an offset of -4, and fills the class,
''' health-care-card and indigenous filter lists. Calculate builds the two filter fields, runs an
''' aggregate query and fills the grid, storing each row's class guid in its Tag. Clicking a row's
''' Details cell reuses those stored filters and that guid to load per-child attendance for the week
''' into the details form. Details therefore reflects the filters as of the last Calculate, not the
''' current combo selections.
''' </summary>
Public Class frmQKFS
    Dim IndigenousStatus As String = ""
    Dim HealthCareCardFilter As String = ""

    Private Sub frmQKFS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.txtFromWeek.Text = clsYearWeekDates.AddToYW(clsCentreDetails.CentreYearWeek, -4)
        Me.txtToWeek.Text = clsCentreDetails.CentreYearWeek
        Me.DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomCenter

        Dim dtClasses As DataTable = gblDBconnector.GetDataTable("Select ClassificationsGuid as ClassGuid, Name From Classifications Where TypeID = 1 and Visible = True Order by Name")
        ' The "All Classes" row gets a random guid only so the ValueMember column has a value.
        ' Calculate tests the display text, so this guid never reaches a query.
        Dim dr As DataRow = dtClasses.NewRow()
        dr("ClassGuid") = Guid.NewGuid.ToString
        dr("Name") = "All Classes"
        dtClasses.Rows.InsertAt(dr, 0)
        Me.cmbClasses.DataSource = dtClasses
        Me.cmbClasses.DisplayMember = "Name"
        Me.cmbClasses.ValueMember = "ClassGuid"

        Me.cmbHealthCareCard.Items.Add("All Children")
        Me.cmbHealthCareCard.Items.Add("Health Care Card Holders")
        Me.cmbHealthCareCard.SelectedIndex = 0

        Me.cmbIndigenous.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Serves both week boxes, choosing the label by sender name. The range test is a string
    ''' comparison, so "2310" fails it. A four-character value outside the range leaves its label
    ''' unchanged rather than clearing it.
    ''' </summary>
    Private Sub txtFromWeek_TextChanged(sender As Object, e As EventArgs)
        Dim WeekNo As String = sender.Text.ToString
        If WeekNo.Trim.Length = 4 Then
            If WeekNo > "0801" And WeekNo < "2252" Then
                Select Case sender.name
                    Case "txtFromWeek"
                        lblDisplayFrom.Text = GetMondayDateFromYW(WeekNo)
                    Case "txtToWeek"
                        ' The end label shows the Sunday, six days after the week's Monday.
                        lblDisplayTo.Text = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(WeekNo))
                End Select
            End If

        Else
            Select Case sender.name
                Case "txtFromWeek"
                    lblDisplayFrom.Text = ""
                Case "txtToWeek"
                    lblDisplayTo.Text = ""
            End Select
        End If
    End Sub

    Private Sub butCalculate_Click(sender As Object, e As EventArgs) Handles butCalculate.Click


        ' Quotes are doubled because the week values are placed directly inside quoted SQL
        ' literals.
        Dim FromWeekNo As String = Me.txtFromWeek.Text.Replace("'", "''")
        Dim ToWeekNo As String = Me.txtToWeek.Text.Replace("'", "''")

        Dim ClassFilter As String = ""
        If Trim(Me.cmbClasses.Text) <> "All Classes" Then
            ClassFilter = String.Format(" and ClassGuid = '{0}'", Me.cmbClasses.SelectedValue)
        End If

        Me.HealthCareCardFilter = ""
        Dim Family As String = ""
        Dim Family2 As String = ""
        ' The value HealthCareNo > '' keeps only non-empty card numbers. Family adds HealthCareNo
        ' to the inner select and Family2 adds it to the inner grouping, so the two must be set
        ' together.
        If Trim(Me.cmbHealthCareCard.Text()) <> "All Children" Then
            Me.HealthCareCardFilter = " and HealthCareNo > '' "
            Family = ", Families.HealthCareNo "
            Family2 = " , Families.HealthCareNo "
        End If

        Me.IndigenousStatus = ""

        If Me.cmbIndigenous.Text <> "All Children" Then
            Me.IndigenousStatus = String.Format(" and IndigenousStatus = '{0}'", Me.cmbIndigenous.Text)
        End If

        ' The inner query gives one row per child, week and class. Each transaction's hours are
        ' (out - in) * 24, rounded to two places and capped at PreSchoolHours: 9:00 to 15:30 gives
        ' 6.5, and with PreSchoolHours at 6 it counts as 6. Absent transactions or ones missing a
        ' time yield Null, which Sum skips. The outer query then counts children and totals hours
        ' per week and class.
        Dim SQler As String = String.Format(" Select t.YearWeek, Count(*) As NumberOfChildren, Sum(t.SignedHours) as SignedHours, t.NameofClass, t.ClassGuid           
        from(
		select distinct YearWeek, ChildGuid, Sum(IIf(act.Absent = True, Null, IIf(act.SignedTimeIn is null Or act.SignedTimeOut is null, Null, IIF(Round((act.SignedTimeOut - act.SignedTimeIn) * 24, 2) > act.PreSchoolHours,act.PreSchoolHours, Round((act.SignedTimeOut - act.SignedTimeIn) * 24, 2)  )  ))) as SignedHours, Classifications.Name as NameofClass, Classifications.ClassificationsGuid as ClassGuid {0} 
        From Children Inner Join ( ((AccountTransactions As act Inner Join Sessions on act.EntryGuid = Sessions.SessionsGuid) Inner Join Classifications on Sessions.ClassGuid = Classifications.ClassificationsGuid) Inner Join Families on act.FamilyGuid = Families.FamilyGuid ) On Children.ChildrenGUID = act.ChildGUID  
        Where EntryType = 2 {1}  {2} {3}
		And PreSchoolHours > 0 
		And FeeGenerated = -1 
		And yearweek BETWEEN '{4}' and '{5}' 
	    group by YearWeek, ChildGuid, Classifications.Name, Classifications.ClassificationsGuid {6} 
        ) as t
        GROUP BY YearWeek, NameofClass, ClassGuid {7} ", Family, ClassFilter, Me.HealthCareCardFilter, Me.IndigenousStatus, FromWeekNo, ToWeekNo, Family2, "")

        Dim dt As DataTable = gblDBconnector.GetDataTable(SQler)


        ' Clears the grid so repeated calculations do not append to earlier results.
        Me.DataGridView1.Rows.Clear()

        Dim dr As Object
        For Each dr In dt.Rows

            Dim RowIndex As Integer = Me.DataGridView1.Rows.Add(New Object() {dr.item("yearweek"), dr.item("NumberOfChildren"), dr.item("SignedHours"), dr.item("NameofClass"), "Details"})
            ' The class guid travels in the row's Tag because no visible column holds it.
            Me.DataGridView1.Rows(RowIndex).Tag = dr.item("ClassGuid")

        Next

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        ' Column 4 holds the "Details" value added in the fifth position of each row.
        If e.ColumnIndex = 4 Then
            Dim WeekSelected = DataGridView1.Rows(e.RowIndex).Cells(0).Value.ToString

            ' Uses the same capped-hours formula per transaction, without summing. The class is
            ' matched through a Sessions subquery on the guid stored in the row's Tag.
            Dim SQL As String = String.Format("SELECT TransDate, Surname + ' ' + Firstname as ChildsName, IIf(SignedTimeIn is null  Or SignedTimeOut is null, Null, IIF(Round((SignedTimeOut - SignedTimeIn) * 24, 2) > PreSchoolHours, PreSchoolHours, Round((SignedTimeOut - SignedTimeIn) * 24, 2))) as  ActualAttendance, Absent, IndigenousStatus, HealthCareNo 
                              From  (Children INNER JOIN AccountTransactions ON Children.ChildrenGUID = AccountTransactions.ChildGUID) INNER JOIN Families ON AccountTransactions.FamilyGUID = Families.FamilyGUID  
                              Where  EntryType = 2 and PreSchoolHours > 0 and FeeGenerated = True  and yearweek = '{0}' {1} {2} and AccountTransactions.EntryGuid IN (Select SessionsGuid From Sessions Where ClassGuid = '{3}')
                              Order BY Surname, Firstname, Transdate", WeekSelected, Me.IndigenousStatus, Me.HealthCareCardFilter, DataGridView1.Rows(e.RowIndex).Tag)

            Dim dt As DataTable = gblDBconnector.GetDataTable(SQL)

            ' Sets data and week on the form's default instance before showing it.
            frmQKFSDetails.AttendanceData = dt
            frmQKFSDetails.SelectedWeek = WeekSelected
            frmQKFSDetails.MdiParent = Me.MdiParent
            frmQKFSDetails.Show()

        End If
    End Sub
End Class
