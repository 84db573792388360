Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' COVID-19 support: for each week from and to, the fees charged, the CCS fee relief and the gap
''' left to families (from the children's AccountSummary rows), beside the JobKeeper allowance the
''' centre received that week, which is entered in the grid and kept in JobKeeperAllowance.
''' </summary>
Public Class frmCOVID_19Support
    ''' <summary>
    ''' Holds the weeks that Display built. Save and Print read it, which is why they are enabled
    ''' only after Display has run.
    ''' </summary>
    Dim dtWeeks As DataTable

    Private Sub frmCOVID_19Support_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        butSave.Enabled = False
        butPrint.Enabled = False
        txtFromWeekNo.Text = clsCentreDetails.CentreYearWeek
        txtToWeekNo.Text = clsCentreDetails.CentreYearWeek
    End Sub

    Private Sub txtFromWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtFromWeekNo.TextChanged, txtToWeekNo.TextChanged
        ' Shows the Monday of the From week and the Sunday (Monday plus six days) of the To week.
        ' Each label is blank while its text is not a valid year-week.
        lblFromDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtFromWeekNo.Text), CStr(clsYearWeekDates.GetMondayDateFromYW(txtFromWeekNo.Text)), "")
        lblToDate.Text = If(clsYearWeekDates.ValidateYearWeek(txtToWeekNo.Text), CStr(clsYearWeekDates.GetMondayDateFromYW(txtToWeekNo.Text).AddDays(6)), "")
        ' Save and Print work on the weeks Display showed.
        butSave.Enabled = False
        butPrint.Enabled = False
    End Sub

    Private Sub butDisplay_Click(sender As Object, e As EventArgs) Handles butDisplay.Click
        ' Year-weeks are compared as text, which orders correctly for validated four-digit YYWW
        ' values; for example "2012" comes before "2015".
        If Not clsYearWeekDates.ValidateYearWeek(txtFromWeekNo.Text) OrElse Not clsYearWeekDates.ValidateYearWeek(txtToWeekNo.Text) OrElse txtFromWeekNo.Text > txtToWeekNo.Text Then
            MsgBox("Please check Starting  - Ending Weeks", , "Sorry")
            Exit Sub
        End If

        ' Fees and CCS are summed per week across all children in AccountSummary. The JobKeeper
        ' rows are read as they are.
        Dim dtSummary As DataTable = QueryTable(" Select YearWeek, Sum(WeeklyFee) AS SumWeeklyFee, Sum(CCSAmount) AS SumCCSAmount From AccountSummary " &
                                                " Where YearWeek Between ? And ? Group By YearWeek ", txtFromWeekNo.Text, txtToWeekNo.Text)
        Dim dtJobKeeper As DataTable = QueryTable(" Select YearWeek, Amount From JobKeeperAllowance Where YearWeek Between ? And ? ", txtFromWeekNo.Text, txtToWeekNo.Text)

        dtWeeks = New DataTable("COVID19Support")
        dtWeeks.Columns.Add("YearWeek", GetType(String))
        dtWeeks.Columns.Add("WeekStarting", GetType(Date))
        dtWeeks.Columns.Add("Fees", GetType(Decimal))
        dtWeeks.Columns.Add("CCS", GetType(Decimal))
        dtWeeks.Columns.Add("GapFees", GetType(Decimal))
        dtWeeks.Columns.Add("JobKeeper", GetType(Decimal))

        ' One line for every week of the range, whether or not it has any fees.
        Dim YearWeek As String = txtFromWeekNo.Text
        ' AddToYW advances one week at a time, and the text comparison ends the loop once the week
        ' passes the To week.
        Do While YearWeek <= txtToWeekNo.Text
            Dim Fees As Decimal = 0D, CCS As Decimal = 0D, JobKeeper As Decimal = 0D
            ' Select filters the rows already read into memory. If a week matches several
            ' JobKeeper rows, their amounts are added together.
            For Each row As DataRow In dtSummary.Select("YearWeek = '" & YearWeek & "'")
                Fees += DecCheck(row("SumWeeklyFee"))
                CCS += DecCheck(row("SumCCSAmount"))
            Next
            For Each row As DataRow In dtJobKeeper.Select("YearWeek = '" & YearWeek & "'")
                JobKeeper += DecCheck(row("Amount"))
            Next
            ' GapFees is fees less CCS; for example, 1200.00 in fees and 900.00 in CCS leave
            ' 300.00.
            dtWeeks.Rows.Add(YearWeek, clsYearWeekDates.GetMondayDateFromYW(YearWeek), Fees, CCS, Fees - CCS, JobKeeper)
            YearWeek = clsYearWeekDates.AddToYW(YearWeek, 1)
        Loop
        ' Only the JobKeeper amount is entered here.
        For Each column As DataColumn In dtWeeks.Columns
            column.ReadOnly = column.ColumnName <> "JobKeeper"
        Next

        grdWeeks.DataSource = dtWeeks
        butSave.Enabled = True
        butPrint.Enabled = True
    End Sub

    ''' <summary>Keeps each week's JobKeeper amount: one JobKeeperAllowance row a week.</summary>
    Private Sub butSave_Click(sender As Object, e As EventArgs) Handles butSave.Click
        ' EndEdit commits a cell still being edited, so its amount reaches dtWeeks before the rows
        ' are read.
        grdWeeks.EndEdit()
        For Each row As DataRow In dtWeeks.Rows
            Dim YearWeek As String = row("YearWeek").ToString
            ' A week that already has a row is updated, even to zero. A week without one gets a
            ' new row only for a non-zero amount, so weeks left at zero add no rows.
            If NumCheck(QueryTable("Select Count(*) From JobKeeperAllowance Where YearWeek = ?", YearWeek).Rows(0)(0)) > 0 Then
                Execute("Update JobKeeperAllowance Set Amount = ? Where YearWeek = ?", DecCheck(row("JobKeeper")), YearWeek)
            ElseIf DecCheck(row("JobKeeper")) <> 0 Then
                Execute("Insert Into JobKeeperAllowance (JobKeeperAllowanceGuid, YearWeek, Amount) Values (?, ?, ?)", Guid.NewGuid.ToString, YearWeek, DecCheck(row("JobKeeper")))
            End If
        Next
        dtWeeks.AcceptChanges()
    End Sub

    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click
        grdWeeks.EndEdit()
        Dim ds As New DataSet
        ' A copy is added because a DataTable can belong to only one DataSet. This way Print can
        ' be pressed again without dtWeeks still belonging to an earlier set.
        ds.Tables.Add(dtWeeks.Copy())

        Dim rpt As ReportDocument = New crtCOVID_19Support
        rpt.SetDataSource(ds)
        ' Formula fields take formula text, so the name is wrapped in single quotes with any quote
        ' inside it doubled; for example, O'Brien becomes 'O''Brien'.
        rpt.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        rpt.DataDefinition.FormulaFields("PrintRange").Text = String.Format("'From {0}  -  To {1} '", lblFromDate.Text, lblToDate.Text)

        Dim vwr As New frmReportsViewer(rpt, "COVID-19 Support")
        vwr.ShowDialog()
        vwr.Dispose()
    End Sub

    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(sql, cn)
                For Each value In values
                    da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
                Next
                da.Fill(table)
            End Using
        End Using
        Return table
    End Function

    ''' <summary>
    ''' Each statement runs on its own connection. Save therefore issues one count query and at most
    ''' one write per week, each opened and closed separately.
    ''' </summary>
    Private Shared Sub Execute(sql As String, ParamArray values As Object())
        Using cn As New OleDbConnection(gblConnectionString)
            Using cmd As New OleDbCommand(sql, cn)
                For Each value In values
                    cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, value)
                Next
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub
End Class
