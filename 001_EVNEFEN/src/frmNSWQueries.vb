' Lets the user pick a range of year-week numbers, turns them into a first and last date, and on
' request runs five child queries over that range, each bound to its own grid with a count in a
' matching text box. The two date labels are the shared state: the TextChanged handlers fill them,
' and four of the queries read them back, so a week must validate before its label holds a date.
' The CCS query reads the year-week text boxes directly instead. All five grids sit at the same
' position, and the five show buttons choose which one is visible.
Imports EVNEFEN.clsYearWeekDates
Public Class frmNSWQueries
    ''' <summary>
    ''' Set only during Load to seed the text boxes. Later edits live in the text boxes and labels,
    ''' not in these fields.
    ''' </summary>
    Dim StartWeek As String
    Dim EndWeek As String
    Private Sub frmNSWQueries_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        GridEX1.Visible = False
        GridEX2.Visible = False
        GridEX3.Visible = False
        GridEX4.Visible = False
        GridEX5.Visible = False

        ' The grids overlap at one spot, so only the one made visible by a show button can be
        ' seen.
        GridEX1.Top = 90
        GridEX2.Top = 90
        GridEX3.Top = 90
        GridEX4.Top = 90
        GridEX5.Top = 90

        ' Defaults to the week before the centre's current week. The test is an ordinal string
        ' comparison, so any value that sorts below "1827" is raised to it, for example "1752".
        StartWeek = GetPreviousYW(clsCentreDetails.CentreYearWeek)
        If StartWeek < "1827" Then StartWeek = "1827"
        EndWeek = StartWeek
        ' Assigning Text fires the TextChanged handlers, which already fill the labels. The next
        ' two lines then overwrite those labels with the same dates.
        txtStartYW.Text = StartWeek
        txtEndYW.Text = EndWeek
        lblStartDate.Text = GetMondayDateFromYW(StartWeek)
        ' The end label holds the Monday plus six days, so a range of one week runs from that
        ' Monday to the following Sunday.
        lblEndDate.Text = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(EndWeek))
    End Sub

    Private Sub txtStartYW_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtStartYW.TextChanged
        ' TextChanged fires on every keystroke, so a partly typed week clears the label the queries
        ' read; the message shows only when the box is not being typed in.
        If Not clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
            If Not txtStartYW.Focused Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
            End If
            lblStartDate.Text = ""
            Exit Sub
        End If
        ' The label gets the checked Monday date. The queries later read this label, not the week
        ' text.
        lblStartDate.Text = DateCheck(GetMondayDateFromYW(txtStartYW.Text))

    End Sub

    Private Sub txtEndYW_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtEndYW.TextChanged
        If Not clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) Then
            If Not txtEndYW.Focused Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
            End If
            lblEndDate.Text = ""
            Exit Sub
        End If
        ' As for the start week, except the label stores the last day of the week, so the Between
        ' filters include that whole week.
        lblEndDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtEndYW.Text)))
    End Sub

    Private Sub butProcess_Click(sender As System.Object, e As System.EventArgs) Handles butProcess.Click

        'total Children with an age of 5 year more than enrolment

        Dim CurDate As DateTime = Today
        ' Today minus five years, so a child qualifies if they are at least five today, not at the
        ' time of the transaction. A child whose fifth birthday is today is included.
        Dim My5YearDate As DateTime = CurDate.AddYears(-5)

        ' Joins children to their EntryType 2 transactions. Grouping on TransDate lets HAVING keep
        ' only transactions between the two label dates, and DISTINCT then folds a child's several
        ' qualifying transactions back into one row. The dates are written into the SQL text
        ' through SqlDate.
        Dim Sql As String = " Select DISTINCT Children.ID, Children.Surname, Children.Firstname, IndigenousStatus, Children.DOB " & _
                            " From Children INNER Join AccountTransactions On Children.ChildrenGUID = AccountTransactions.ChildGUID " & _
                           " Where (((AccountTransactions.EntryType) = 2) and Children.dob <= " & _
                               SqlDate(DateCheck(My5YearDate)) & ")" & _
                            " Group By Children.ID, Children.Surname, Children.Firstname, AccountTransactions.TransDate, Children.IndigenousStatus, Children.DOB " & _
                            " HAVING (((AccountTransactions.TransDate) Between " & _
                               SqlDate(DateCheck(lblStartDate.Text)) & " And " & _
                               SqlDate(DateCheck(lblEndDate.Text)) & " )) "

        Dim tble As DataTable = gblDBConnector.GetDataTable(Sql)
        ' The age column is added after the fetch and filled in memory from DOB against today,
        ' which is why this query selects DOB.
        tble.Columns.Add("AgeOfChild", GetType(System.String))
        For Each dr As DataRow In tble.Rows
            dr("AgeOfChild") = CalcAge(DateCheck(dr("DOB")), Date.Today)
        Next
        GridEX1.DataSource = tble
        GridEX1.DataMember = "dtNSWQuery5Plus"

        ' Here the count is the number of rows, whereas the later counts group by CRN.
        TextBox1.Text = tble.Rows.Count

        '*****************************************************************************************************

        'total Children with an age of 5 year more than enrolment who are Aboriginal

        Dim sqlIndigenous As String = " Select DISTINCT Children.ID, Children.Surname, Children.Firstname, IndigenousStatus " & _
                           " From Children INNER Join AccountTransactions On Children.ChildrenGUID = AccountTransactions.ChildGUID " & _
                           " Where (((AccountTransactions.EntryType) = 2) and (IndigenousStatus = 'Aboriginal Not TS Islander' or  IndigenousStatus = 'Aboriginal and TS Islander') and Children.dob <= " & _
                               SqlDate(DateCheck(My5YearDate)) & ") " & _
                           " Group By Children.ID, Children.Surname, Children.Firstname, AccountTransactions.TransDate, Children.IndigenousStatus " & _
                           " HAVING (((AccountTransactions.TransDate) Between " & _
                               SqlDate(DateCheck(lblStartDate.Text)) & " And " & _
                               SqlDate(DateCheck(lblEndDate.Text)) & " )) "

        Dim tbleIndigenous As DataTable = gblDBConnector.GetDataTable(sqlIndigenous)
        GridEX2.DataSource = tbleIndigenous
        GridEX2.DataMember = "dtNSWQueryIndigenous"

        TextBox2.Text = tbleIndigenous.Rows.Count
        '*******************************************************************************************************************

        'Total No# of Non-Aboriginal children whose family receives the maximum CCS rate 

        Dim sqlCCSMax As String = String.Format("Select c.Surname, c.Firstname, c.CRN
                                                                          From  Children as c
                                                                          Where c.ChildrenGuid In (
                                                                                Select Distinct ac.ChildGuid
                                                                                From AccountSummary as ac Inner Join Children as c On ac.ChildGuid = c.ChildrenGuid
                                                                          Where ac.FamilyPercentage >= 85 And ac.FamilyMaximumHours >= 100
                                                                          And ac.YearWeek Between '{0}' And '{1}')
                                                                          And c.IndigenousStatus <> 'Aboriginal Not TS Islander' and c.IndigenousStatus <> 'Aboriginal and TS Islander'
                                                                          Order By c.Surname, c.Firstname", txtStartYW.Text.Replace("'", "''"), txtEndYW.Text.Replace("'", "''"))

        Dim tbleCCSMax As DataTable = gblDBConnector.GetDataTable(sqlCCSMax)
        GridEX3.DataSource = tbleCCSMax
        GridEX3.DataMember = "dtNSWQueryNonIndigenousMaxCCS"

        ' Counts distinct CRN values rather than rows, so two rows sharing a CRN count once. All
        ' rows with a DBNull CRN fall into a single group.
        Dim intCount = tbleCCSMax.AsEnumerable().GroupBy(Function(row) row("CRN")).Count()
        TextBox3.Text = intCount

        '*****************************************************************************************************

        'Total No# of children requiring ESL support 

        Dim StrSql As String = " Select DISTINCT Children.ID, Children.Surname, Children.Firstname, Children.CRN, Children.NonEnglishBackground " & _
                    " From Children INNER Join AccountTransactions On Children.ChildrenGUID = AccountTransactions.ChildGUID " & _
                   " Where AccountTransactions.EntryType = 2 " & _
                   " Group By Children.ID, Children.Surname, Children.Firstname, Children.CRN, Children.NonEnglishBackground, AccountTransactions.TransDate " & _
                   " HAVING AccountTransactions.TransDate Between " & _
                       SqlDate(DateCheck(lblStartDate.Text)) & " And " & _
                       SqlDate(DateCheck(lblEndDate.Text)) & " and  Children.NonEnglishBackground = 'Yes' "

        Dim tblENSLSupport As DataTable = gblDBConnector.GetDataTable(StrSql)
        GridEX4.DataSource = tblENSLSupport
        GridEX4.DataMember = "dtNSWQueryTotalEnrolments"

        ' Again counts distinct CRNs, not rows.
        Dim intCount2 = tblENSLSupport.AsEnumerable().GroupBy(Function(row) row("CRN")).Count()
        TextBox4.Text = intCount2

        '*****************************************************************************************************

        'No# of children enrolled 

        Dim StrSql4 As String = " Select DISTINCT Children.ID, Children.Surname, Children.Firstname, Children.CRN " & _
            " From Children INNER Join AccountTransactions On Children.ChildrenGUID = AccountTransactions.ChildGUID " & _
           " Where AccountTransactions.EntryType = 2 " & _
           " Group By Children.ID, Children.Surname, Children.Firstname, Children.CRN, AccountTransactions.TransDate " & _
           " HAVING (((AccountTransactions.TransDate) Between " & _
               SqlDate(DateCheck(lblStartDate.Text)) & " And " & _
               SqlDate(DateCheck(lblEndDate.Text)) & " )) "

        Dim tblNoOfChildren As DataTable = gblDBConnector.GetDataTable(StrSql4)
        GridEX5.DataSource = tblNoOfChildren
        GridEX5.DataMember = "dtNSWQueryTotalEnrolments"

        Dim intCount3 = tblNoOfChildren.AsEnumerable().GroupBy(Function(row) row("CRN")).Count()
        TextBox5.Text = intCount3
    End Sub

    ''' <summary>
    ''' Each show button makes exactly one grid visible and hides the other four, because the grids
    ''' overlap.
    ''' </summary>
    Private Sub butShowMe1_Click(sender As System.Object, e As System.EventArgs) Handles butShowMe1.Click
        GridEX1.Visible = True
        GridEX2.Visible = False
        GridEX3.Visible = False
        GridEX4.Visible = False
        GridEX5.Visible = False
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        GridEX1.Visible = False
        GridEX2.Visible = True
        GridEX3.Visible = False
        GridEX4.Visible = False
        GridEX5.Visible = False
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        GridEX1.Visible = False
        GridEX2.Visible = False
        GridEX3.Visible = True
        GridEX4.Visible = False
        GridEX5.Visible = False
    End Sub

    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click
        GridEX1.Visible = False
        GridEX2.Visible = False
        GridEX3.Visible = False
        GridEX4.Visible = True
        GridEX5.Visible = False
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        GridEX1.Visible = False
        GridEX2.Visible = False
        GridEX3.Visible = False
        GridEX4.Visible = False
        GridEX5.Visible = True
    End Sub

End Class
