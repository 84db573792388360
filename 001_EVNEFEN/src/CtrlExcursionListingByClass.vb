''' <summary>
''' A user control that lists children booked on fee transactions for one year-week, grouped by
''' class or by excursion, and shows them in a Crystal report. The string given to the constructor
''' picks the mode: only "By Class" means classes, and any other value means excursions. Typing a
''' week sets SelectedWeek and picks either the Transactions table or the AccountTransactions table.
''' Print then copies the weekday check boxes into fields and calls CreateReport or
''' CreateReportAccount, which read those fields and the list box selection. A valid week must
''' therefore be typed before Print, and Load must already have filled the list box.
''' </summary>
Public Class CtrlExcursionListingByClass
    Implements IPrint
    ''' <summary>
    ''' Receives the classification table on Load, under the table name "Class".
    ''' </summary>
    Private dsReportDataSet As New DataSet
    Private dtReportDataTable As DataTable
    ''' <summary>
    ''' Holds the week text only after txtWeekNo_TextChanged has accepted it, and is emptied again
    ''' on every text change, so an empty value means there is no usable week.
    ''' </summary>
    Private SelectedWeek As String

    ''' <summary>
    ''' Set by txtWeekNo_TextChanged. When True, Print uses CreateReportAccount with its GUID and
    ''' date matching; otherwise it uses CreateReport.
    ''' </summary>
    Private isNewTransactionsTable As Boolean


    ''' <summary>
    ''' These seven flags are copied from the check boxes at the start of Print, and both query
    ''' builders read them to build their day lists.
    ''' </summary>
    Private bMondaySelected As Boolean
    Private bTuesdaySelected As Boolean
    Private bWednesdaySelected As Boolean
    Private bThursdaySelected As Boolean
    Private bFridaySelected As Boolean
    Private bSaturdaySelected As Boolean
    Private bSundaySelected As Boolean
    ''' <summary>
    ''' Compared only with "By Class"; any other text selects excursion mode in Load and in both
    ''' query builders.
    ''' </summary>
    Private ListType As String

    ''' <summary>
    ''' ListType is stored here, before Load runs, because the Load handler reads it to choose which
    ''' classifications to show.
    ''' </summary>
    Public Sub New(ByVal _ListType As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ListType = _ListType
    End Sub

    Private Sub CtrlExcursionListingByClass_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim dtListOfClasses As DataTable

        ' The rows loaded here keep all columns because the query builders later read ID or
        ' ClassificationsGUID from the selected items.
        If ListType = "By Class" Then
            dtListOfClasses = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name")
        Else
            dtListOfClasses = gblDBConnector.GetDataTable("select * from Classifications where TypeID = " & TypeOfClassification.ExcursionType & " order by Name")
        End If

        dtListOfClasses.TableName = "Class"

        dsReportDataSet.Tables.Add(dtListOfClasses)
        ' Binding a DataTable makes each list item a DataRowView, which is the type the query
        ' builders cast SelectedItems to.
        lbClasses.DataSource = dtListOfClasses
        lbClasses.DisplayMember = "Name"
    End Sub

    ''' <summary>
    ''' Checks the week, captures the chosen days, runs the query for the table that matches the
    ''' week, and shows the result modally. No report is shown when the query builder returns
    ''' Nothing.
    ''' </summary>
    Public Sub Print() Implements IPrint.Print
        ' The week itself is validated when the text changes, which leaves SelectedWeek empty
        ' for a week it refused.
        If Len(txtWeekNo.Text) <> 4 Or SelectedWeek = "" Then
            MsgBox("Hey - Dont forget to enter a valid week number.", MsgBoxStyle.OkOnly, "Week Number 1st")
            Exit Sub
        End If

        'Get Days To Print

        bMondaySelected = chkMonday.Checked
        bTuesdaySelected = chkTuesday.Checked
        bWednesdaySelected = chkWednesday.Checked
        bThursdaySelected = chkThursday.Checked
        bFridaySelected = chkFriday.Checked
        bSaturdaySelected = chkSaturday.Checked
        bSundaySelected = chkSunday.Checked

        dtReportDataTable = New dsExcursions.dtProrityListingDataTable
        Dim myTable As DataTable

        ' The flag reflects the last accepted week, so the table chosen here always matches the
        ' text that passed the check above.
        If isNewTransactionsTable = True Then
            myTable = CreateReportAccount()
        Else
            myTable = CreateReport()
        End If


        ' Both builders return Nothing when no weekday is ticked, and in that case nothing is
        ' displayed.
        If Not myTable Is Nothing Then
            Dim oExcursionListingReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = New crtExcursionProrityListing

            oExcursionListingReport.SetDataSource(myTable)
            ' The formula text must be a quoted string literal, so single quotes in the centre
            ' name are doubled: O'Neil becomes 'O''Neil'.
            oExcursionListingReport.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
            Try
                ' The viewer is shown modally and disposed once it closes; any exception raised
                ' while showing it is reported in a message box.
                Dim frmReportsViewer As New frmReportsViewer(oExcursionListingReport, "Excursion List")
                frmReportsViewer.ShowDialog()
                frmReportsViewer.Dispose()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

  
    ''' <summary>
    ''' Matches days by weekday number, with Sunday as 1 and Monday to Saturday as 2 to 7. For
    ''' example, ticking Monday and Friday gives "(2,6)".
    ''' </summary>
    Private Function CreateReport() As DataTable
        'Get WeekDays to Select Data
        Dim dayString As String = "("
        If bMondaySelected Then
            dayString = dayString & "2,"
        End If
        If bTuesdaySelected Then
            dayString = dayString & "3,"
        End If
        If bWednesdaySelected Then
            dayString = dayString & "4,"
        End If
        If bThursdaySelected Then
            dayString = dayString & "5,"
        End If
        If bFridaySelected Then
            dayString = dayString & "6,"
        End If
        If bSaturdaySelected Then
            dayString = dayString & "7,"
        End If
        If bSundaySelected Then
            dayString = dayString & "1,"
        End If

        ' Removing the trailing comma leaves "()" when no box is ticked, which the next check
        ' catches before any SQL is built.
        dayString = dayString.TrimEnd(",")
        dayString = dayString & ")"

        If dayString = "()" Then
            MsgBox("Please select at least one weekday")
            Return Nothing
        End If

        Dim classString As String = ""
        Dim whereString As String = ""

        ' Each selected row adds its ID, so IDs 4 and 9 give "4,9".
        For Each row As DataRowView In lbClasses.SelectedItems

            classString &= row.Item("ID") & ","
        Next

        classString = classString.TrimEnd(",")
        ' With nothing selected, the user is told so, but the query still runs with the list
        ' "(0)".
        If classString = "" Then
            MsgBox("No Selected Class", Title:="No Classes have been selected")
            classString = "0"
        End If

        'form the where clause
        Dim sqlstring As String = ""
        ' Class mode reaches the classification through the session in EntryID and reports
        ' BookingAllocation. Excursion mode joins Classifications directly on ExcursionID and
        ' reports ExcursionAllocation. GroupName combines the name, the maximum and the formatted
        ' date, so each classification and day forms its own heading, and the week's quotes are
        ' doubled inside its literal.
        If ListType = "By Class" Then
            whereString = whereString & " ClassID in (" & classString & ")"

            sqlstring = " Select Classifications.Name & ' (Max-' & Classifications.Maximum & ')   ' & format(Transactions.Transdate,'ddd dd MMM yyyy') as GroupName, Transactions.TransDate, " & _
            "Transactions.BookingAllocation as Allocation, Children.Surname & ' ' & Children.FirstName as ChildsName, Transactions.EntryType  FROM((Transactions" & _
            " INNER JOIN Children ON Transactions.ChildID = Children.ID) INNER JOIN Sessions On Transactions.EntryID = Sessions.ID) " & _
            "INNER JOIN Classifications On Sessions.ClassID = Classifications.ID  WHERE Transactions.EntryType = " & EntryTypes.Fees & " And Transactions.YearWeek = '" & Replace(SelectedWeek, "'", "''") & "'" & _
            " And Transactions.DayOfWeekNo In " & dayString & "  And " & whereString & " And Children.Visible = -1  ORDER BY Classifications.Name, Transactions.TransDate, Transactions.BookingAllocation, " & _
            "Children.Surname, Children.FirstName "
        Else
            whereString = whereString & " ExcursionID in (" & classString & ")"

            sqlstring = " Select Classifications.Name & ' (Max-' & Classifications.Maximum & ')   ' & format(Transactions.Transdate,'ddd dd MMM yyyy') as GroupName, Transactions.TransDate, " & _
            "Transactions.ExcursionAllocation as Allocation, Children.Surname & ' ' & Children.FirstName as ChildsName, Transactions.EntryType  FROM (Transactions" & _
            " INNER JOIN Children ON Transactions.ChildID = Children.ID) INNER JOIN Classifications ON Transactions.ExcursionID = Classifications.ID  WHERE Transactions.EntryType = " & EntryTypes.Fees & " And Transactions.YearWeek = '" & Replace(SelectedWeek, "'", "''") & "'" & _
            " And Transactions.DayOfWeekNo In " & dayString & "  And " & whereString & " And Children.Visible = -1  ORDER BY Classifications.Name, Transactions.TransDate, Transactions.BookingAllocation, " & _
            "Children.Surname, Children.FirstName "
        End If

        Return gblDBConnector.GetDataTable(sqlstring)
    End Function

    ''' <summary>
    ''' Follows the same steps as CreateReport against AccountTransactions, but matches children,
    ''' sessions and classifications by GUID and matches days by actual date. Each date is the
    ''' Monday returned by GetMondayDateFromYW plus an offset of 0 to 6, so Sunday here is the last
    ''' day of the week. Dates use invariant MM/dd/yyyy inside # delimiters so the literal does not
    ''' depend on the machine's culture.
    ''' </summary>
    Private Function CreateReportAccount() As DataTable
        'Get WeekDays to Select Data
        Dim weekStartDate As DateTime = GetMondayDateFromYW(SelectedWeek)
        Dim dayString As String = "("

        If bMondaySelected = True Then
            dayString = dayString & "#" & weekStartDate.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,"
        End If
        If bTuesdaySelected Then
            dayString = dayString & "#" & weekStartDate.AddDays(1).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,"
        End If
        If bWednesdaySelected Then
            dayString = dayString & "#" & weekStartDate.AddDays(2).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,"
        End If
        If bThursdaySelected Then
            dayString = dayString & "#" & weekStartDate.AddDays(3).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,"
        End If
        If bFridaySelected Then
            dayString = dayString & "#" & weekStartDate.AddDays(4).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,"
        End If
        If bSaturdaySelected Then
            dayString = dayString & "#" & weekStartDate.AddDays(5).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,"
        End If

        If bSundaySelected Then
            dayString = dayString & "#" & weekStartDate.AddDays(6).ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#,"
        End If

        dayString = dayString.TrimEnd(",")
        dayString = dayString & ")"

        ' As in CreateReport, an empty day list ends the report here with a message.
        If dayString = "()" Then
            MsgBox("Please select at least one weekday")
            Return Nothing
        End If

        Dim classString As String = ""
        Dim whereString As String = ""

        ' GUIDs are text, so each one is wrapped in single quotes before the commas are added.
        For Each row As DataRowView In lbClasses.SelectedItems

            classString &= "'" & row.Item("ClassificationsGUID") & "',"
        Next

        classString = classString.TrimEnd(",")
        ' With nothing selected, the user is told so and the query still runs with "0" as its
        ' list.
        If classString = "" Then
            MsgBox("No Selected Class", Title:="No Classes have been selected")
            classString = "0"
        End If

        'form the where clause
        Dim sqlstring As String = ""
        ' The joins mirror CreateReport, with the ID columns replaced by the GUID columns.
        If ListType = "By Class" Then
            whereString = whereString & " ClassGuid in (" & classString & ")"

            sqlstring = " Select Classifications.Name & ' (Max-' & Classifications.Maximum & ')   ' & format(AccountTransactions.Transdate,'ddd dd MMM yyyy') as GroupName, AccountTransactions.TransDate, " & _
            "AccountTransactions.BookingAllocation as Allocation, Children.Surname & ' ' & Children.FirstName as ChildsName, AccountTransactions.EntryType  FROM((AccountTransactions" & _
            " INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid) INNER JOIN Sessions On AccountTransactions.EntryGuid = Sessions.SessionsGuid) " & _
            "INNER JOIN Classifications On Sessions.ClassGuid = Classifications.ClassificationsGuid  WHERE AccountTransactions.EntryType = " & EntryTypes.Fees & " And AccountTransactions.YearWeek = '" & Replace(SelectedWeek, "'", "''") & "'" & _
            " and AccountTransactions.TransDate In " & dayString & "  And " & whereString & " And Children.Visible = -1  ORDER BY Classifications.Name, AccountTransactions.TransDate, AccountTransactions.BookingAllocation, " & _
            "Children.Surname, Children.FirstName "
        Else
            whereString = whereString & " ExcursionGuid in (" & classString & ")"

            sqlstring = " Select Classifications.Name & ' (Max-' & Classifications.Maximum & ')   ' & format(AccountTransactions.Transdate,'ddd dd MMM yyyy') as GroupName, AccountTransactions.TransDate, " & _
            "AccountTransactions.ExcursionAllocation as Allocation, Children.Surname & ' ' & Children.FirstName as ChildsName, AccountTransactions.EntryType  FROM (AccountTransactions" & _
            " INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid) INNER JOIN Classifications ON AccountTransactions.ExcursionGuid = Classifications.ClassificationsGuid  WHERE AccountTransactions.EntryType = " & EntryTypes.Fees & " And AccountTransactions.YearWeek = '" & Replace(SelectedWeek, "'", "''") & "'" & _
            " and AccountTransactions.TransDate In " & dayString & "  And " & whereString & " And Children.Visible = -1  ORDER BY Classifications.Name, AccountTransactions.TransDate, AccountTransactions.BookingAllocation, " & _
            "Children.Surname, Children.FirstName "
        End If

        Return gblDBConnector.GetDataTable(sqlstring)
    End Function

   
    ''' <summary>
    ''' Runs on every keystroke. SelectedWeek is cleared first so that partial or rejected text
    ''' blocks Print, and validation starts only once the text has at least four characters.
    ''' </summary>
    Private Sub txtWeekNo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtWeekNo.TextChanged
        SelectedWeek = ""
        If txtWeekNo.Text.Length > 3 Then

            If clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) = False Then
                MsgBox("Not a Valid Week Number", Title:="Year Week Number")
                lblWeekEndingDate.Text = ""
                Exit Sub
            End If

            ' The label shows the Monday of the week and the date six days later.
            Dim startDate As Date = DateCheck(GetMondayDateFromYW(txtWeekNo.Text))

            lblWeekEndingDate.Text = startDate & " - " & DateAdd(DateInterval.Day, 6, startDate)
            SelectedWeek = txtWeekNo.Text
            ' The flag and the colour are reset before the test below, so moving back to an
            ' earlier week restores the old table and the default colour.
            isNewTransactionsTable = False
            Me.BackColor = SystemColors.Control
            ' This is a string comparison. For four digits it follows numeric order, so "1827" and
            ' "1901" select AccountTransactions and "1826" does not. Print later rejects any text
            ' that is not four characters long.
            If txtWeekNo.Text > "1826" Then
                'New Transactions Table
                Me.BackColor = Color.LightGreen
                isNewTransactionsTable = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button caption serves as the toggle state: "All" selects every item and becomes "Clear",
    ''' and "Clear" deselects every item and becomes "All".
    ''' </summary>
    Private Sub butSelectAll_Click(sender As System.Object, e As System.EventArgs) Handles butSelectAll.Click
        If butSelectAll.Text = "All" Then
            For count As Integer = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(count, True)
            Next
            butSelectAll.Text = "Clear"
        Else
            For count As Integer = 0 To lbClasses.Items.Count - 1
                lbClasses.SetSelected(count, False)
            Next
            butSelectAll.Text = "All"
        End If
    End Sub
End Class
