' Lets staff pick one or more classes and a year-week, then produces an immunisation report for
' the children booked into them, either as a full listing or as reminders only. Loading fills the
' class list box and prefills the week box, whose TextChanged handler validates the week and keeps
' SelectedWeek in step; both report paths read that field and the list box selection, so a valid
' week must be entered before printing. The print button hands the selection to
' ImmunisationReport. Org_report builds the report itself: it pivots each child's immunisation
' records into one row per child and disease, with a column per age group, flags rows that are due
' a reminder, and shows a Crystal report in a modal viewer. The month helpers turn a birth date
' and an age-group heading into month counts, and the reminder test compares those counts.
Option Explicit On

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports MigraDoc.RtfRendering

Public Class frmImmunisationReport


    ''' <summary>
    ''' Validated year-week text taken from txtWeekNo. It is reset to empty on every edit and set
    ''' again only when the text is longer than three characters and passes ValidateYearWeek, so an
    ''' empty value means there is no usable week.
    ''' </summary>
    Private SelectedWeek As String
    ''' <summary>
    ''' Holds the Class table added in OnLoad. Org_report builds its own local DataSet of the same
    ''' name for the report, so this one only carries the list box source.
    ''' </summary>
    Dim ds As New DataSet

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs after the base load, so the controls exist. Binds the list box to the class
    ''' classifications sorted by name, so each selected item is a DataRowView whose ID and
    ''' ClassificationsGuid columns the report paths read.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        Dim dtClasses As DataTable = gblDBConnector.GetDataTable("Select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name")
        dtClasses.TableName = "Class"
        ds.Tables.Add(dtClasses)

        lbClasses.DataSource = dtClasses
        lbClasses.DisplayMember = "Name"

        ' prefill with current week
        Dim dtToday As Date = Today()
        ' Assigning Text raises txtWeekNo_TextChanged, which validates the week and fills
        ' SelectedWeek and the week-ending label before the next line runs.
        txtWeekNo.Text = clsYearWeekDates.GetYWFromDate(dtToday)
        ' Replaces the label set by the TextChanged handler with the Monday of the week, so after
        ' load it shows the start date rather than Monday plus six days.
        lblWeekEndingDate.Text = CStr(GetMondayDateFromYW(txtWeekNo.Text))

        txtWeekNo.Focus()
    End Sub

    ''' <summary>
    ''' Fires on every keystroke. Text of three characters or fewer is treated as incomplete and
    ''' leaves SelectedWeek empty without a message, while longer invalid text shows a message box
    ''' each time it changes.
    ''' </summary>
    Private Sub txtWeekNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWeekNo.TextChanged

        SelectedWeek = ""
        If txtWeekNo.Text.Length > 3 Then
            If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
                ' Clearing the label stops an earlier week-ending date from showing beside invalid
                ' text.
                lblWeekEndingDate.Text = ""
            Else
                ' Week ending is the Monday of the week plus six days, so a week starting on the
                ' 1st of a month shows the 7th.
                lblWeekEndingDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtWeekNo.Text)))
                SelectedWeek = txtWeekNo.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a comma-separated list of quoted ClassificationsGuid values from the selection and
    ''' passes it, with the week and the mode, to ImmunisationReport.PrintImmReport. With two
    ''' classes selected the list reads 'g1','g2' once the trailing comma is trimmed; with none
    ''' selected it is empty.
    ''' </summary>
    Private Sub btnPrintSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintSelected.Click
        Dim Reminders As Boolean
        Dim Classes As String = ""

        For Each drv As DataRowView In lbClasses.SelectedItems
            Classes &= "'" & drv("ClassificationsGuid") & "',"
        Next

        Classes = Classes.TrimEnd(","c)

        ' Reminder mode comes from the radio button; any other choice prints the full listing.
        If radReminders.Checked = True Then
            Reminders = True
        Else
            Reminders = False
        End If

        With New ImmunisationReport
            ' SelectedWeek is passed as it stands, so it is empty when the week box holds no valid
            ' week.
            .PrintImmReport(Classes, "All", 0, SelectedWeek, Reminders, "Preview")
        End With
    End Sub

    ''' <summary>
    ''' Builds the report in memory. It loads the requested disease and age-group schedule, the
    ''' children booked in the week for the selected classes, and all visible children's
    ''' immunisation records. It pivots them into one row per child and disease, then maps up to
    ''' twelve age groups onto the fixed Age1 to Age12 columns and HD1 to HD12 headings of the
    ''' Crystal report.
    ''' </summary>
    Private Sub Org_report()
        ' Checks the week box text directly before any query runs. The queries use SelectedWeek,
        ' which the TextChanged handler keeps equal to that text whenever it is valid.
        If Not clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) Then
            MsgBox("Hey - Dont forget to enter a valid week number.", MsgBoxStyle.OkOnly, "Week Number 1st")
            Exit Sub
        End If

        Dim dtReqDiseasesAgeGroup As New DataTable  ' Contains all the diseases requested by booking staff from Lookups Form 
        Dim arReqDiseases As New ArrayList         ' List of unique, requested disease
        Dim arReqAgeGroups As New ArrayList        ' List of unique, requested age group
        Dim dtBookedChildren As New DataTable      ' used to store the children, bookedd into the requested classes for the requested week
        Dim dtImmDetails As New DataTable          ' used to store the Immunisation Details for the children above
        Dim FinalReportDataTable As New DataTable

        Dim c As Integer

        'Text1 = age group
        Dim strSQL As String = "SELECT Name as Disease, Text1 as AgeGroup FROM Classifications WHERE TypeID = " & TypeOfClassification.ImmunisationType & " ORDER BY Code"
        ' Each immunisation classification is one disease at one age group, held in Text1, so a
        ' disease given at several ages appears in several rows.
        gblDBConnector.FillDataTable(dtReqDiseasesAgeGroup, strSQL)

        ' Collects distinct diseases and age groups in first-seen order, which follows the Code
        ' sort. That order fixes the column order and so decides which heading lands in HD1, HD2
        ' and so on.
        For Each dtRow As DataRow In dtReqDiseasesAgeGroup.Rows
            If Not arReqDiseases.Contains(dtRow("Disease")) Then arReqDiseases.Add(dtRow("Disease"))
            If Not arReqAgeGroups.Contains(dtRow("AgeGroup")) Then arReqAgeGroups.Add(dtRow("AgeGroup"))
        Next

        'To complete selected classes in list box
        FinalReportDataTable.Columns.Add("ClassName", GetType(String))
        FinalReportDataTable.Columns.Add("ChildName", GetType(String))
        FinalReportDataTable.Columns.Add("Disease", GetType(String))
        FinalReportDataTable.Columns.Add("DisplayNoOfMonths", GetType(String))
        FinalReportDataTable.Columns.Add("CalculatedNoOfMonths", GetType(Integer))
        FinalReportDataTable.Columns.Add("NeedsToBeReminded", GetType(String))
        FinalReportDataTable.Columns.Add("ImmNotes", GetType(String))

        ' Adds one string column per distinct age group, named by the heading text itself. c walks
        ' arReqAgeGroups in step with item, so arReqAgeGroups(c) and item hold the same value.
        For Each item As String In arReqAgeGroups
            FinalReportDataTable.Columns.Add(arReqAgeGroups(c), GetType(String))
            c += 1
        Next

        ' Class IDs are numeric and go unquoted into the IN list below, for example 3,7 for two
        ' selected classes.
        Dim ClassIDs As String = ""
        For Each drv As DataRowView In lbClasses.SelectedItems
            ClassIDs &= drv("ID") & ","
        Next
        ClassIDs = ClassIDs.TrimEnd(","c)

        ' With nothing selected the list is empty, which would leave an empty IN clause, so the
        ' report stops here.
        If Trim(ClassIDs) = "" Then
            MsgBox("No Classes Selected", MsgBoxStyle.Exclamation, "Missing Something ?")
            Exit Sub
        End If

        ' =================== Get All The Children To be Displayed ==============================
        strSQL = " SELECT DISTINCT [Surname]+' '+[Firstname] AS ChildName, Children.DOB,  Children.Visible, Children.ImmNotes, " & _
                 " BookingDetails.YearWeek,  Classifications.Name AS ClassName, Classifications.TypeID  " & _
                 " FROM ((BookingDetails INNER JOIN Sessions ON BookingDetails.SessionID = Sessions.ID) INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID) INNER JOIN Children ON BookingDetails.ChildID = Children.ID " & _
                 " WHERE BookingDetails.YearWeek = '" & SelectedWeek & "' And Classifications.TypeID = " & TypeOfClassification.ClassType & " " & _
                 " And Children.Visible = -1 and Classifications.ID in (" & ClassIDs & ") ORDER BY [Surname]+' '+[Firstname] "

        ' DISTINCT covers the class name as well as the child, so a child booked into two selected
        ' classes in the week yields two rows and appears under both classes. Only children with
        ' Visible = -1 are included.
        gblDBConnector.FillDataTable(dtBookedChildren, strSQL)

        ' =================== Get All The Children IMM Details to be Displayed ==============================
        strSQL = " SELECT DISTINCT [Surname]+' ' +[Firstname] AS ChildName, Children.Visible, Children.ID as ChildID,   Child_Immunisations.ImmunisationStatus, " & _
                 " Classifications.Name AS Disease, Classifications.Text1 AS ImmAge " & _
                 " FROM (Child_Immunisations INNER JOIN Children ON Child_Immunisations.ChildID = Children.ID) INNER JOIN Classifications ON Child_Immunisations.ClassificationID = Classifications.ID " & _
                 " WHERE Children.Visible = -1  ORDER BY [Surname] + ' ' + [Firstname], Classifications.Name, Classifications.Text1 "

        ' Loads immunisation records for every visible child, not just the booked ones. Each
        ' booked child's records are picked out later by name and disease through
        ' DataTable.Select.
        gblDBConnector.FillDataTable(dtImmDetails, strSQL)

        ' The outer loop runs over booked children and the inner loop over requested diseases.
        ' Each pair becomes one row, so three children and four diseases give twelve rows before
        ' any reminder filtering.
        For Each dtChildRow As DataRow In dtBookedChildren.Rows
            ' The age in months is computed once per child and reused for every disease row.
            Dim ChildNoOfMonths As Integer = CalculatedNoOfMonths(CDate(dtChildRow("DOB")))
            For Each item As String In arReqDiseases   ' Fill the datatable
                Dim FinalDataTableRow As DataRow = FinalReportDataTable.NewRow
                ' Apostrophes are stripped from class names, child names and notes. The same
                ' stripped name goes into the Select filter string below, where a quote would end
                ' the literal.
                FinalDataTableRow("ClassName") = dtChildRow("ClassName").ToString.Replace("'", "")
                FinalDataTableRow("ChildName") = dtChildRow("ChildName").ToString.Replace("'", "")
                FinalDataTableRow("Disease") = item
                FinalDataTableRow("DisplayNoOfMonths") = DisplayNoOfMonths(CDate(dtChildRow("DOB")))
                FinalDataTableRow("CalculatedNoOfMonths") = ChildNoOfMonths
                FinalDataTableRow("ImmNotes") = dtChildRow("ImmNotes").ToString.Replace("'", "")

                ' ================== Working on each and every child =========================
                Dim ThisChildImmDetailsArray() As DataRow = dtImmDetails.Select("ChildName = '" & dtChildRow("ChildName").ToString.Replace("'", "") & "' and Disease = '" & item & "'")
                ' When the child has records for this disease, each record is compared with every
                ' heading. Headings at which the disease is not scheduled get " X ". A scheduled
                ' heading gets the record's ImmunisationStatus when the record's ImmAge equals it.
                ' Scheduled headings with no matching record stay DBNull.
                If ThisChildImmDetailsArray.Length > 0 Then         ' lookup for the disease + age group
                    For Each ImmDetailsRow As DataRow In ThisChildImmDetailsArray
                        For Each GroupAgeHeading As String In arReqAgeGroups
                            Dim auxitem As String = GroupAgeHeading
                            ' Example: a disease scheduled at 2M and 4M, with headings 2M, 4M and
                            ' 6M and one record at 2M marked Given, gives 2M = Given, 4M = DBNull
                            ' and 6M = " X ".
                            If dtReqDiseasesAgeGroup.Select("Disease = '" & item & "' and AgeGroup = '" & GroupAgeHeading & "'").Length > 0 Then ' is there certain disease 
                                If auxitem = ImmDetailsRow("ImmAge").ToString() Then
                                    FinalDataTableRow(auxitem) = ImmDetailsRow("ImmunisationStatus")
                                End If
                            Else
                                FinalDataTableRow(auxitem) = " X "
                            End If
                        Next
                    Next
                Else                                                ' no records for the above disease + age group
                    ' With no records, only the headings where the disease is not scheduled are
                    ' marked " X ". Every scheduled heading stays blank, and the reminder test
                    ' treats a blank as outstanding.
                    For Each GroupAgeHeading As String In arReqAgeGroups
                        Dim gah As String = GroupAgeHeading
                        If dtReqDiseasesAgeGroup.Select("Disease = '" & item & "' and AgeGroup = '" & GroupAgeHeading & "'").Length <= 0 Then
                            FinalDataTableRow(gah) = " X "
                        End If
                    Next
                End If

                ' The row is added only after all its age-group cells are set, so a partly filled
                ' row never reaches the table.
                FinalReportDataTable.Rows.Add(FinalDataTableRow)
            Next
        Next

        ' A new local DataSet for the report; it shadows the form's ds field.
        Dim ds As New DataSet
        ' Typed report table whose fixed Age1 to Age12 columns receive the age-group cells by
        ' position.
        Dim rptds As New dsReportListings.ImmunisationReportDataTable

        Dim dr2 As DataRow
        Dim idx As Integer = 1

        For Each dr As DataRow In FinalReportDataTable.Rows
            dr2 = rptds.NewRow
            dr2("ClassName") = dr("ClassName").ToString.Replace("'", "")
            ' The child label carries the computed age, for example the name followed by two
            ' spaces and (29 Months).
            dr2("ChildName") = dr("ChildName").ToString.Replace("'", "") & "  (" & dr("CalculatedNoOfMonths") & " Months)"
            dr2("Disease") = dr("Disease")
            dr2("DisplayNoOfMonths") = dr("DisplayNoOfMonths")
            dr2("CalculatedNoOfMonths") = dr("CalculatedNoOfMonths")
            ' The prefix is added only when there are notes, so rows without notes leave the
            ' column unset.
            If dr("Immnotes").ToString.Length > 0 Then
                dr2("Immnotes") = "NOTES: " & dr("Immnotes")
            End If

            ' idx restarts at 1 for each row, so the nth age group always maps to column Age n.
            idx = 1

            For Each item As String In arReqAgeGroups
                ' Age groups beyond the twelfth match no Case and are dropped from the report.
                Select Case idx
                    Case 1
                        dr2("Age1") = dr(item)
                        ' A cell counts as outstanding when it is DBNull, Nothing or blank after
                        ' trimming. " X " trims to X, so cells for unscheduled ages never flag a
                        ' row. Example: with heading 6M, a child aged 8 months and an empty cell,
                        ' 6 <= 8 sets the flag to Y. The same child against a 1Y heading, which is
                        ' 12 months, is not flagged.
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                    Case 2
                        dr2("Age2") = dr(item)
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                    Case 3
                        dr2("Age3") = dr(item)
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                    Case 4
                        dr2("Age4") = dr(item)
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                    Case 5
                        dr2("Age5") = dr(item)
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                    Case 6
                        dr2("Age6") = dr(item)
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                    Case 7
                        dr2("Age7") = dr(item)
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                    Case 8
                        dr2("Age8") = dr(item)
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                    Case 9
                        dr2("Age9") = dr(item)
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                    Case 10
                        dr2("Age10") = dr(item)
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                    Case 11
                        dr2("Age11") = dr(item)
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                    Case 12
                        dr2("Age12") = dr(item)
                        If radReminders.Checked Then
                            If IsDBNull(dr(item)) OrElse IsNothing(dr(item)) OrElse dr(item).ToString.Trim = "" Then
                                If CalcHeadingAgeInMonths(item) <= dr("CalculatedNoOfMonths") Then
                                    dr2("NeedsToBeReminded") = "Y"
                                End If
                            End If
                        End If
                End Select
                idx += 1
            Next   ' item in arReqAgeGroups

            ' In reminder mode only flagged rows reach the report. NeedsToBeReminded stays DBNull
            ' when no cell flagged it, so the IsDBNull check runs first and AndAlso skips the
            ' comparison.
            If radReminders.Checked Then
                If Not IsDBNull(dr2("NeedsToBeReminded")) AndAlso dr2("NeedsToBeReminded") = "Y" Then rptds.Rows.Add(dr2)
            Else
                rptds.Rows.Add(dr2)
            End If

        Next   ' dr As DataRow In FinalReportDataTable.Rows

        Dim rpt As ReportDocument = New crtImmunisationReportbyClass()
        Dim ive As frmReportsViewer

        ' Headings are written in the same order and with the same index as the Age columns, so
        ' each column gets its matching title. Each heading is wrapped in single quotes to form a
        ' Crystal string literal.
        idx = 1
        For Each headingitem As String In arReqAgeGroups
            Select Case idx
                Case 1
                    rpt.DataDefinition.FormulaFields("HD1").Text = "'" & headingitem & "'"
                Case 2
                    rpt.DataDefinition.FormulaFields("HD2").Text = "'" & headingitem & "'"
                Case 3
                    rpt.DataDefinition.FormulaFields("HD3").Text = "'" & headingitem & "'"
                Case 4
                    rpt.DataDefinition.FormulaFields("HD4").Text = "'" & headingitem & "'"
                Case 5
                    rpt.DataDefinition.FormulaFields("HD5").Text = "'" & headingitem & "'"
                Case 6
                    rpt.DataDefinition.FormulaFields("HD6").Text = "'" & headingitem & "'"
                Case 7
                    rpt.DataDefinition.FormulaFields("HD7").Text = "'" & headingitem & "'"
                Case 8
                    rpt.DataDefinition.FormulaFields("HD8").Text = "'" & headingitem & "'"
                Case 9
                    rpt.DataDefinition.FormulaFields("HD9").Text = "'" & headingitem & "'"
                Case 10
                    rpt.DataDefinition.FormulaFields("HD10").Text = "'" & headingitem & "'"
                Case 11
                    rpt.DataDefinition.FormulaFields("HD11").Text = "'" & headingitem & "'"
                Case 12
                    rpt.DataDefinition.FormulaFields("HD12").Text = "'" & headingitem & "'"
            End Select
            idx += 1
        Next

        ds.Tables.Add(rptds)
        rpt.SetDataSource(ds)
        ' Single quotes in the centre name are doubled so the name stays a single Crystal string
        ' literal.
        rpt.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        ' The title follows radDetailed; any other selection gets the reminders title.
        If radDetailed.Checked = True Then
            rpt.DataDefinition.FormulaFields("ReportTitle").Text = "'Immunisation Report for Week No: " & SelectedWeek & "'"
        Else
            rpt.DataDefinition.FormulaFields("ReportTitle").Text = "'Immunisation Reminders for Week No: " & SelectedWeek & "'"
        End If
        ive = New frmReportsViewer(rpt, "Immunisation Report")
        ' Shown modally, so the method returns only after the viewer closes.
        ive.ShowDialog()


    End Sub

    ''' <summary>
    ''' Days are ignored: the age in calendar months is split into years and months. Str puts a
    ''' leading space before positive numbers, so 2 years and months 3 to 8 give "( 2Yrs  5M)".
    ''' </summary>
    Private Function DisplayNoOfMonths(ByVal inDate As Date) As String
        ' Rebuilding both dates from year, month and day drops any time-of-day part; only the year
        ' and month feed the result.
        Dim dp1 As New Date(inDate.Year, inDate.Month, inDate.Day)
        Dim dp2 As New Date(Today.Year, Today.Month, Today.Day)
        Dim inMonths As Integer = 0
        Dim inYears As Integer = Math.Abs(dp2.Year - dp1.Year)
        ' Example: born in month 11 of the year three years before the current one, with today in
        ' month 4, gives 3*12 + (4 - 11) = 29 months.
        inMonths = (inYears * 12) + (dp2.Month - dp1.Month)
        ' Integer division gives whole years and Mod gives the remaining months, so 29 becomes 2
        ' and 5.
        Return "(" & Str(inMonths \ 12) & "Yrs " & Str(inMonths Mod 12) & "M)"
    End Function


    ''' <summary>
    ''' Uses the same arithmetic as DisplayNoOfMonths but returns the raw month total. The two must
    ''' change together so that the printed label and the reminder test agree. Days are ignored, so
    ''' a child born on the 30th counts as one month old on the 1st of the next month.
    ''' </summary>
    Private Function CalculatedNoOfMonths(ByVal inDate As Date) As Integer
        Dim dp1 As New Date(inDate.Year, inDate.Month, inDate.Day)
        Dim dp2 As New Date(Today.Year, Today.Month, Today.Day)
        Dim inMonths As Integer = 0
        Dim inYears As Integer = Math.Abs(dp2.Year - dp1.Year)
        inMonths = (inYears * 12) + (dp2.Month - dp1.Month)
        Return inMonths
    End Function

    ''' <summary>
    ''' Turns an age-group heading into months. A leading number of one or two digits is multiplied
    ''' by 12 when the text after it is Y, and is otherwise taken as months. Examples: 6M gives 6,
    ''' 12M gives 12 and 2Y gives 24. A heading that does not start with a digit gives 0, which
    ''' counts as due for any child in the reminder test.
    ''' </summary>
    Private Function CalcHeadingAgeInMonths(ByVal inHeading As String) As Integer
        '8M , must be in formats like , 3M, 6M or 1y, 2y, 3y BUT DONT START WITH A ZERO OR HAVE ANYTHING STINKY
        ' initialise working variables
        Dim ThisValue As String = Trim(inHeading)
        Dim ThisTotal As Integer

        ' Two leading digits are tried first. For 2Y the pair 2Y fails to parse, so the one-digit
        ' branch handles it.
        If Int32.TryParse(Mid(ThisValue, 1, 2), ThisTotal) Then
            ' Up to three characters after the digits must equal Y exactly, so 10Y gives 120 but
            ' 10Yrs stays 10.
            If Mid(Trim(Mid(ThisValue, 3)), 1, 3) = "Y" Then
                ThisTotal = ThisTotal * 12
            End If
        Else
            If Int32.TryParse(Mid(ThisValue, 1, 1), ThisTotal) Then
                ' Only the single character after the digit is checked here, so 2Y and 2Yrs both
                ' give 24.
                If Mid(Trim(Mid(ThisValue, 2)), 1, 1) = "Y" Then
                    ThisTotal = ThisTotal * 12
                End If
            Else
                ThisTotal = 0
            End If
        End If

        Return ThisTotal

    End Function

    Private Sub frmImmunisationReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
