' Lets the user pick a range of year-week numbers and one or more indigenous status values, then
' builds an in-memory table of matching children and shows it in crtIndigenousReport. The two week
' text boxes are validated as they change, and labels show the Monday of the start week and the
' day six days after the end week's Monday. The print button validates both weeks again and runs
' one query per selected status. It then copies the names into a typed table and opens the report
' viewer as a modal dialog.
Imports Microsoft.VisualBasic
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports

Public Class frmIndigenousReport
	Dim ds As New DataSet

	Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
		' Both boxes start on the current week. Assigning Text raises the TextChanged handlers
		' below, and the label lines here then overwrite what those handlers wrote.
		MyBase.OnLoad(e)
		Dim dtmToday As Date = Today

		txtStartYW.Text = clsYearWeekDates.GetYWFromDate(dtmToday)
		lblStartDate.Text = GetMondayDateFromYW(txtStartYW.Text)

		txtEndYW.Text = clsYearWeekDates.GetYWFromDate(dtmToday)
		' Six days after the Monday is the last day of that week.
		lblEndDate.Text = CStr(GetMondayDateFromYW(txtEndYW.Text).AddDays(6))
	End Sub

	''' <summary>
	''' This runs on every keystroke, so a half-typed week blanks the label until the value is
	''' valid; the message shows only when the box is not being typed in.
	''' </summary>
	Private Sub txtStartYW_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartYW.TextChanged
		If Not clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
			If Not txtStartYW.Focused Then
				MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
			End If
			lblStartDate.Text = ""
		Else
			lblStartDate.Text = DateAdd(DateInterval.Day, 0, DateCheck(GetMondayDateFromYW(txtStartYW.Text)))
		End If
	End Sub

	Private Sub txtEndYW_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndYW.TextChanged
		If Not clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) Then
			If Not txtEndYW.Focused Then
				MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
			End If
			lblEndDate.Text = ""
		Else
			' The end label is moved six days past the Monday so the shown range covers the whole
			' end week. An invalid entry blanks it, and the message appears only once focus has
			' left the box.
			lblEndDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtEndYW.Text)))
		End If
	End Sub

	Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
		Dim strSQL As String
		Dim dtmEndDate As Date
		Dim dtmStartDate As Date

		' Both weeks are checked again because the text handlers only blank the labels and do not
		' block printing. Nothing checks that the start week comes before the end week. With a
		' reversed pair, BETWEEN matches no rows and the report is empty.
		If clsYearWeekDates.ValidateYearWeek(txtEndYW.Text) AndAlso clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
			dtmStartDate = GetMondayDateFromYW(txtStartYW.Text)
			dtmEndDate = GetMondayDateFromYW(txtEndYW.Text)
			' The end date becomes the last day of the end week; for example, a Monday on the 10th
			' gives the 16th. Both dates are used only in the subtitle.
			dtmEndDate = DateAdd(DateInterval.Day, 6, dtmEndDate)

			Dim tblIndigenousData As New dsReportListings.IndigenousReportDataTable
			Dim objIndigenousRow As DataRow
			Dim dtSite As New DataTable

			' One query runs for each selected status, and its rows are appended in selection
			' order. With nothing selected, the report opens with no rows.
			For Each strIndigStatus As String In lstStatus.SelectedItems
				' RunOldReports picks the table set. It is either Transactions joined on ChildID
				' or AccountTransactions joined on the child GUID, and both filter to fee entries
				' within the week range.
				If RunOldReports() Then
					If strIndigStatus = "Not Specified" Then 'needs to be separate as it looks for "" 
						strSQL = " SELECT DISTINCT Children.IndigenousStatus, Children.Surname, Children.FirstName, Transactions.EntryType " &
								" FROM Transactions" &
								" INNER JOIN Children ON Transactions.ChildID = Children.ID " &
								" WHERE Children.IndigenousStatus = '' and Transactions.YearWeek Between '" & Me.txtStartYW.Text.Replace("'", "''") & "' And '" & Me.txtEndYW.Text.Replace("'", "''") & "' AND Transactions.EntryType = " & EntryTypes.Fees &
								" ORDER By Children.Surname, Children.FirstName  "
					Else
						strSQL = " SELECT DISTINCT Children.IndigenousStatus, Children.Surname, Children.FirstName, Transactions.EntryType " &
								" FROM Transactions" &
								" INNER JOIN Children ON Transactions.ChildID = Children.ID " &
								" WHERE Children.IndigenousStatus = '" & strIndigStatus & "' and Transactions.YearWeek Between '" & Me.txtStartYW.Text.Replace("'", "''") & "' And '" & Me.txtEndYW.Text.Replace("'", "''") & "' AND Transactions.EntryType = " & EntryTypes.Fees &
								" ORDER By Children.Surname, Children.FirstName  "
					End If
				Else
					If strIndigStatus = "Not Specified" Then 'needs to be separate as it looks for "" 
						strSQL = " SELECT DISTINCT Children.IndigenousStatus, Children.Surname, Children.FirstName, AccountTransactions.EntryType " &
								" FROM AccountTransactions" &
								" INNER JOIN Children ON AccountTransactions.ChildGUID = Children.ChildrenGUID " &
								" WHERE Children.IndigenousStatus = '' and AccountTransactions.YearWeek Between '" & Me.txtStartYW.Text.Replace("'", "''") & "' And '" & Me.txtEndYW.Text.Replace("'", "''") & "' AND AccountTransactions.EntryType = " & EntryTypes.Fees &
								" ORDER By Children.Surname, Children.FirstName  "
					Else
						strSQL = " SELECT DISTINCT Children.IndigenousStatus, Children.Surname, Children.FirstName, AccountTransactions.EntryType " &
								" FROM AccountTransactions" &
								" INNER JOIN Children ON AccountTransactions.ChildGUID = Children.ChildrenGUID " &
								" WHERE Children.IndigenousStatus = '" & strIndigStatus & "' and AccountTransactions.YearWeek Between '" & Me.txtStartYW.Text.Replace("'", "''") & "' And '" & Me.txtEndYW.Text.Replace("'", "''") & "' AND AccountTransactions.EntryType = " & EntryTypes.Fees &
								" ORDER By Children.Surname, Children.FirstName  "
					End If
				End If

				dtSite = Vars.gblDBConnector.GetDataTable(strSQL) 'we need to get all records including duplicates (same name, different indigenous status such as Aboriginal not TS Islander, Aboriginal and TS Islander) (same child, different entrytype)

				For Each dtrSite As DataRow In dtSite.Rows
					objIndigenousRow = tblIndigenousData.NewRow
					' The selected list label is stored, not the database value, so the "Not
					' Specified" group carries that label instead of an empty string.
					objIndigenousRow.Item("IndigenousStatus") = strIndigStatus
					objIndigenousRow.Item("Surname") = dtrSite.Item("Surname")
					objIndigenousRow.Item("FirstName") = dtrSite.Item("FirstName")
					tblIndigenousData.Rows.Add(objIndigenousRow)
				Next
			Next

			Me.ProgressBar1.Visible = True
			' The bar is sized to the collected row count and reset to zero before the report is
			' built.
			Me.ProgressBar1.Maximum = tblIndigenousData.Rows.Count
			Me.ProgressBar1.Value = 0

			Dim objdataSet As New DataSet
			objdataSet.Tables.Add(tblIndigenousData)

			Dim objReport As crtIndigenousReport
			objReport = New crtIndigenousReport

			objReport.SetDataSource(objdataSet)
			' Crystal formula text here is a quoted string literal, so apostrophes are stripped
			' from the centre name to keep the literal closed; for example, Kids' Place becomes
			' Kids Place.
			objReport.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "") & "'"

			' When chkSummary is checked, both the group header and Section3 are suppressed; when
			' it is unchecked, both are shown.
			objReport.ReportDefinition.Sections("GroupHeaderSection1").SectionFormat.EnableSuppress = Me.chkSummary.Checked
			objReport.Section3.SectionFormat.EnableSuppress = Me.chkSummary.Checked

			objReport.DataDefinition.FormulaFields("ReportTitle").Text = "'Indigenous Status'"
			' The dates are joined with the default Date-to-String conversion, so their format
			' follows the current culture.
			objReport.DataDefinition.FormulaFields("ReportSubTitle").Text = "'" & "Includes Children Booked between " & dtmStartDate & " and " & dtmEndDate & "'"

			Dim frmNewReport As New frmReportsViewer(objReport, "Indigenous Status Report")
			' ShowDialog blocks until the viewer window is closed.
			frmNewReport.ShowDialog()

		Else
			MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
		End If

	End Sub

	Private Sub frmIndigenousReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

	End Sub
End Class
