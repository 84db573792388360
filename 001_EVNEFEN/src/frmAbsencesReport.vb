' Lists visible children with their guardian names and year-to-date absence counts, and prints
' three absence reports for the children picked in the grid: a register of each absence, a
' per-child summary, and an alert list of recent absences. Loading fills the grid from the
' children query and sets the date pickers to the July–June year that contains today. Each print
' button reads the same shared inputs: the grid's selected rows, the start and end pickers, and
' the absence threshold typed in txtAbsCount. Each button builds an SQL query, fills a typed
' dataset, binds that dataset to a Crystal report, and opens the report in a non-modal viewer.
' Pre-school centres read a different table set for the register and hide some report objects.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports EVNEFEN.dsAbsenceReportCCS

Public Class frmAbsencesReport

    ''' <summary>
    ''' Dataset for the pre-school register path. The summary and alert buttons declare their own
    ''' local ds, which hides this field inside those methods.
    ''' </summary>
    Dim ds As New dsAbsenceReport
    ''' <summary>
    ''' Its ChildrenParent table is bound to the grid and keeps its Selected flags between clicks.
    ''' Its Absences table feeds the register on the non-pre-school path.
    ''' </summary>
    Dim ds_CCS As New dsAbsenceReportCCS

    Private Sub frmAbsencesReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim gblConnection As New Data.OleDb.OleDbConnection(gblConnectionString)
        Dim oleDbCommand As New Data.OleDb.OleDbCommand
        Dim daChildren As New OleDb.OleDbDataAdapter

        Dim sSQL As String

        ' Both queries return the same aliases (ChildID, FamilyID, YTDAbsences), so one table and
        ' one set of grid columns serve either centre type. On the second path FamilyID holds the
        ' family GUID and YTDAbsences comes from CCSEnrolments. The inner join there lists only
        ' children that have an enrolment row, and lists a child once per enrolment row.
        If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
            sSQL = "Select Children.ID as ChildID, Children.ChildrenGUID, Children.Surname, Children.FirstName, Families.GuardiansSurname, Families.GuardiansFirstName, Children.Visible, Children.FamilyID, Children.YTDAbsences " &
                                "FROM Children INNER JOIN Families ON Children.FamilyID = Families.ID " &
                                "WHERE Children.Visible = -1 Order By  GuardiansSurname,GuardiansFirstName, Surname, Firstname "
        Else
            sSQL = "Select Children.ID as ChildID, Children.ChildrenGuid, Children.Surname, Children.FirstName, Families.GuardiansSurname, Families.GuardiansFirstName, Children.Visible, Children.FamilyGuid as FamilyID, CCSEnrolments.AbsenceCount as YTDAbsences " &
                                "FROM CCSEnrolments INNER Join (Children INNER Join Families On Children.FamilyGuid = Families.FamilyGuid) ON CCSEnrolments.childGuid = Children.ChildrenGUID " &
                                "WHERE Children.Visible = -1 Order By  GuardiansSurname,GuardiansFirstName, Surname, Firstname "
        End If
        ' The adapter opens and closes the connection itself during Fill, so the connection is
        ' never opened explicitly.
        daChildren.SelectCommand = oleDbCommand
        oleDbCommand.CommandText = sSQL
        oleDbCommand.Connection = gblConnection
        daChildren.Fill(ds_CCS.ChildrenParent)
        ' Only the columns defined in the designer are shown. The sort buttons look those columns
        ' up by name.
        dgvChildGuardian.AutoGenerateColumns = False
        dgvChildGuardian.DataSource = ds_CCS.ChildrenParent


        Dim StartYear As Integer

        ' Months July to December begin the year in the current calendar year; January to June
        ' begin it in the previous one. Example: run in March, the range is July 2 of last year to
        ' June 30 of this year. Run in August, it is July 2 of this year to June 30 of next year.
        If Today.Month > 6 Then
            StartYear = Today.Year
        Else
            StartYear = Today.Year - 1
        End If

        dtpStart.Value = New Date(StartYear, 7, 2)
        dtpEnd.Value = New Date(StartYear + 1, 6, 30)

    End Sub

    ''' <summary>
    ''' The print buttons read SelectedRows, so this makes every listed child a candidate for the
    ''' reports.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        dgvChildGuardian.SelectAll()
    End Sub


    ''' <summary>
    ''' Flags the selected children that meet the threshold and turns their GUIDs into an IN clause.
    ''' It then loads their absences within the date range and shows the register.
    ''' </summary>
    Private Sub butPrintRegister_Click(sender As Object, e As EventArgs) Handles butPrintRegister.Click

        Dim ChildList As String = ""
        Dim crtAbsenceReport As crtAbsenceReport

        '  initialise all selected to False
        For Each drLoop As DataRow In ds_CCS.ChildrenParent.Rows
            ' The flags live in the bound table and survive earlier clicks, so they are cleared
            ' before the new selection is marked.
            drLoop.Item("Selected") = False
        Next

        '  figure out who has been highlighted for printing and set their "selected" = true
        For Each drChild As DataGridViewRow In dgvChildGuardian.SelectedRows
            If drChild.DataBoundItem IsNot Nothing Then
                ' A threshold that gives zero, including a blank box, disables the filter.
                ' Otherwise a child is kept when its YTD absences are at least the threshold.
                ' Example: threshold 5 keeps a child with 5 and drops one with 4. The summary and
                ' alert buttons use strictly greater instead.
                If NumCheck(Val(txtAbsCount.Text)) = 0 OrElse (NumCheck(drChild.DataBoundItem.item("YTDAbsences")) >= Val(txtAbsCount.Text)) Then
                    drChild.DataBoundItem.item("Selected") = True
                    ChildList &= "'" & drChild.DataBoundItem.item("ChildrenGUID") & "',"
                End If
            End If
        Next

        ' The trailing comma is trimmed. With no child passing, the clause matches no rows. Example:
        ' two children give "in ('a','b')".
        If ChildList = "" Then
            ChildList = " and 1=0"
        Else
            ChildList = " and Children.ChildrenGUID in (" & ChildList.TrimEnd(",") & ")"
        End If

        ' The AccountTransactions query is used only when the start date is on or after the fixed
        ' cut-off and the centre is not pre-school. Every other case reads hour-absence rows from
        ' Transactions into ds. Both paths build the same report class, each bound to its own
        ' dataset.
        If dtpStart.Value >= #7/2/2018# And clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
            ds_CCS.Absences.Clear()
            ' In Access IIF, a null AbsenceCount fails the comparison, so both null and
            ' non-positive counts become 0. Sorting by guardian surname first keeps each family's
            ' children together.
            Dim sSQL = " Select Families.ID as FamilyID, Children.ID as ChildID, Children.ChildrenGUID, Children.Surname, Children.FirstName, Families.GuardiansSurname, Families.GuardiansFirstName,
        AccountTransactions.TransDate, AccountTransactions.Description, AccountTransactions.SessionHours as Hours, AccountTransactions.Absent, Children.FamilyGuid,
        IIF(CCSEnrolments.AbsenceCount > 0, CCSEnrolments.AbsenceCount,0) as YTDAbsences, CCSEnrolments.enrolmentID, CCSEnrolments.latestStatus, CCSEnrolments.arrangementType
 FROM  ((AccountTransactions INNER JOIN Children On AccountTransactions.ChildGUID = Children.ChildrenGUID) INNER JOIN Families On Children.FamilyGuid = Families.FamilyGuid) INNER JOIN CCSEnrolments On Children.ChildrenGUID = CCSEnrolments.childGuid
 WHERE AccountTransactions.Absent = -1 And AccountTransactions.TransDate >= " & SqlDate(dtpStart.Value) &
                "  And  AccountTransactions.TransDate <=  " & SqlDate(dtpEnd.Value) & ChildList & " Order by Families.GuardiansSurname, Children.Surname, Children.FirstName, Children.ChildrenGUID, AccountTransactions.TransDate "
            Dim daAbsences1 = New OleDbDataAdapter(sSQL, gblConnectionString)
            daAbsences1.Fill(ds_CCS.Absences)

            crtAbsenceReport = New crtAbsenceReport()
            CType(crtAbsenceReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).SetDataSource(ds_CCS)
        Else
            ds.Absences.Clear()
            ' The WHERE clause keeps only 'Hrs Absence' rows, so the computed Absent column is
            ' true on every row returned.
            Dim sSQL = " Select Families.ID as FamilyID, Children.ID as ChildID, Children.ChildrenGUID, Children.Surname, Children.FirstName, Families.GuardiansSurname, Families.GuardiansFirstName,
        Transactions.TransDate, Transactions.Description, Transactions.Hours, Transactions.SessionType = 'Hrs Absence' as Absent, Children.FamilyGuid 
 FROM (Transactions INNER JOIN Children On Transactions.ChildGUID = Children.ChildrenGUID) INNER JOIN Families On Children.FamilyGuid = Families.FamilyGuid 
 WHERE Transactions.SessionType = 'Hrs Absence' And Transactions.TransDate >= " & SqlDate(dtpStart.Value) &
                "  And  Transactions.TransDate <=  " & SqlDate(dtpEnd.Value) & ChildList & " Order by Children.Surname, Children.FirstName, Children.ChildrenGUID, Transactions.TransDate "
            Dim daAbsences1 = New OleDbDataAdapter(sSQL, gblConnectionString)
            daAbsences1.Fill(ds.Absences)

            crtAbsenceReport = New crtAbsenceReport()
            CType(crtAbsenceReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).SetDataSource(ds)

        End If

        ' Crystal formula text must be a quoted string literal. Apostrophes are removed from the
        ' centre name so they cannot end the literal early; for example, St Mary's becomes 'St
        ' Marys'.
        CType(crtAbsenceReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "") & "'"
        ' The escaped slashes print a literal slash whatever date separator the current culture
        ' uses.
        CType(crtAbsenceReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("FromDate").Text = "'" & dtpStart.Value.ToString("dd\/MM\/yyyy") & "'"
        CType(crtAbsenceReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("ToDate").Text = "'" & dtpEnd.Value.ToString("dd\/MM\/yyyy") & "'"

        ' Both YTD objects are suppressed for pre-school centres and shown otherwise. The
        ' pre-school absences query selects no YTDAbsences column.
        CType(crtAbsenceReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).ReportDefinition.ReportObjects.Item("txtAbsencesOnEnrolment").ObjectFormat.EnableSuppress = clsCentreDetails.CentreType = TypeOfCentre.PreSchool
        CType(crtAbsenceReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).ReportDefinition.ReportObjects.Item("YTDAbsences1").ObjectFormat.EnableSuppress = clsCentreDetails.CentreType = TypeOfCentre.PreSchool


        ' Show rather than ShowDialog, so this form stays usable while the report is open.
        Dim RptViewer = New frmReportsViewer(crtAbsenceReport, "Absence Reports")
        RptViewer.WindowState = FormWindowState.Normal
        RptViewer.Show()

    End Sub

    ''' <summary>
    ''' Reads absent AccountTransactions rows in the range, ordered by child and then date, for
    ''' every centre type. It walks them child by child and counts distinct absence dates for each
    ''' selected child.
    ''' </summary>
    Private Sub butPrintSummary_Click(sender As Object, e As EventArgs) Handles butPrintSummary.Click
        ' recreate the additions on selected clients as in above but for the dsReportAbsences ts not ch
        Dim Date1 As Date
        Dim dt As DataTable
        Dim sql As String = " SELECT Children.ChildrenGuid , Children.Surname, Children.FirstName, AccountTransactions.SessionName, AccountTransactions.TransDate, AccountTransactions.SessionType, CCSEnrolments.AbsenceCount as YTDAbsences  " &
                " FROM AccountTransactions, Children, CCSEnrolments "
        sql = sql & " WHERE AccountTransactions.ChildGuid = Children.ChildrenGuid AND  " &
                " AccountTransactions.Absent = -1  And  CCSEnrolments.childGuid = Children.ChildrenGuid and  " &
                "(AccountTransactions.TransDate >= #" + dtpStart.Value.ToString("MM\/dd\/yyyy") +
                "# And  AccountTransactions.TransDate <= #" + dtpEnd.Value.ToString("MM\/dd\/yyyy") +
                "#) "          '   make Feb 1990 into 1/2/1990 don't ask why!!!
        ' The threshold here is strict. Example: 5 keeps only children whose enrolment count is 6
        ' or more.
        If (NumCheck(txtAbsCount.Text) > 0) Then
            sql = sql & " and CCSEnrolments.AbsenceCount > " & NumCheck(txtAbsCount.Text)
        End If
        sql += " ORDER BY     Children.Surname, Children.FirstName, TransDate "
        dt = Vars.gblDBConnector.GetDataTable(sql)
        Dim ds As New dsAbsenceReportCCS
        Dim Row As SummaryTableRow = Nothing
        Dim oldChild As String = ""
        Dim newChild As Boolean = True
        Dim isSelected As Boolean = False
        For Each row1 As DataRow In dt.Rows

            ' The rows are sorted by child, so a change of GUID marks the first row of the next
            ' child's group.
            If oldChild <> row1.Item("ChildrenGuid") Then
                newChild = True
            Else
                newChild = False
            End If


            If newChild Then
                isSelected = False
                oldChild = row1.Item("ChildrenGuid")

                ' A child counts as selected when any selected grid row carries the same GUID.
                For Each drChild As DataGridViewRow In dgvChildGuardian.SelectedRows
                    If drChild.DataBoundItem.item("ChildrenGuid") = oldChild Then
                        isSelected = True
                        Exit For
                    End If
                Next

                ' The first row of a child starts the period count at 1. Later rows add to it only
                ' when their date differs from the row before. Example: rows dated 3, 3, 4 give a
                ' count of 2.
                Row = ds.SummaryTable.NewSummaryTableRow
                Row.Surname = row1.Item("Surname").ToString
                Row.Firstname = row1.Item("FirstName").ToString
                Row.AbsencesForSelectedPeriod = 1
                Row.AbsencesYTD = NumCheck(row1.Item("YTDAbsences"))

            Else
                ' Row is the same object that was added to the table on the child's first row, so
                ' later increments still show in the report. For unselected children Row is never
                ' added and is simply replaced.
                If Date1 <> row1.Item("TransDate") Then
                    Row.AbsencesForSelectedPeriod += 1
                End If
            End If
            Date1 = row1.Item("TransDate")
            ' A selected child's row is added once, on its first transaction row.
            If newChild And isSelected Then
                ds.SummaryTable.AddSummaryTableRow(Row)
                newChild = False
            End If

        Next

        Dim crtAbsenceSummary As crtAbsencesSummary
        crtAbsenceSummary = New crtAbsencesSummary()
        CType(crtAbsenceSummary, CrystalDecisions.CrystalReports.Engine.ReportDocument).SetDataSource(ds)
        CType(crtAbsenceSummary, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "") & "'"
        CType(crtAbsenceSummary, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("FromDate").Text = "'From: " & dtpStart.Value.ToString("dd\/MM\/yyyy") & "'"
        CType(crtAbsenceSummary, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("ToDate").Text = "'To:   " & dtpEnd.Value.ToString("dd\/MM\/yyyy") & "'"
        If (NumCheck(txtAbsCount.Text) > 0) Then
            CType(crtAbsenceSummary, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("MinNumber").Text = "'Absences >   " & txtAbsCount.Text + "'"
        End If
        ' The object named Text1 is hidden for pre-school centres only.
        If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then CType(crtAbsenceSummary, CrystalDecisions.CrystalReports.Engine.ReportDocument).ReportDefinition.ReportObjects.Item("Text1").ObjectFormat.EnableSuppress = True

        Dim RptViewer = New frmReportsViewer(crtAbsenceSummary, "Absence Summary Report")
        RptViewer.WindowState = FormWindowState.Normal
        RptViewer.Show()
    End Sub

    Private Sub butSortByChild_Click(sender As Object, e As EventArgs) Handles butSortByChild.Click
        dgvChildGuardian.Sort(dgvChildGuardian.Columns("ChildSurname"), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    Private Sub butSortByGuardian_Click(sender As Object, e As EventArgs) Handles butSortByGuardian.Click
        dgvChildGuardian.Sort(dgvChildGuardian.Columns("GuardianSurname"), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    ''' <summary>
    ''' Reads EntryType 2 transactions in the range, newest first within each child. For each
    ''' selected child it lists absent rows from the most recent backwards and stops at the first
    ''' row that is not absent, which leaves that child's current run of absences. Example: absent,
    ''' absent, present, absent lists only the first two.
    ''' </summary>
    Private Sub butPrintAlert_Click(sender As Object, e As EventArgs) Handles butPrintAlert.Click
        ' recreate the additions on selected clients as in above but for the dsReportAbsences ts not ch
        Dim sql As String = ""
        Dim Date1 As Date
        Dim Date2 As Date
        Date1 = dtpStart.Value

        Date2 = dtpEnd.Value

        sql = " SELECT Children.ChildrenGuid , Children.Surname, Children.FirstName, AccountTransactions.SessionName, AccountTransactions.TransDate, AccountTransactions.SessionType, AccountTransactions.Absent, CCSEnrolments.AbsenceCount as YTDAbsences  " &
                " FROM AccountTransactions, Children, CCSEnrolments "
        sql = sql & " WHERE AccountTransactions.ChildGuid = Children.ChildrenGuid AND" &
                " AccountTransactions.EntryType = 2 And  CCSEnrolments.childGuid = Children.ChildrenGuid and  " &
                "(AccountTransactions.TransDate >= #" + dtpStart.Value.ToString("MM\/dd\/yyyy") +
                "# And  AccountTransactions.TransDate <= #" + dtpEnd.Value.ToString("MM\/dd\/yyyy") +
                "#) "          '   make Feb 1990 into 1/2/1990 don't ask why!!!
        If (NumCheck(txtAbsCount.Text) > 0) Then
            sql = sql & " and CCSEnrolments.AbsenceCount > " & NumCheck(txtAbsCount.Text)
        End If

        ' Descending dates make each child's walk start at the most recent transaction, which the
        ' stop rule depends on.
        sql += " ORDER BY     Children.Surname, Children.FirstName, TransDate Desc "
        Dim dt As DataTable = Vars.gblDBConnector.GetDataTable(sql)
        Dim ds As New dsAbsenceReport
        Dim Row As dsAbsenceReport.AbsenceAlertRow = Nothing
        Dim oldChild As String = ""
        Dim newChild As Boolean = True
        Dim selected As Boolean = False
        For Each row1 As DataRow In dt.Rows

            ' On a new GUID, newChild is set False to reopen processing. It is set True later as a
            ' stop flag, once a non-absent row ends the run.
            If oldChild <> row1.Item("ChildrenGuid") Then
                oldChild = row1.Item("ChildrenGuid")
                selected = False
                newChild = False
            End If
            If Not newChild Then
                For Each drChild As DataGridViewRow In dgvChildGuardian.SelectedRows
                    If drChild.DataBoundItem.item("ChildrenGuid") = oldChild Then
                        selected = True
                        Exit For
                    End If
                Next

                If selected Then

                    If BoolCheck(row1.Item("Absent")) Then
                        Row = ds.AbsenceAlert.NewAbsenceAlertRow
                        Row.Surname = row1.Item("Surname").ToString
                        Row.Firstname = row1.Item("Firstname").ToString
                        ' Taking the date part drops the time of day.
                        Row.DateOfAbsence = CDate(row1.Item("TransDate")).Date
                        Row.SessionType = row1.Item("SessionName").ToString
                        ds.AbsenceAlert.AddAbsenceAlertRow(Row)
                    Else
                        ' Stops the rest of this child's rows from being examined until the GUID
                        ' changes.
                        newChild = True

                    End If
                End If

            End If


        Next

        ' The report gets the same quoted centre name and dates as the other reports, plus the
        ' threshold caption when a threshold is set.
        Dim crtAbsenceAlert As crtAbsenceAlert
        crtAbsenceAlert = New crtAbsenceAlert()
        CType(crtAbsenceAlert, CrystalDecisions.CrystalReports.Engine.ReportDocument).SetDataSource(ds)
        CType(crtAbsenceAlert, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "") & "'"
        CType(crtAbsenceAlert, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("FromDate").Text = "'From: " & dtpStart.Value.ToString("dd\/MM\/yyyy") & "'"
        CType(crtAbsenceAlert, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("ToDate").Text = "'To:   " & dtpEnd.Value.ToString("dd\/MM\/yyyy") & "'"

        If (NumCheck(txtAbsCount.Text) > 0) Then
            CType(crtAbsenceAlert, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataDefinition.FormulaFields("MinNumber").Text = "'Absences >   " & txtAbsCount.Text + "'"
        End If

        Dim RptViewer = New frmReportsViewer(crtAbsenceAlert, "Absence Summary Report")
        RptViewer.WindowState = FormWindowState.Normal
        RptViewer.Show()
    End Sub
End Class
