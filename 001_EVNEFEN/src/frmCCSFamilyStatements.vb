' Lets the user pick families and a year-week range, then prints, saves as PDF, emails or previews
' their account statements. On load, InitFamilyTable builds the family grid on a background
' thread, and the dispatcher captured in the Load handler carries its control updates back to the
' UI thread. BeginLongTask and FinishLongTask bracket each long job: they disable Panel1 and set
' isBusy, which stops the form closing. The PrintStatement tick in dtFamily is the shared
' selection. List choices, Select All and Retry set it, and GetSelectedFamilyList turns ticked
' rows into the Guid-keyed dictionary given to the report generators. With the new report format,
' statements go through FamilyStatementReportGenerator in concurrent tasks whose failures land in
' the Message column; otherwise ProcessReportsFallback uses the older statement makers.
Option Explicit On

Imports System.Collections.Concurrent
Imports System.IO
Imports System.Threading
Imports KindyManager.Reports
Imports KindyManager.Services
Imports Microsoft.VisualBasic.ApplicationServices

Public Class frmCCSFamilyStatements

    Dim conn As OleDb.OleDbConnection
    Dim MyUserSettings As clsUserDefaults
    Private PrintCCMSStatement As Boolean
    ''' <summary>
    ''' Built on a background thread by InitFamilyTable and bound to DgvFamilies; its PrintStatement
    ''' and Message columns carry the selection and the send errors for every other method.
    ''' </summary>
    Private dtFamily As DataTable = Nothing
    ''' <summary>
    ''' Captured on the UI thread in the Load handler; every method that may run on a pool thread
    ''' (progress, errors, busy state, report options) goes through it to touch controls, so it must
    ''' be set before any of them is called.
    ''' </summary>
    Private uiDispatcher As Windows.Threading.Dispatcher
    ''' <summary>
    ''' Set after the first successful subsidy sync, so later prints or previews from the same form
    ''' skip the sync even if the date range changes.
    ''' </summary>
    Private subsidiesSynchronised As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on a pool thread from the Load handler. The query returns one row per visible child, so
    ''' rows are grouped by FamilyGuid and each family gets one row. The family fields come from its
    ''' first child row, and all child names are joined; for example, children Ann Lee and Bo Lee
    ''' give "Ann Lee, Bo Lee". Families with no visible child get no row. GroupBy keeps first-seen
    ''' order, so the surname ordering from the SQL survives.
    ''' </summary>
    Private Sub InitFamilyTable()
        Dim familySql = <![CDATA[
                            Select f.ID, f.FamilyGuid, f.GuardiansSurname, f.GuardiansFirstName, f.Email,
                                f.PrintStatement, c.FirstName + ' ' + c.Surname as ChildName  
                                From Families as f
                                    Inner Join Children as c On f.FamilyGuid = c.FamilyGuid
                                Where c.Visible = True 
                            Order By f.GuardiansSurname, f.GuardiansFirstName]]>.Value
        Dim familyTable = Vars.gblDBConnector.GetDataTable(familySql)
        dtFamily = New DataTable()
        dtFamily.Columns.Add("ID", GetType(Long))
        dtFamily.Columns.Add("FamilyGuid", GetType(String))
        dtFamily.Columns.Add("GuardiansSurname", GetType(String))
        dtFamily.Columns.Add("GuardiansFirstName", GetType(String))
        dtFamily.Columns.Add("Email", GetType(String))
        dtFamily.Columns.Add("PrintStatement", GetType(Boolean))
        dtFamily.Columns.Add("Message", GetType(String))
        dtFamily.Columns.Add("Children", GetType(String))

        ' The group's first row is used for the family columns because every row in the group
        ' repeats the same family data.
        For Each gRow In familyTable.AsEnumerable().GroupBy(Function(r) r("FamilyGuid"))
            Dim dr = gRow.FirstOrDefault
            Dim newRow = dtFamily.NewRow()
            newRow("ID") = dr("ID")
            newRow("FamilyGuid") = dr("FamilyGuid")
            newRow("GuardiansSurname") = dr("GuardiansSurname")
            newRow("GuardiansFirstName") = dr("GuardiansFirstName")
            newRow("Email") = dr("Email")
            ' Every family starts unticked; the list combo, Select All or manual ticks decide what
            ' gets printed.
            newRow("PrintStatement") = False
            newRow("Children") = String.Join(", ", From r2 In gRow Select r2("ChildName"))
            dtFamily.Rows.Add(newRow)
        Next

        ' The grid may only be touched on the UI thread, so the binding is marshalled through the
        ' dispatcher captured at load.
        uiDispatcher.Invoke(Sub()
                                DgvFamilies.AutoGenerateColumns = False
                                DgvFamilies.DataSource = dtFamily
                            End Sub)
    End Sub

    Private Function ShouldSyncSubsidies() As Boolean
        'If the user selects "User new report format" but doesn't select any entitlements, 
        'there is no need to sync subsidies. Simply proceeds to generate reports.
        If subsidiesSynchronised Then Return False
        ' The sync only runs when the new report format, the sync box and the entitlements box are
        ' all ticked, and only once per form instance because of subsidiesSynchronised.
        If Not chkNewReportFormat.Checked Then Return False
        If Not chkSyncSubsidies.Checked Then Return False
        If Not chkEntitlements.Checked Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Turns the two year-week boxes into a whole-week range: the Monday of the From week through
    ''' the Sunday (Monday plus 6 days) of the To week.
    ''' </summary>
    Private Function GetSelectedDateRange() As Tuple(Of Date, Date)
        Dim fromDate = clsYearWeekDates.GetMondayDateFromYW(txtFromWeekNo.Text)
        Dim toDate = clsYearWeekDates.GetMondayDateFromYW(txtToWeekNo.Text).AddDays(6)
        Return Tuple.Create(fromDate, toDate)
    End Function

    ''' <summary>
    ''' Persists the checkbox choices under the "FamilyStatements" defaults that the Load handler
    ''' reads back; the option numbers must stay paired with those read in Load.
    ''' </summary>
    Private Sub SaveUserOptions()
        MyUserSettings.propUserOption1 = chkSummary.Checked
        MyUserSettings.propUserOption2 = chkBpay.Checked
        MyUserSettings.propUserOption3 = chkBond.Checked
        MyUserSettings.propUserOption5 = chkTransactions.Checked
        MyUserSettings.propUserOption6 = chkEntitlements.Checked
        MyUserSettings.propUserOption7 = chkNewReportFormat.Checked
        MyUserSettings.UpdateDefault()
    End Sub

    ''' <summary>
    ''' Walks the grid in order. At the first row with a non-empty Message it shows Retry and stops;
    ''' each row before it has an empty message, so its PrintStatement is set to False.
    ''' </summary>
    Public Sub CheckForFailures()
        Dim row As DataGridViewRow
        ' Check for failures and select them for resending
        For Each row In DgvFamilies.Rows
            ' Formatting through "{0}" turns a DBNull or Nothing cell into an empty string, so the
            ' comparison works on rows never given a message.
            If String.Format("{0}", row.Cells("Message").Value) > "" Then
                butRetryEmails.Visible = True
                Exit For
            Else
                row.Cells("PrintStatement").Value = String.Format("{0}", row.Cells("Message").Value) > ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Passed as the options callback to FamilyStatementReportGenerator, so it fills the report
    ''' options from the form's checkboxes and heading button.
    ''' </summary>
    Private Sub SetReportOptions(options As SubsidyReport.SubsidyReportOptions)
        ' Email sends call this on pool threads, so the controls are read on the UI thread.
        uiDispatcher.Invoke(
            Sub()
                options.ShowPayByBPAY = chkBpay.Checked
                options.ShowBond = chkBond.Checked
                options.ReportTitle = butReportHeading.Text
                options.PrintAccountSummary = chkSummary.Checked
                options.PrintAccountTransactions = chkTransactions.Checked
                options.PrintStatementOfEntitlement = chkEntitlements.Checked
            End Sub)
    End Sub

    ''' <summary>
    ''' Older report path, used when the new format box is unticked. It picks the summary or
    ''' detailed maker, copies the form settings into it, and lets PrintReport drive progress and
    ''' error reporting through this form's two handlers. The destination is the "Printer", "PDF" or
    ''' "Email" string chosen by the button that was clicked.
    ''' </summary>
    Private Sub ProcessReportsFallback(destination As String, familyList As Dictionary(Of Guid, String))
        Dim sm As CCSFamilyStatementBase
        If chkSummary.Checked Then
            sm = New CCSStatementMakerSummary()
            sm.ReportFormat = "Summary"
        Else
            sm = New CCSStatementMaker()
            sm.ReportFormat = "Detailed"
        End If

        sm.EmailFolder = FileManager.Instance.GetFamilyStatementsFolderPath
        sm.EmailMessage = txtMessage.Text
        sm.EmailSubject = txtSubject.Text
        sm.EnvelopLayout = chkEnvelop.Checked

        Dim range = GetSelectedDateRange()
        Dim fromDate = range.Item1
        Dim toDate = range.Item2
        sm.FromDate = fromDate
        sm.ShowBPAY = chkBpay.Checked
        sm.ToDate = toDate
        sm.ShowBond = chkBond.Checked
        sm.ShowClass = chkClass.Checked
        sm.FamilyStatementHeader = butReportHeading.Text
        sm.NoFeeReliefMessage = "CentreLink will NOT pay fee relief if an attendance is not signed in and signed out."

        ' The progress and email error handlers are passed as delegates, so the maker can report
        ' per family; both handlers marshal to the UI thread themselves.
        sm.PrintReport(familyList, txtFromWeekNo.Text, txtToWeekNo.Text, destination,
                       AddressOf ProgressUpdateHandler,
                       AddressOf OnSendEmailErrorHandler, "", "")
    End Sub

    ''' <summary>
    ''' Safe to call from pool threads because all work is dispatched to the UI thread. Each call
    ''' replaces the status text, and an increment is applied only if it would not pass Maximum. For
    ''' example, with Maximum 5 and Value 5, an increment of 1 is skipped but the text still
    ''' changes. Callers pass 1 once per finished family so the bar ends at the family count.
    ''' </summary>
    Public Sub ProgressUpdateHandler(message As String, Optional incrementValue As Integer = 0)
        uiDispatcher.Invoke(
            Sub()
                lblProgressText.Text = message

                If progbarUpdate.Value + incrementValue <= progbarUpdate.Maximum Then
                    progbarUpdate.Increment(incrementValue)
                End If
            End Sub)
    End Sub

    ''' <summary>
    ''' This method invokes on the UI Thread
    ''' </summary>
    Public Sub OnSendEmailErrorHandler(errorDetails As CCSFamilyStatementBase.EmailSendError)
        ' The row is looked up in the bound DataTable by FamilyGuid; if the family is not in the
        ' grid, the error is dropped.
        Dim dt = CType(DgvFamilies.DataSource, DataTable)
        Dim familyRow = dt.Select($"FamilyGuid = '{errorDetails.FamilyId}'").FirstOrDefault
        If familyRow Is Nothing Then Return

        uiDispatcher.Invoke(Sub()
                                ' The inner exception's message is appended when present; without
                                ' one, only a trailing space follows the error text. Retry and
                                ' CheckForFailures both key off this column.
                                familyRow("Message") = (errorDetails.ErrorMessage & $" {errorDetails.Exception?.InnerException?.Message}")
                            End Sub)
    End Sub

    Private Sub butSelect_Click(sender As Object, e As EventArgs) Handles butSelect.Click
        Dim BlSelect As Boolean
        ' The button text doubles as the toggle state: each click flips the text and ticks or
        ' unticks every row to match.
        If butSelect.Text = "Select All" Then
            butSelect.Text = "Deselect All"
            BlSelect = True
        Else
            butSelect.Text = "Select All"
            BlSelect = False
        End If
        With DgvFamilies
            For Each r As DataGridViewRow In .Rows
                r.Cells("PrintStatement").Value = BlSelect
            Next
        End With
    End Sub

    ''' <summary>
    ''' Older PDF path. It records the ticked families in the ReportSelection table first, because
    ''' the StatementMaker works from DsReports.Families rather than a family list.
    ''' </summary>
    Private Sub butPDFs_Click(sender As Object, e As EventArgs)
        ' Fill report selection table in DB
        FillReportSelectionTable()

        Dim range = GetSelectedDateRange()
        Dim fromDate = range.Item1
        Dim toDate = range.Item2

        Dim sm As StatementMaker
        If chkSummary.Checked Then
            sm = New StatementMakerSummary
        Else
            sm = New StatementMaker
        End If

        sm.EmailFolder = FileManager.Instance.GetFamilyStatementsFolderPath
        sm.EmailMessage = txtMessage.Text
        sm.EmailSubject = txtSubject.Text
        sm.EnvelopLayout = chkEnvelop.Checked
        sm.ShowBond = chkBond.Checked
        sm.FamiliesTable = DsReports.Families
        sm.FromDate = fromDate
        sm.ShowBPAY = chkBpay.Checked
        sm.ToDate = toDate
        sm.Print("ToPDF")

        lblProgressText.Text = "Process complete files can be found in " & FileManager.Instance.GetFamilyStatementsFolderPath
    End Sub

    ''' <summary>
    ''' Clears the ReportSelection table, then inserts one row per ticked family with today's date
    ''' and the family's numeric ID.
    ''' </summary>
    Private Sub FillReportSelectionTable()
        FamiliesTableAdapter.DeleteReportSelection()
        Dim row As DataGridViewRow
        For Each row In DgvFamilies.Rows
            If CBool(row.Cells("PrintStatement").Value) = True Then
                FamiliesTableAdapter.InsertIntoReportSelection(Now.Date, 0, row.Cells("ID").Value)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Keyed by FamilyGuid, so a family appears once however many grid rows share its Guid; the
    ''' value is "Surname, FirstName", which the generators use as the family description.
    ''' </summary>
    Private Function GetSelectedFamilyList() As Dictionary(Of Guid, String)
        Dim row As DataGridViewRow
        Dim familyList = New Dictionary(Of Guid, String)
        For Each row In DgvFamilies.Rows
            If CBool(row.Cells("PrintStatement").Value) = True Then
                ' Add family id and description "Last Name, First Name"
                familyList(Guid.Parse(row.Cells("FamilyGuid").Value)) = String.Format("{0}, {1}",
                                                             row.Cells("GuardiansSurname").Value,
                                                             row.Cells("GuardiansFirstname").Value)
            End If
        Next
        Return familyList
    End Function

    ''' <summary>
    ''' Resets the bar to zero with a new Maximum and makes it visible.
    ''' </summary>
    Private Sub ProgressBarStart(sender As Object, max As Integer)
        progbarUpdate.Visible = True
        progbarUpdate.Value = 0
        progbarUpdate.Maximum = max
    End Sub

    Private Sub ProgressBarUpdate(sender As Object, count As Integer, name As String)
        ' Counts outside 1..Maximum are ignored, so a zero or overshooting count leaves the bar
        ' and label unchanged.
        If count > 0 AndAlso count <= progbarUpdate.Maximum Then
            progbarUpdate.Value = count
            lblProgressText.Text = name
        End If
    End Sub

    ''' <summary>
    ''' Shared by both week boxes; sender.name tells them apart. Nothing is checked until the text
    ''' trims to four characters. Shorter text clears the matching date label.
    ''' </summary>
    Private Sub txtFromWeekNo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFromWeekNo.TextChanged, txtToWeekNo.TextChanged
        Dim yw As String
        yw = sender.Text.ToString
        If yw.Trim.Length = 4 Then ' only check @ 4 chars.
            ' Year-week codes are fixed-width strings, so ordinary string comparison orders them.
            ' For example, "1840" < "1827" is False, so the From box accepts it. A From value
            ' below "1827" shows the warning and leaves the label untouched.
            If sender.name = "txtFromWeekNo" AndAlso yw < "1827" Then
                MsgBox("CCS Statements not available prior to 1827")
                Exit Sub
            End If
            ' Only codes strictly between "0801" and "2252" update the label. The To label shows
            ' the Sunday (Monday plus 6 days) so it matches GetSelectedDateRange.
            If yw > "0801" And yw < "2252" Then
                Select Case sender.name
                    Case "txtFromWeekNo"
                        lblFromDate.Text = modDateRoutines.GetMondayDateFromYW(yw)
                    Case "txtToWeekNo"
                        lblToDate.Text = DateAdd(DateInterval.Day, 6, modDateRoutines.GetMondayDateFromYW(yw))
                End Select
            End If
        Else
            Select Case sender.name
                Case "txtFromWeekNo"
                    lblFromDate.Text = ""
                Case "txtToWeekNo"
                    lblToDate.Text = ""
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Fills the list combo. Three built-in entries come first: "None" (ID 0), "[Attended]" (ID -1)
    ''' and "[Activity]" (ID -2). They are followed by the saved lists of Type 1 from the database,
    ''' and all ListFamily memberships are loaded for ListChanged and butSetasDefault to use.
    ''' </summary>
    Private Sub LoadList()

        Dim adpt As New OleDb.OleDbDataAdapter
        Dim itemRow As dsReports.ListRow

        itemRow = DsReports.List.NewListRow
        itemRow.Name = "None"
        itemRow.ID = 0
        DsReports.List.AddListRow(itemRow)
        itemRow = DsReports.List.NewListRow
        itemRow.Name = "[Attended]"
        itemRow.ID = -1
        DsReports.List.AddListRow(itemRow)
        itemRow = DsReports.List.NewListRow
        itemRow.Name = "[Activity]"
        itemRow.ID = -2
        DsReports.List.AddListRow(itemRow)
        ' Accepting the built-in rows marks them unchanged, so they are not treated as pending
        ' inserts.
        DsReports.List.AcceptChanges()

        adpt.SelectCommand = New OleDb.OleDbCommand("select * from List where Type = 1 ", New OleDb.OleDbConnection(gblConnectionString))
        adpt.Fill(DsReports.List)

        With New dsReportsTableAdapters.ListFamilyTableAdapter()
            .Connection = New OleDb.OleDbConnection(gblConnectionString)
            .Fill(Me.DsReports.ListFamily)
        End With
        cmbList.DataSource = DsReports.List
        cmbList.DisplayMember = "Name"
        cmbList.ValueMember = "ID"
    End Sub

    ''' <summary>
    ''' Wired to cmbList.SelectedValueChanged in the Load handler. It always unticks every family
    ''' first, then re-ticks according to the chosen entry. A saved list (ID &gt; 0) ticks its
    ''' member families; [Attended] (-1) ticks families with an EntryType 2 transaction in the week
    ''' range; [Activity] (-2) ticks families with any transaction in the range. "None" (0) leaves
    ''' all unticked.
    ''' </summary>
    Private Sub ListChanged(sender As Object, e As EventArgs)
        Dim drowView As DataRowView
        butRetryEmails.Visible = False

        ' Uncheck all rows
        ' Loop through all rows and check the listfamily ID for the seleced ListID.
        For Each drow As DataRow In DgvFamilies.DataSource.Rows
            drow("PrintStatement") = False
        Next
        ' Set List Family combo box has changed
        If cmbList.SelectedItem IsNot Nothing Then
            drowView = cmbList.SelectedItem

            ' Membership rows store the numeric family ID, so both sides are compared as strings;
            ' for example, ListFamily FamilyId 42 matches a grid row whose ID is 42.
            If drowView("ID") > 0 Then
                ' Find all family ids for the selected list
                Dim checkFamilies = DsReports.ListFamily.Select("ListID = " & drowView("ID")) _
                                                        .Select(Function(row) String.Format("{0}", row("FamilyId"))) _
                                                        .ToList()
                ' Find the row in family table and determine whether row will be printed
                For Each drow As DataRow In DgvFamilies.DataSource.Rows
                    drow("PrintStatement") = checkFamilies.Contains(CStr(drow("ID")))
                Next

            ElseIf drowView("ID") = -1 Then ' Statements with transactions
                ' get Familiy GUIDs where has transactions
                Dim fromYw = txtFromWeekNo.Text.Replace("'", "''")
                Dim toYw = txtToWeekNo.Text.Replace("'", "''")
                Dim checkFamilies = Vars.gblDBConnector.GetDataTable($"select distinct FamilyGuid from AccountTransactions where EntryType = 2 And yearweek between '{fromYw}' and '{toYw}'") _
                                                        .AsEnumerable() _
                                                        .Select(Function(row) String.Format("{0}", row("FamilyGuid"))) _
                                                        .ToList()
                For Each drow As DataRow In DgvFamilies.DataSource.Rows
                    drow("PrintStatement") = checkFamilies.Contains(CStr(drow("FamilyGuid")))
                Next

            ElseIf drowView("ID") = -2 Then ' All Families and Activity statments
                ' get Family GUIDs where has transactions
                Dim fromYw = txtFromWeekNo.Text.Replace("'", "''")
                Dim toYw = txtToWeekNo.Text.Replace("'", "''")
                Dim checkFamilies = Vars.gblDBConnector.GetDataTable($"select distinct FamilyGuid from AccountTransactions where yearweek between '{fromYw}' and '{toYw}'") _
                                                        .AsEnumerable() _
                                                        .Select(Function(row) String.Format("{0}", row("FamilyGuid"))) _
                                                        .ToList()
                For Each drow As DataRow In DgvFamilies.DataSource.Rows
                    drow("PrintStatement") = checkFamilies.Contains(CStr(drow("FamilyGuid")))
                Next
            End If
        End If

        ' The DataTable rows were edited directly, so the grid is refreshed to show the new ticks.
        Me.DgvFamilies.Refresh()
    End Sub

    ''' <summary>
    ''' Makes the chosen saved list match the current ticks. A family that is in the list but now
    ''' unticked has its membership rows deleted; a family that is ticked but not in the list gets a
    ''' new row. Built-in entries (ID 0 or below) are not saved. The adapter then writes the inserts
    ''' and deletes in one Update call.
    ''' </summary>
    Private Sub butSetasDefault_Click(sender As Object, e As EventArgs) Handles butSetasDefault.Click
        Dim row As DataGridViewRow
        Dim drowView As DataRowView
        Dim listId As Integer

        ' Add all checked items to selected list for that familyid.
        progbarUpdate.Visible = True
        progbarUpdate.Value = 0
        ' The bar advances once per grid row, so its Maximum is the row count.
        progbarUpdate.Maximum = DgvFamilies.Rows.Count
        Try
            If cmbList.SelectedItem IsNot Nothing Then
                drowView = cmbList.SelectedItem
                listId = drowView("ID")

                If listId > 0 Then
                    With DgvFamilies
                        For Each row In .Rows

                            drowView = row.DataBoundItem()
                            If drowView IsNot Nothing Then
                                ' The filter uses the bound row's numeric ID and the list ID; for
                                ' example, FamilyID = 42 and ListID = 3.
                                Dim listFamilyRows = DsReports.ListFamily.Select(
                                                                    "FamilyID = " & drowView("ID") & " and ListID = " & listId,
                                                                    "ID asc")

                                If listFamilyRows.Length > 0 Then
                                    If Not CBool(row.Cells("PrintStatement").Value) Then
                                        For Each dr As DataRow In listFamilyRows
                                            dr.Delete()
                                        Next
                                    End If
                                Else
                                    If CBool(row.Cells("PrintStatement").Value) Then
                                        Dim lstFamilyRow = DsReports.ListFamily.NewListFamilyRow()

                                        lstFamilyRow.FamilyID = CInt(row.Cells("ID").Value)
                                        lstFamilyRow.ListID = listId
                                        DsReports.ListFamily.AddListFamilyRow(lstFamilyRow)
                                    End If
                                End If
                            End If
                            progbarUpdate.Value += 1
                        Next
                    End With
                    ' A fresh connection is given to the adapter before Update writes the pending
                    ' inserts and deletes for all families at once.
                    ListFamilyTableAdapter.Connection = New OleDb.OleDbConnection(gblConnectionString)
                    ListFamilyTableAdapter.Update(DsReports.ListFamily)
                    ' Marks the written rows as unchanged so a later save does not send them
                    ' again.
                    DsReports.ListFamily.AcceptChanges()
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
        progbarUpdate.Visible = False
    End Sub

    Private Sub frmFamilyStatements_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' With only one combo entry, the list controls are hidden and the user is pointed to list
        ' management.
        If cmbList.Items.Count = 1 Then
            butSetasDefault.Visible = False
            cmbList.Visible = False
            MsgBox("You can select individuals each time or Create a list" & vbCrLf & "To Create a new List to go Setting - Manage Lists",
                   MsgBoxStyle.OkOnly, "Save Time - Try Using a Set List")
        End If
    End Sub

    ''' <summary>
    ''' Filters the family view to ticked rows, copies them to a separate table for the report, then
    ''' clears the filter so the grid shows every family again.
    ''' </summary>
    Private Sub btnPrintSelected_Click(sender As Object, e As EventArgs) Handles btnPrintSelected.Click
        ' display a report of the selected people
        Dim rptSelected As New crtSelectedList
        Dim dv = dtFamily.DefaultView
        dv.RowFilter = "PrintStatement = True"
        Dim dt = dv.ToTable
        rptSelected.SetDataSource(dt)
        rptSelected.DataDefinition.FormulaFields("ReportHeading").Text = "'Families Selected for Statements '"
        Dim MyReport As New frmReportsViewer(rptSelected, "Selected List")
        MyReport.Show()
        dv.RowFilter = Nothing
    End Sub

    ''' <summary>
    ''' Retry selection: families with an error message are ticked, all others unticked, and every
    ''' message is cleared so the next run's errors start fresh.
    ''' </summary>
    Private Sub butRetryEmails_Click(sender As Object, e As EventArgs) Handles butRetryEmails.Click
        ' resets the checkbox for people who's message is NOT null 
        For Each dRow As DataGridViewRow In DgvFamilies.Rows
            If dbNullCheck(dRow.Cells("Message").Value.ToString) > "" Then
                dRow.Cells("PrintStatement").Value = True
            Else
                dRow.Cells("PrintStatement").Value = False
            End If
            ' clear out any past error messages
            dRow.Cells("Message").Value = ""
        Next
        butRetryEmails.Visible = False
    End Sub

    ''' <summary>
    ''' An empty or cancelled input leaves the heading unchanged. Otherwise it is trimmed, cut to 30
    ''' characters, and saved with single quotes doubled for the SQL literal; for example, O'Brien
    ''' is written as O''Brien. The button text is the heading the report options use.
    ''' </summary>
    Private Sub butReportHeading_Click(sender As Object, e As EventArgs) Handles butReportHeading.Click
        Dim Heading As String = dbNullCheck(InputBox("Enter Heading to appear on Family Statement", "Statement Heading"))
        Heading = Trim(Heading)
        If Heading > "" Then
            ' limit title of statement to 30 chars. (to avoid too big at end)
            Heading = Mid(Heading, 1, 30)
            Vars.gblDBConnector.ExecuteNonQuery("Update CustomReports Set Heading1 = '" & Heading.Replace("'", "''") & "'  Where Name = 'Family Statements'")
            butReportHeading.Text = Heading
        End If
    End Sub

    ''' <summary>
    ''' The new format has no envelope layout or direct print button; it offers Preview instead.
    ''' </summary>
    Private Sub chkNewReportFormat_CheckedChanged(sender As Object, e As EventArgs) Handles chkNewReportFormat.CheckedChanged
        btnPrint.Visible = Not chkNewReportFormat.Checked
        chkEnvelop.Visible = Not chkNewReportFormat.Checked
        btnPreview.Visible = chkNewReportFormat.Checked
    End Sub

    ''' <summary>
    ''' True while a long job runs; the FormClosing handler reads it to refuse closing.
    ''' </summary>
    Private isBusy As Boolean = False
    ''' <summary>
    ''' Callable from any thread since the changes are dispatched to the UI thread; disabling Panel1
    ''' stops a second job starting while one runs.
    ''' </summary>
    Public Sub BeginLongTask()
        uiDispatcher.Invoke(Sub()
                                isBusy = True
                                Panel1.Enabled = False
                                UseWaitCursor = True
                            End Sub)
    End Sub

    ''' <summary>
    ''' Reverses BeginLongTask; callers run it in a Finally so the form is re-enabled even after an
    ''' error.
    ''' </summary>
    Public Sub FinishLongTask()
        uiDispatcher.Invoke(Sub()
                                isBusy = False
                                Panel1.Enabled = True
                                UseWaitCursor = False
                            End Sub)
    End Sub

    Private Sub frmCCSFamilyStatements_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing mid-job is cancelled so background tasks do not write to a disposed form.
        If isBusy Then
            e.Cancel = True
            Me.ShowErrorMessage("Sorry, I am working here still. Please wait until the process finishes.", "Unsuccessful")
        End If
    End Sub

    Private Sub cmbList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbList.SelectedIndexChanged

    End Sub

    Private Sub FrmRptFamilyStatements_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must run first: InitFamilyTable and every handler that dispatches rely on this UI-thread
        ' dispatcher.
        uiDispatcher = Windows.Threading.Dispatcher.CurrentDispatcher

        Me.Top = 0
        Me.Left = 0
        ' The form is capped at 1200 pixels wide and kept 60 pixels narrower than the parent; for
        ' example, a 1400-pixel parent gives 1200 and a 1000-pixel parent gives 940.
        Me.Width = Math.Min(Me.ParentForm.ClientSize.Width - 60, 1200)  'Allow max width 1200 px
        Me.Height = Me.ParentForm.ClientSize.Height - 250
        progbarUpdate.Visible = False
        lblProgressText.Text = ""

        ' Run extra loading logic at BG thread
        Me.RunOnLoaded(Async Function()
                           Try
                               BeginLongTask()

                               Await Task.Run(AddressOf Me.InitFamilyTable)
                           Catch ex As Exception
                               Me.ShowErrorMessage(ex, "Unsuccessful")
                           Finally
                               FinishLongTask()
                           End Try
                       End Function)

        ' This routine determines the most likely default date needed for CCS Statements
        ' As CCS statements only are being done-Start from 1831

        Dim CurWeek = IIf(clsCentreDetails.CentreYearWeek > "1831", clsCentreDetails.CentreYearWeek, "1831")
        txtFromWeekNo.Text = clsYearWeekDates.AddToYW(CurWeek, -4)
        txtToWeekNo.Text = CurWeek
        txtSubject.Text = clsCentreDetails.CentreName & " - Family Statement"

        LoadList()

        ' set the report heading to the last used heading
        '' - Retrieve report Heading + save default value if nothing there
        '' first check if there is an existing record in the customreports table
        Dim heading As String = ""
        heading = Vars.gblDBConnector.GetSQLValue("Select Heading1 From CustomReports Where Name = 'Family Statements' ")
        ' A missing record and an empty heading are treated alike: any record is deleted and a
        ' default "Family Statements" row is inserted, so later heading updates always find a row.
        If IsNothing(heading) OrElse heading.Length = 0 Then
            ' either record does not exist or heading is nothing - insert a default record
            ' remove any existing record
            Vars.gblDBConnector.ExecuteNonQuery("Delete From CustomReports Where Name = 'Family Statements'")
            Application.DoEvents()
            'insert default heading
            Vars.gblDBConnector.ExecuteNonQuery("Insert into CustomReports (Name, Heading1) Values ('Family Statements', 'Family Statements')")
            heading = "Family Statements"
        End If
        butReportHeading.Text = heading

        ' Attached only after LoadList has bound the combo, so binding the list does not run
        ' ListChanged during load.
        AddHandler Me.cmbList.SelectedValueChanged, AddressOf ListChanged

        MyUserSettings = New clsUserDefaults("FamilyStatements")
        chkSummary.Checked = BoolCheck(MyUserSettings.propUserOption1)
        chkBpay.Checked = BoolCheck(MyUserSettings.propUserOption2)
        chkBond.Checked = BoolCheck(MyUserSettings.propUserOption3)
        chkTransactions.Checked = BoolCheck(MyUserSettings.propUserOption5)
        chkEntitlements.Checked = BoolCheck(MyUserSettings.propUserOption6)
        ' When no format choice has been saved yet, the new report format is ticked by default.
        chkNewReportFormat.Checked = String.IsNullOrEmpty(MyUserSettings.propUserOption7) OrElse BoolCheck(MyUserSettings.propUserOption7)
    End Sub

    ''' <summary>
    ''' Handles the PDF, Print and Email buttons. The button text picks the destination, and any
    ''' other text means the printer. The order is: optional subsidy sync, collect ticked families,
    ''' then the new generator or the fallback path, then status and, for email, failure marking.
    ''' User options are saved after the Finally, whether or not the run succeeded.
    ''' </summary>
    Private Async Sub btnNewPrint_Click(sender As Object, e As EventArgs) Handles butPDFs.Click, btnPrint.Click, butEmail.Click
        ' set statement prereqs
        lblProgressText.Text = ""
        Dim which As String = "Printer"
        If sender.text = "PDF" Then which = "PDF"
        If sender.text = "Email" Then which = "Email"

        'Alternative Subsidy Reporting
        Dim fromDate As Date, toDate As Date
        Dim result = GetSelectedDateRange()
        fromDate = result.Item1
        toDate = result.Item2

        ' A Date compared with Nothing is compared with its default value, so a range whose start
        ' or end came back as the default is rejected before any work starts.
        If fromDate = Nothing OrElse toDate = Nothing Then
            MsgBox("Not a valid start/end dates", MsgBoxStyle.OkOnly, "End Date")
            Exit Sub
        End If

        Try
            BeginLongTask()

            ' The sync is awaited before statements are built, so the reports read the
            ' synchronised subsidy data.
            If ShouldSyncSubsidies() Then
                Dim helper = New CCSReportHelpers()
                Await helper.Synchronise(AddressOf ProgressUpdateHandler, fromDate, toDate)
                subsidiesSynchronised = True
            End If

            ' Generate dictionary of selected families
            Dim familyList As Dictionary(Of Guid, String) = GetSelectedFamilyList()

            progbarUpdate.Visible = True
            ' One bar step per family; ProgressUpdateHandler adds 1 as each family finishes.
            progbarUpdate.Maximum = familyList.Count
            progbarUpdate.Value = 0
            Application.DoEvents()

            If chkNewReportFormat.Checked Then
                ' Errors from the new generator are shown here so the status text and failure
                ' check below still run.
                Try
                    If which = "Email" Then
                        Await SendEmails(familyList)
                    Else
                        Await SaveLocalPDF(familyList)
                    End If
                Catch ex As Exception
                    Me.ShowErrorMessage(ex, "Unsuccessful")
                End Try
            Else
                ProcessReportsFallback(which, familyList)
            End If
            Application.DoEvents()

            If which = "PDF" Then
                lblProgressText.Text = "Process complete files can be found in " & FileManager.Instance.GetFamilyStatementsFolderPath
            Else
                lblProgressText.Text = "Process complete."
            End If

            If which = "Email" Then
                ' Marks failures and shows Retry only for email runs.
                CheckForFailures()
            End If
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try

        SaveUserOptions()
    End Sub

    ''' <summary>
    ''' Utilises FamilyStatementReportGenerator to send emails to families
    ''' </summary>
    Private Async Function SendEmails(familyList As Dictionary(Of Guid, String)) As Task
        ' The text boxes are read here on the UI thread, because the send tasks run on pool
        ' threads.
        Dim fromYw = txtFromWeekNo.Text
        Dim toYw = txtToWeekNo.Text
        Dim message = txtMessage.Text
        Dim subject = txtSubject.Text

        'workaround bug mono 4.2.1 will always generate the same random value,
        'to fix it instantiate an object for this random result
        Dim oj = New Random

        'Prepare families contacts
        Dim contactsTable As DataTable = Vars.gblDBConnector.GetDataTable(
            "Select FamilyGuid, Email, IIf(IncludeEmail2 = True, Email2, '') as Email2 From Families")

        Dim familyDetails = familyList.Select(Function(fPair) Global.EVNEFEN.FamilyDetails.Create(fPair.Key.ToString(), fPair.Value))
        Dim index = 0
        Dim batchSize = 10
        Do While index <= familyDetails.Count
            ' Processes at MAX 10 family statements concurrently
            Dim tasks = familyDetails _
                .Skip(index) _
                .Take(batchSize) _
                .Select(
                Function(f) Task.Factory.StartNew(
                    Function()
                        Dim fRow = contactsTable.Select($"FamilyGuid = '{f.FamilyGuid}'").FirstOrDefault
                        Dim email = Trim($"{fRow("Email")}")
                        Dim additionEmail = Trim($"{fRow("Email2")}")
                        ' A family without a primary address is skipped, but still counts one
                        ' progress step so the bar can complete.
                        If (String.IsNullOrEmpty(email)) Then
                            ProgressUpdateHandler($"No email found from family {f.GuardianLastName}", 1)
                            Return Task.CompletedTask
                        End If

                        Try
                            ProgressUpdateHandler($"Sending email to family {f.GuardianLastName}")

                            ' Blocks the pool thread until the send finishes, so the catch below
                            ' sees its failure and the batch's WhenAll waits for the real send.
                            FamilyStatementReportGenerator.SendByMail(f, fromYw, toYw, AddressOf SetReportOptions, email, additionEmail, subject, message).Wait()

                            ProgressUpdateHandler($"Email sent to family {f.GuardianName}", 1)
                        Catch ex As Exception
                            ProgressUpdateHandler($"Error to send email {ex.Message}", 1)

                            ' Failures are recorded per family in the grid rather than stopping
                            ' the batch.
                            OnSendEmailErrorHandler(New CCSFamilyStatementBase.EmailSendError() With {
                                                                  .FamilyId = Guid.Parse(f.FamilyGuid),
                                                                  .Exception = ex,
                                                                  .ErrorMessage = ex.Message
                                                                  })
                        End Try

                        Return Task.CompletedTask
                    End Function))

            Await Task.WhenAll(tasks.ToList())

            ' The next Skip moves past the families just handled.
            index += batchSize
        Loop
    End Function

    ''' <summary>
    ''' Save PDF report to local destination
    ''' </summary>
    Private Async Function SaveLocalPDF(familyList As Dictionary(Of Guid, String)) As Task
        ' Read on the UI thread before the tasks run on other threads.
        Dim fromYw = txtFromWeekNo.Text
        Dim toYw = txtToWeekNo.Text

        'Prepare families contacts
        Dim contactsTable As DataTable = Vars.gblDBConnector.GetDataTable(
            "Select FamilyGuid, Email, IIf(IncludeEmail2 = True, Email2, '') as Email2 From Families")

        Dim familyDetails = familyList.Select(Function(fPair) Global.EVNEFEN.FamilyDetails.Create(fPair.Key.ToString(), fPair.Value))
        Await TaskUtils.RunInConcurrence(familyDetails.Select(
             Function(f) New Task(Of Task)(
                 Async Function()
                     ProgressUpdateHandler($"Generating report to family {f.GuardianName}")

                     Try
                         Await FamilyStatementReportGenerator.
                             SaveToLocal(f, fromYw, toYw, AddressOf SetReportOptions)

                         ' One step per family, on success or failure, so the bar matches the
                         ' family count.
                         ProgressUpdateHandler("Report Generated.", 1)
                     Catch ex As Exception
                         ProgressUpdateHandler($"Error to save report {ex.Message}", 1)

                         OnSendEmailErrorHandler(New CCSFamilyStatementBase.EmailSendError() With {
                                                                  .FamilyId = Guid.Parse(f.FamilyGuid),
                                                                  .Exception = ex,
                                                                  .ErrorMessage = ex.Message
                                                                  })
                     End Try

                     Return Task.CompletedTask
                 End Function)), 30)
    End Function

    ''' <summary>
    ''' Preview the selected family statemnt
    ''' </summary>
    Private Async Sub btnPreview_Click(sender As Object, e As EventArgs) Handles btnPreview.Click

        Try
            ' Set statement prereqs
            ' Alternative Subsidy Reporting
            Dim range = GetSelectedDateRange()
            Dim fromDate = range.Item1
            Dim toDate = range.Item2

            BeginLongTask()

            If ShouldSyncSubsidies() Then
                Dim helper = New CCSReportHelpers()
                Await helper.Synchronise(AddressOf ProgressUpdateHandler, fromDate, toDate)
                subsidiesSynchronised = True
            End If

            ' Generate dictionary of selected families
            Dim familyList As Dictionary(Of Guid, String) = GetSelectedFamilyList()

            progbarUpdate.Visible = True
            progbarUpdate.Maximum = familyList.Count
            progbarUpdate.Value = 0
            Application.DoEvents()

            Await GenerateSinglePreview(familyList)

            SaveUserOptions()
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            FinishLongTask()
        End Try
    End Sub

    ''' <summary>
    ''' Preview the selected family statement 
    ''' </summary>
    Private Async Function GenerateSinglePreview(familyList As Dictionary(Of Guid, String)) As Task
        Dim fromYw = txtFromWeekNo.Text
        Dim toYw = txtToWeekNo.Text
        Dim configReportAction As Action(Of SubsidyReport.SubsidyReportOptions) =
            Sub(options)
                options.ShowPayByBPAY = chkBpay.Checked
                options.ShowBond = chkBond.Checked
                options.ReportTitle = butReportHeading.Text
                options.PrintAccountSummary = chkSummary.Checked
                options.PrintAccountTransactions = chkTransactions.Checked
                options.PrintStatementOfEntitlement = chkEntitlements.Checked
            End Sub

        Await FamilyStatementReportGenerator.PreviewMultipleEntitlements(
                                familyList.Select(Function(f) FamilyDetails.Create(f.Key.ToString(), f.Value)),
                                fromYw, toYw,
                                configReportAction)
    End Function
End Class
