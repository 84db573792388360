''' <summary>
''' Builds a weekly attendance report broken down by children's age group and hands it to a Crystal
''' report viewer. On load the age groups come from Classifications into a list box, and both week
''' boxes are set to the current week, with labels showing the Monday of the start week and the
''' Sunday of the end week. Print checks the weeks, picks one of two transaction queries depending
''' on how the end week compares with a fixed week, and tags each transaction with an age group from
''' the child's age in months. It then folds the sorted rows into one summary row per week and
''' grouping level. The three grouping check boxes unlock one another in order and decide both where
''' summary rows break and which report sections are suppressed.
''' </summary>
Public Class frmAttendanceByAgeGroupReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the age group table as "Ages"; the list box is bound to that same table object.
    ''' </summary>
    Private ds As New DataSet

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)

        ' Age groups are the Classifications rows of the age group type, sorted by name for the
        ' list.
        Dim dt As DataTable = gblDBConnector.GetDataTable("Select * from Classifications where TypeID = " & TypeOfClassification.AgeGroupType & " order by Name")
        dt.TableName = "Ages"
        ds.Tables.Add(dt)

        lbAgeGroup.DataSource = dt
        lbAgeGroup.DisplayMember = "Name"


        Dim currentDate As DateTime = Today

        ' Setting the text raises TextChanged, which fills the label too; the next line then sets
        ' it again directly.
        txtStartYW.Text = clsYearWeekDates.GetYWFromDate(currentDate)
        lblStartDate.Text = GetMondayDateFromYW(txtStartYW.Text)

        txtEndYW.Text = clsYearWeekDates.GetYWFromDate(currentDate)
        ' The end label shows Monday plus six days, so the range covers the whole last week.
        lblEndDate.Text = GetMondayDateFromYW(txtEndYW.Text).AddDays(6)

        lblProgress.Text = ""
    End Sub

    Private Sub txtStartYW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStartYW.TextChanged
        If clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) = False Then
            ' A programmatic change (the box has no focus) gets the message at once; typing only
            ' blanks the label until the text is valid.
            If Not txtStartYW.Focused Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            End If
            lblStartDate.Text = ""
            Exit Sub
        End If
        ' This runs on every text change; while the box has the focus an invalid week only clears
        ' the label, and Print gives the message.
        lblStartDate.Text = DateAdd(DateInterval.Day, 0, DateCheck(GetMondayDateFromYW(txtStartYW.Text)))
    End Sub

    Private Sub txtEndYW_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEndYW.TextChanged
        If clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) = False Then
            If Not txtEndYW.Focused Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            End If
            lblEndDate.Text = ""
            Exit Sub
        End If
        ' Adds six days to the Monday so the end label shows the last day of the end week.
        lblEndDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtEndYW.Text)))
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        PrintAgeGroupNumbers()
    End Sub

    ''' <summary>
    ''' Runs the whole report: query, age tagging, optional group filter, grouping into summary
    ''' rows, report formatting, then the modal viewer.
    ''' </summary>
    Private Sub PrintAgeGroupNumbers()

        Dim HadOldRecords As Boolean = True

        ' Both weeks are checked again here, because TextChanged only blanks the labels while the
        ' user is typing.
        If clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) = False OrElse clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) = False Then
            MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            Exit Sub
        End If

        ' The weeks are compared as text, character by character, not as numbers.
        If txtStartYW.Text > txtEndYW.Text Then
            MsgBox("Please check Starting  - Ending Weeks", MsgBoxStyle.OkOnly, "Really?")
            Exit Sub
        End If

        ' Also a text comparison: an end week that sorts before "1827" switches to the
        ' Transactions query with integer IDs; anything else uses AccountTransactions keyed by
        ' Guids.
        If txtEndYW.Text < "1827" Then
            HadOldRecords = False
        End If

        Dim sSQL As String

        ' The two branches return the same column names except the child key (ChildGuid or
        ' ChildID), and the child counter below reads whichever one matches this flag.
        If HadOldRecords Then

            sSQL = " SELECT AccountTransactions.YearWeek, Classifications.Name as ClassName, Sessions.Name AS SessionName, Children.DOB, Children.Firstname, Children.Surname, AccountTransactions.TransDate, AccountTransactions.EntryType, AccountTransactions.ISCaseID, AccountTransactions.SessionType, AccountTransactions.ChildGuid, AccountTransactions.Amount " & _
           " FROM Children Inner Join ((AccountTransactions INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGuid) INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid) ON Children.ChildrenGuid = AccountTransactions.ChildGuid "

            ' Between is inclusive at both ends, and quotes in the week text are doubled so they
            ' stay inside the SQL literal.
            sSQL = sSQL & " WHERE AccountTransactions.YearWeek Between '" & txtStartYW.Text.Replace("'", "''") & "' And '" & txtEndYW.Text.Replace("'", "''") & "' And AccountTransactions.EntryType = " & EntryTypes.Inhours & " AND AccountTransactions.EntryGuid = Sessions.SessionsGuid  AND FeeGenerated = -1 "
            If chkIncludeABS.Checked = False Then

                ' In this table an absence is a flag on the transaction, so leaving absences out
                ' filters on Absent = 0.
                sSQL = sSQL & " and AccountTransactions.Absent = 0  "

            End If
            sSQL = sSQL & " ORDER BY AccountTransactions.YearWeek, Classifications.Name, Sessions.Name, AccountTransactions.TransDate"

        Else
            sSQL = " SELECT Transactions.YearWeek, Classifications.Name as ClassName, Sessions.Name AS SessionName, Children.DOB, Children.Firstname, Children.Surname, Transactions.TransDate, Transactions.EntryType, Transactions.ISCaseID, Transactions.SessionType, Transactions.ChildID, Transactions.Amount " & _
          " FROM Children Inner Join ((Transactions INNER JOIN Sessions ON Transactions.EntryID = Sessions.ID) INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID) ON Children.ID = Transactions.ChildID "

            sSQL = sSQL & " WHERE Transactions.YearWeek Between '" & txtStartYW.Text.Replace("'", "''") & "' And '" & txtEndYW.Text.Replace("'", "''") & "' And Transactions.EntryType = " & EntryTypes.Inhours & " And Transactions.SessionType <> 'ISS Regular Hrs' And Transactions.SessionType <> 'ISS Absence'  " & _
           " AND Transactions.EntryID = Sessions.ID  AND FeeGenerated = -1 "

            ' In this table absences are told apart by SessionType, so leaving them out excludes
            ' those session type names.
            If chkIncludeABS.Checked = False Then

                sSQL = sSQL & " and Transactions.SessionType <> 'Hrs Additional Absence' " & _
                        " and Transactions.SessionType <> 'Hrs Absence' " & _
                        " and Transactions.SessionType <> 'Hrs Additional Absence' "

            End If
            sSQL = sSQL & " ORDER BY Transactions.YearWeek, Classifications.Name, Sessions.Name, Transactions.TransDate"

        End If

        Dim dttemp As DataTable = gblDBConnector.GetDataTable(sSQL)

        ' Each age group's Code is read as an upper age limit in months and copied into an integer
        ' column, so the Select below compares numbers rather than text.
        Dim dt As DataTable = gblDBConnector.GetDataTable("Select Code, Name From Classifications Where TypeID = " & TypeOfClassification.AgeGroupType)
        dt.Columns.Add("intNumberOfMonths", GetType(Integer))
        For Each dro As DataRow In dt.Rows
            dro.Item("intNumberOfMonths") = CType(dro.Item("Code"), Integer)
        Next

        dttemp.Columns.Add("AgeGroup", GetType(String))
        Dim intNumberOfMonths As Integer = 0
        Dim dobage As Date = Nothing
        For Each dro As DataRow In dttemp.Rows
            ' Rows whose DOB comes back as the default Date value (Nothing) take the "DOB Not
            ' Recorded" branch.
            dobage = DateCheck(dro.Item("DOB"))
            If dobage > Nothing Then
                ' DateDiff by month counts calendar month boundaries crossed, not whole months: a
                ' child born on the last day of a month counts as one month old the next day.
                intNumberOfMonths = DateDiff(DateInterval.Month, dobage, CType(dro.Item("TransDate"), DateTime))

                Dim groupName As String = ""
                ' Takes the group with the smallest upper limit that is not below the child's age.
                ' With codes 24, 36 and 60, a 30-month-old matches 36 and 60, and the sort puts 36
                ' first; a 70-month-old matches none and gets "DOB Blank".
                Dim drow() As DataRow = dt.Select("intNumberOfMonths >= " & intNumberOfMonths, "intNumberOfMonths")
                If drow.Length > 0 Then
                    groupName = drow(0).Item("Name")
                Else
                    groupName = "DOB Blank"
                End If
                dro.Item("AgeGroup") = groupName
            Else
                dro.Item("AgeGroup") = "DOB Not Recorded"
            End If

        Next

        ' The filter applies whenever any list items are selected, even while the list is
        ' disabled. Rows tagged "DOB Blank" or "DOB Not Recorded" are dropped then, unless a
        ' listed group has that same name.
        If lbAgeGroup.SelectedItems.Count > 0 Then
            Dim selectedGroups As New System.Collections.Generic.List(Of String)
            For Each item As DataRowView In lbAgeGroup.SelectedItems
                selectedGroups.Add(item.Item("Name").ToString)
            Next
            ' Select() returns a separate array, so rows can be marked deleted while looping;
            ' AcceptChanges then removes them from the table.
            For Each dro As DataRow In dttemp.Select()
                If Not selectedGroups.Contains(dro.Item("AgeGroup").ToString) Then dro.Delete()
            Next
            dttemp.AcceptChanges()
        End If

        ' The grouping loop finds breaks only by comparing each row with the one before, so it
        ' needs rows in this order: week, then age group, class, session.
        dttemp = New DataView(dttemp) With {.Sort = "YearWeek, AgeGroup, ClassName, SessionName, TransDate "}.ToTable

        ProgressBar1.Visible = True
        ' One progress step per source row.
        ProgressBar1.Maximum = dttemp.Rows.Count
        ProgressBar1.Value = 0

        Dim attendanceRow As dsStats_AttendancesReport.dtAttendancesRow = Nothing

        Dim yrweek As String = ""
        Dim ageGroup As String = ""
        Dim classid As String = ""
        Dim sesid As String = ""
        Dim newAgeGroup As Boolean = False
        Dim newClass As Boolean = False
        Dim newSession As Boolean = False

        ' Marks a freshly created summary row that has not been added to dtAttendances yet; it is
        ' added after its first row's values are accumulated.
        Dim firstrecord As Boolean = True

        Dim SuperData As New dsStats_AttendancesReport
        ' Records each week and child pair already counted, so a child adds to TotalChildren once
        ' per week however many transactions or groups they appear in.
        Dim dtChildChecker As DataTable = SuperData.Tables("dtWeekChildCounter")
        Dim addData As Decimal = 0
        Dim decimal_places As Int16 = 0 'Either 0 or 2 depending on the selected value type
        Dim NewChild As Boolean = False

        For Each dr As DataRow In dttemp.Rows

            ProgressBar1.Increment(1)

            ' The break flags are only worked out when grouping by age; otherwise they stay False
            ' and only a change of week starts a new summary row.
            If chkAgeGroups.Checked Then
                If dr.Item("AgeGroup") <> ageGroup Then
                    newAgeGroup = True
                Else
                    newAgeGroup = False
                End If

                ' Reset on each row, so an unchecked class or session option never causes a break.
                newClass = False
                If chkShowByClass.Checked Then
                    If dr.Item("ClassName") <> classid Then
                        newClass = True
                    Else
                        newClass = False
                    End If
                End If

                newSession = False
                If chkShowBySession.Checked Then
                    If dr.Item("SessionName") <> sesid Then
                        newSession = True
                    Else
                        newSession = False
                    End If
                End If

            End If

            If HadOldRecords Then
                NewChild = False
                ' If the pair is not yet in the counter it is added and NewChild is set. A child
                ' seen in two groups in the same week is counted only in whichever group sorts
                ' first.
                Dim tmpdr() As DataRow = dtChildChecker.Select("YearWeek = " & dr.Item("YearWeek") & " and  ChildGuid = '" & dr.Item("ChildGuid") & "'")
                If tmpdr.Length = 0 Then
                    Dim newdr As DataRow = dtChildChecker.NewRow
                    newdr.Item("YearWeek") = dr.Item("YearWeek")
                    newdr.Item("ChildGuid") = dr.Item("ChildGuid")
                    dtChildChecker.Rows.Add(newdr)
                    NewChild = True
                Else
                    NewChild = False
                End If

            Else
                NewChild = False
                ' Same check as above but keyed by the integer ChildID, which is the column the
                ' Transactions query returns.
                Dim tmpdr() As DataRow = dtChildChecker.Select("YearWeek = " & dr.Item("YearWeek") & " and  ChildID = " & dr.Item("ChildID"))
                If tmpdr.Length = 0 Then
                    Dim newdr As DataRow = dtChildChecker.NewRow
                    newdr.Item("YearWeek") = dr.Item("YearWeek")
                    newdr.Item("ChildID") = dr.Item("ChildID")
                    dtChildChecker.Rows.Add(newdr)
                    NewChild = True
                Else
                    NewChild = False
                End If

            End If

            ' The first row always starts a summary row, because yrweek begins empty. Later rows
            ' start one when the week changes or a break flag is set, so attendanceRow is never
            ' Nothing below.
            If yrweek <> dr.Item("YearWeek") Or newAgeGroup Or newClass Or newSession Then

                attendanceRow = SuperData.dtAttendances.NewRow

                attendanceRow.Mon = 0
                attendanceRow.Tue = 0
                attendanceRow.Wed = 0
                attendanceRow.Thu = 0
                attendanceRow.Fri = 0
                attendanceRow.Sat = 0
                attendanceRow.Sun = 0
                attendanceRow.TotalChildren = 0
                attendanceRow.TotalAttendances = 0

                ' The new row is held back until its first values are added; later source rows in
                ' the same group change it in place.
                firstrecord = True

            End If

            ' These are rewritten for every source row, so when a level is not a break (for
            ' example class while only grouping by age) the summary row keeps the class and
            ' session of the last source row folded into it.
            attendanceRow.YearWeek = dr.Item("YearWeek").ToString
            attendanceRow.AgeGroup = dr.Item("AgeGroup").ToString
            attendanceRow.ClassName = dr.Item("ClassName").ToString
            attendanceRow.SessionName = dr.Item("SessionName").ToString

            lblProgress.Text = attendanceRow.YearWeek & "  " & attendanceRow.ClassName

            ' Kept for comparison with the next source row's break fields.
            yrweek = attendanceRow.YearWeek
            ageGroup = attendanceRow.AgeGroup
            classid = attendanceRow.ClassName
            sesid = attendanceRow.SessionName

            Dim d As DateTime = dr.Item("TransDate")
            Dim weekday As DayOfWeek = d.DayOfWeek

            ' In dollar mode each day gets the transaction Amount with two decimals; otherwise
            ' each transaction counts as one, with no decimals.
            If radioDollarValue.Checked Then
                addData = DecCheck(dr.Item("Amount"))

                decimal_places = 2


            Else
                addData = 1
                decimal_places = 0
            End If

            ' Each transaction lands in the day column for the weekday of its TransDate.
            Select Case weekday
                Case DayOfWeek.Monday
                    With attendanceRow
                        .Mon += addData
                    End With
                Case DayOfWeek.Tuesday
                    attendanceRow.Tue += addData
                Case DayOfWeek.Wednesday
                    attendanceRow.Wed += addData
                Case DayOfWeek.Thursday
                    attendanceRow.Thu += addData
                Case DayOfWeek.Friday
                    attendanceRow.Fri += addData
                Case DayOfWeek.Saturday
                    attendanceRow.Sat += addData
                Case DayOfWeek.Sunday
                    attendanceRow.Sun += addData
            End Select

            ' Counts transactions in both modes, so in dollar mode this is still a count, not a
            ' sum.
            attendanceRow.TotalAttendances += 1

            ' Only the first row for this child in this week raises the child total.
            If NewChild Then
                attendanceRow.TotalChildren += 1
            End If

            ' Adds the summary row once, on its first source row; if the loop never runs the table
            ' stays empty.
            If firstrecord Then
                SuperData.dtAttendances.AdddtAttendancesRow(attendanceRow)
                firstrecord = False
            End If
        Next

        Dim oCryRpt As New crtStatAttendanceByAgeReport
        ' The report reads dtAttendances and the other tables in the typed DataSet.
        oCryRpt.SetDataSource(SuperData)

        'Centre Name 
        oCryRpt.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "") & "'"

        'Report Heading 
        oCryRpt.DataDefinition.FormulaFields("txtReportHeading").Text = "'Attendance Report - By Age Group'"

        'Including Absences
        If chkIncludeABS.Checked = False Then
            ' Formula text is a Crystal string literal, so the values are wrapped in single
            ' quotes; the centre name has its own quotes removed so they cannot end the literal
            ' early.
            oCryRpt.DataDefinition.FormulaFields("txtUserSelection1").Text = "'NOT Including Absences'"
        Else
            oCryRpt.DataDefinition.FormulaFields("txtUserSelection1").Text = "'Including Absences'"
        End If

        'show classes 
        If chkShowByClass.Checked Then
            oCryRpt.DataDefinition.FormulaFields("txtUserSelection2").Text = "'Display Classes'"
        Else
            oCryRpt.DataDefinition.FormulaFields("txtUserSelection2").Text = "' '"
        End If

        'show sessions 
        If chkShowBySession.Checked Then
            oCryRpt.DataDefinition.FormulaFields("txtUserSelection3").Text = "'Display Sessions'"
        Else
            oCryRpt.DataDefinition.FormulaFields("txtUserSelection3").Text = "' '"
        End If

        ' The Monday to Friday amount fields in the detail, the three group footers and Section4
        ' all get the decimal places chosen in the loop: 2 for dollars, 0 for counts.
        Dim dsection As CrystalDecisions.CrystalReports.Engine.Section = oCryRpt.ReportDefinition.Sections("DetailSection")
        Dim tfield As CrystalDecisions.CrystalReports.Engine.FieldObject

        tfield = dsection.ReportObjects("Mon2")
        tfield.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield = dsection.ReportObjects("Tue2")
        tfield.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield = dsection.ReportObjects("Wed2")
        tfield.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield = dsection.ReportObjects("Thu2")
        tfield.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield = dsection.ReportObjects("Fri2")
        tfield.FieldFormat.NumericFormat.DecimalPlaces = decimal_places

        Dim dsection1 As CrystalDecisions.CrystalReports.Engine.Section = oCryRpt.ReportDefinition.Sections("GroupFooterSection1")
        Dim tfield1 As CrystalDecisions.CrystalReports.Engine.FieldObject

        tfield1 = dsection1.ReportObjects("SumofMon1")
        tfield1.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield1 = dsection1.ReportObjects("SumofTue1")
        tfield1.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield1 = dsection1.ReportObjects("SumofWed1")
        tfield1.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield1 = dsection1.ReportObjects("SumofThu1")
        tfield1.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield1 = dsection1.ReportObjects("SumofFri1")
        tfield1.FieldFormat.NumericFormat.DecimalPlaces = decimal_places

        Dim dsection2 As CrystalDecisions.CrystalReports.Engine.Section = oCryRpt.ReportDefinition.Sections("GroupFooterSection2")
        Dim tfield2 As CrystalDecisions.CrystalReports.Engine.FieldObject

        tfield2 = dsection2.ReportObjects("SumofMon3")
        tfield2.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield2 = dsection2.ReportObjects("SumofTue3")
        tfield2.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield2 = dsection2.ReportObjects("SumofWed3")
        tfield2.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield2 = dsection2.ReportObjects("SumofThu3")
        tfield2.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield2 = dsection2.ReportObjects("SumofFri3")
        tfield2.FieldFormat.NumericFormat.DecimalPlaces = decimal_places

        Dim dsection3 As CrystalDecisions.CrystalReports.Engine.Section = oCryRpt.ReportDefinition.Sections("GroupFooterSection3")
        Dim tfield3 As CrystalDecisions.CrystalReports.Engine.FieldObject

        tfield3 = dsection3.ReportObjects("SumofMon4")
        tfield3.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield3 = dsection3.ReportObjects("SumofTue4")
        tfield3.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield3 = dsection3.ReportObjects("SumofWed4")
        tfield3.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield3 = dsection3.ReportObjects("SumofThu4")
        tfield3.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfield3 = dsection3.ReportObjects("SumofFri4")
        tfield3.FieldFormat.NumericFormat.DecimalPlaces = decimal_places

        Dim dsectiongt As CrystalDecisions.CrystalReports.Engine.Section = oCryRpt.ReportDefinition.Sections("Section4")
        Dim tfieldgt As CrystalDecisions.CrystalReports.Engine.FieldObject

        tfieldgt = dsectiongt.ReportObjects("SumofMon2")
        tfieldgt.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfieldgt = dsectiongt.ReportObjects("SumofTue2")
        tfieldgt.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfieldgt = dsectiongt.ReportObjects("SumofWed2")
        tfieldgt.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfieldgt = dsectiongt.ReportObjects("SumofThu2")
        tfieldgt.FieldFormat.NumericFormat.DecimalPlaces = decimal_places
        tfieldgt = dsectiongt.ReportObjects("SumofFri2")
        tfieldgt.FieldFormat.NumericFormat.DecimalPlaces = decimal_places


        ' Each nested block sets every section and flag again, so the innermost checked option
        ' decides the final layout. Age groups only: week and age group footers show. With
        ' classes: the class footer shows too. With sessions as well: the detail rows and group
        ' header 2 show.
        If chkAgeGroups.Checked Then

            oCryRpt.GroupHeaderSection1.SectionFormat.EnableSuppress = False
            oCryRpt.GroupFooterSection1.SectionFormat.EnableSuppress = False
            oCryRpt.DataDefinition.FormulaFields("blnPrintYearWeek").Text = "False"

            oCryRpt.GroupHeaderSection3.SectionFormat.EnableSuppress = True
            oCryRpt.GroupFooterSection3.SectionFormat.EnableSuppress = False
            oCryRpt.DataDefinition.FormulaFields("blnPrintAgeGroups").Text = "True"

            oCryRpt.GroupHeaderSection2.SectionFormat.EnableSuppress = True
            oCryRpt.GroupFooterSection2.SectionFormat.EnableSuppress = True
            oCryRpt.DataDefinition.FormulaFields("blnPrintClasses").Text = "False"

            oCryRpt.DetailSection.SectionFormat.EnableSuppress = True

            ' The check boxes unlock one another in order, so class grouping can only be on
            ' together with age grouping.
            If chkShowByClass.Checked Then

                oCryRpt.GroupHeaderSection1.SectionFormat.EnableSuppress = False
                oCryRpt.GroupFooterSection1.SectionFormat.EnableSuppress = False
                oCryRpt.DataDefinition.FormulaFields("blnPrintYearWeek").Text = "False"

                oCryRpt.GroupHeaderSection3.SectionFormat.EnableSuppress = False
                oCryRpt.GroupFooterSection3.SectionFormat.EnableSuppress = False
                oCryRpt.DataDefinition.FormulaFields("blnPrintAgeGroups").Text = "False"

                oCryRpt.GroupHeaderSection2.SectionFormat.EnableSuppress = True
                oCryRpt.GroupFooterSection2.SectionFormat.EnableSuppress = False
                oCryRpt.DataDefinition.FormulaFields("blnPrintClasses").Text = "True"

                oCryRpt.DetailSection.SectionFormat.EnableSuppress = True

                ' Session grouping can only be on together with class grouping, which matches this
                ' nesting.
                If chkShowBySession.Checked Then

                    oCryRpt.GroupHeaderSection1.SectionFormat.EnableSuppress = False
                    oCryRpt.GroupFooterSection1.SectionFormat.EnableSuppress = False
                    oCryRpt.DataDefinition.FormulaFields("blnPrintYearWeek").Text = "False"

                    oCryRpt.GroupHeaderSection3.SectionFormat.EnableSuppress = False
                    oCryRpt.GroupFooterSection3.SectionFormat.EnableSuppress = False
                    oCryRpt.DataDefinition.FormulaFields("blnPrintAgeGroups").Text = "False"

                    oCryRpt.GroupHeaderSection2.SectionFormat.EnableSuppress = False
                    oCryRpt.GroupFooterSection2.SectionFormat.EnableSuppress = True
                    oCryRpt.DataDefinition.FormulaFields("blnPrintClasses").Text = "False"

                    oCryRpt.DetailSection.SectionFormat.EnableSuppress = False

                End If
            End If
        Else

            ' Without age grouping only the week footer prints its totals, and the flag for
            ' printing the year week is turned on.
            oCryRpt.GroupHeaderSection1.SectionFormat.EnableSuppress = True
            oCryRpt.GroupFooterSection1.SectionFormat.EnableSuppress = False
            oCryRpt.DataDefinition.FormulaFields("blnPrintYearWeek").Text = "True"

            oCryRpt.GroupHeaderSection2.SectionFormat.EnableSuppress = True
            oCryRpt.GroupFooterSection2.SectionFormat.EnableSuppress = True
            oCryRpt.DataDefinition.FormulaFields("blnPrintAgeGroups").Text = "False"

            oCryRpt.GroupHeaderSection3.SectionFormat.EnableSuppress = True
            oCryRpt.GroupFooterSection3.SectionFormat.EnableSuppress = True
            oCryRpt.DataDefinition.FormulaFields("blnPrintClasses").Text = "False"

            oCryRpt.DetailSection.SectionFormat.EnableSuppress = True

        End If


        ' Shown modally, so the form waits until the viewer is closed.
        Dim fom As New frmReportsViewer(oCryRpt, "Attendance Report")
        fom.ShowDialog()

    End Sub

    Private Sub frmAttendanceReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Unchecking clears the class and session options before hiding them, so hidden boxes never
    ''' leave grouping on. Clearing the class box also fires its own handler, which disables the age
    ''' group list.
    ''' </summary>
    Private Sub chkAgeGroups_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAgeGroups.CheckedChanged
        If chkAgeGroups.Checked Then
            chkShowByClass.Visible = True
        Else
            chkShowByClass.Checked = False
            chkShowByClass.Visible = False
            chkShowBySession.Checked = False
            chkShowBySession.Visible = False
        End If
    End Sub
    Private Sub chkShowByClass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowByClass.CheckedChanged
        ' The age group list can only be used while grouping by class; a selection made earlier
        ' stays in force when it is disabled.
        lbAgeGroup.Enabled = chkShowByClass.Checked
        If chkShowByClass.Checked Then
            chkShowBySession.Visible = True
        Else
            chkShowBySession.Checked = False
            chkShowBySession.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The button caption holds the toggle state: "All" selects every group and changes the caption
    ''' to "Clear", and "Clear" does the reverse. Picking items by hand does not change the caption.
    ''' </summary>
    Private Sub butSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSelectAll.Click
        Dim i As Integer
        If butSelectAll.Text = "All" Then
            For i = 0 To lbAgeGroup.Items.Count - 1
                lbAgeGroup.SetSelected(i, True)
            Next
            butSelectAll.Text = "Clear"
        Else
            For i = 0 To lbAgeGroup.Items.Count - 1
                lbAgeGroup.SetSelected(i, False)
            Next
            butSelectAll.Text = "All"
        End If
    End Sub

End Class
