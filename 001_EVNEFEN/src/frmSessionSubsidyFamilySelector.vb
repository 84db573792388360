' On load, the form reads every visible, active enrolment together with its child and guardian
' into one cached table, builds a distinct family list from it for the grid, and fills the
' financial-year combo. Picking a family filters the cached table into checkable menu entries that
' start checked, and each entry keeps its source row in Tag. Picking a financial year sets the
' year-week bounds that the start and end boxes are checked against. Each edit to either box
' re-runs validation, which enables Generate and shows the covered dates. Generate collects the
' enrolment IDs of the checked entries and passes a report-building task to the PDF preview
' dialog.
Imports System.Threading.Tasks
Imports System.Windows.Threading
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.Utils

Public Class frmSessionSubsidyFamilySelector
    ''' <summary>
    ''' Captured on the UI thread during Load, so that LoadFamilies can bind the grid through
    ''' Invoke.
    ''' </summary>
    Dim uiDispatcher As Dispatcher
    ''' <summary>
    ''' Shared source for both the family grid and the children menu, and Nothing until
    ''' LoadEnrolmentsTable runs.
    ''' </summary>
    Dim dtEnrolments As DataTable
    Dim selectedFamilyGuid As String
    ''' <summary>
    ''' Both bounds stay 0 when no financial year parses, so in that case any typed four-digit week
    ''' above 0 raises the range message.
    ''' </summary>
    Dim MinYearWeek As Integer
    Dim MaxYearWeek As Integer

    Private Sub frmSessionSubsidyFamilySelector_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Cache Dispatcher (UI thread)
        uiDispatcher = Dispatcher.CurrentDispatcher

        ' Run after Form is Loaded
        Me.RunOnLoaded(Sub()
                           ' An exception in any step shows a single message and skips the steps
                           ' after it.
                           Try

                               ' Must run first, because LoadFamilies and RefreshChildren read
                               ' dtEnrolments.
                               LoadEnrolmentsTable()

                               LoadFamilies()

                               LoadFinancialYearCombo()

                           Catch ex As Exception
                               Me.ShowErrorMessage(ex, "Unsuccessful")
                           End Try

                       End Sub)
    End Sub

    Private Sub LoadEnrolmentsTable()
        ' Distinct removes repeated child/enrolment/family rows, and the filters drop hidden
        ' children, rows without an enrolment ID and inactive enrolments, with names joined as
        ' "Surname, Firstname".
        dtEnrolments = gblDBConnector.GetDataTable($"Select Distinct
                       c.Surname + ', ' + c.Firstname as ChildName
	                  ,e.EnrolmentId
	                  ,e.arrangementType
	                  ,f.GuardiansSurname + ', ' + f.GuardiansFirstname as GuardianName
	                  ,c.ChildrenGuid as ChildGuid
	                  ,f.FamilyGuid
                From (Children as c
                Inner Join CCSEnrolments as e On c.ChildrenGuid = e.ChildGuid)
                Inner Join Families as f On c.FamilyGuid = f.FamilyGuid
                Where c.Visible = True
                And e.EnrolmentId is not null
                And e.IsInactiveInKM = False")
    End Sub

    Private Sub LoadFinancialYearCombo()
        For Each fy As String In DateTimeUtils.GetFinancialYearPeriodsFromDates(CCSConstants.CCSStartDate, Date.Today)
            cboxFinancialYear.Items.Add(fy)
        Next

        If cboxFinancialYear.Items.Count > 0 Then
            ' Selects the last period returned, and this selection raises SelectedIndexChanged,
            ' which sets the year-week bounds.
            cboxFinancialYear.SelectedIndex = cboxFinancialYear.Items.Count - 1
        End If
    End Sub

    Private Function GetFamiliesTable() As DataTable
        Dim dt As New DataTable

        dt.Columns.Add("FamilyGuid", GetType(String))
        dt.Columns.Add("Name", GetType(String))

        ' Only the first row per family is added, so two enrolled children of one family give one
        ' grid row named by whichever row came first.
        Dim familyGuidAdded As New List(Of String)
        For Each row As DataRow In dtEnrolments.Rows
            ' Interpolation turns a DBNull value into an empty string instead of throwing.
            Dim familyGuid = $"{row("FamilyGuid")}"
            Dim guardiansName = $"{row("GuardianName")}"

            If Not familyGuidAdded.Contains(familyGuid) Then
                Dim dtRow As DataRow = dt.NewRow
                dtRow("FamilyGuid") = familyGuid
                dtRow("Name") = guardiansName
                dt.Rows.Add(dtRow)

                familyGuidAdded.Add(familyGuid)
            End If

        Next

        Return dt
    End Function

    Private Sub LoadFamilies()
        Dim dtFamilies As DataTable = GetFamiliesTable()

        ' Invoke runs the binding synchronously on the UI thread, then puts the grid on its first
        ' row.
        uiDispatcher.Invoke(
            Sub()
                gdFamily.DataSource = dtFamilies

                gdFamily.MoveFirst()
            End Sub)

    End Sub

    Private Sub RefreshChildren()
        ' Clearing drops the old entries along with the click handlers attached to them.
        mnChildren.Items.Clear()

        ' The selected GUID is placed inside quotes in the filter expression, for example
        ' FamilyGuid = 'abc'.
        For Each row As DataRow In dtEnrolments.Select($"FamilyGuid = '{selectedFamilyGuid}'")

            Dim childName = $"{row("ChildName")}"
            Dim enrolmentId = $"{row("enrolmentId")}"
            Dim arrangementType = $"{row("arrangementType")}"

            ' Two-line text: the child name, then the enrolment ID with the arrangement type in
            ' brackets.
            Dim menuItem = mnChildren.Items.Add($"{childName}{Environment.NewLine}{enrolmentId} ({arrangementType})")
            ' GetSelectedEnrolments reads enrolmentId back from this row.
            menuItem.Tag = row
            MarkAsChecked(menuItem)

            ' This is where you attach the click handler
            AddHandler menuItem.Click, AddressOf OnMenuItemClick
        Next
    End Sub

    Private Sub gdFamily_SelectionChanged(sender As Object, e As EventArgs) Handles gdFamily.SelectionChanged
        ' Only record rows change the selected family, and other row types leave the menu as it
        ' is.
        If gdFamily.GetRow.RowType = Janus.Windows.GridEX.RowType.Record Then
            Dim rowview As DataRowView = gdFamily.GetRow.DataRow

            selectedFamilyGuid = $"{rowview("FamilyGuid")}"
            RefreshChildren()
        End If
    End Sub

    ' Click handler on every menu item
    Private Sub OnMenuItemClick(sender As Object, e As EventArgs)
        ' Cast the sender to ToolStripMenuItem
        Dim item As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)

        If (item.Checked) Then
            MarkAsUnchecked(item)
        Else
            MarkAsChecked(item)
        End If
    End Sub

    Private Sub lkCheckAllChildren_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkCheckAllChildren.LinkClicked
        For Each item As ToolStripMenuItem In mnChildren.Items
            MarkAsChecked(item)
        Next
    End Sub

    Private Sub lkUncheckAllChildren_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkUncheckAllChildren.LinkClicked
        For Each item As ToolStripMenuItem In mnChildren.Items
            MarkAsUnchecked(item)
        Next
    End Sub

    Private Sub MarkAsChecked(item As ToolStripMenuItem)
        item.Checked = True
        item.BackColor = Color.LightBlue
    End Sub

    Private Sub MarkAsUnchecked(item As ToolStripMenuItem)
        item.Checked = False
        item.BackColor = Color.LightGray
    End Sub

    Private Sub cboxFinancialYear_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboxFinancialYear.SelectedIndexChanged
        ' Cleared first so that an empty or unparsable selection leaves both bounds at 0.
        MinYearWeek = 0
        MaxYearWeek = 0

        Dim selectedFY = $"{cboxFinancialYear.SelectedItem}"

        If String.IsNullOrEmpty(selectedFY) Then Return

        ' Expects "first-second" years, for example "2023-2024" gives firstYear 2023 and
        ' secondYear 2024.
        Dim fysplit = selectedFY
        Dim firstYear As Integer = 0
        Dim secondYear As Integer = 0
        ' Parse the value
        Integer.TryParse(fysplit.Split("-"c)(0), firstYear)
        Integer.TryParse(fysplit.Split("-"c)(1), secondYear)

        If firstYear > 0 AndAlso secondYear > 0 Then
            ' Get the next Monday from the FY perspective
            MinYearWeek = Integer.Parse(clsYearWeekDates.GetYWFromDate(DateTimeUtils.GetNextMondayFromDate(New Date(firstYear, 7, 1))))
            MaxYearWeek = Integer.Parse(clsYearWeekDates.GetYWFromDate(DateTimeUtils.GetNextMondayFromDate(New Date(secondYear, 6, 23))))
        End If

    End Sub

    Private Sub txtYearWeekStart_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeekStart.TextChanged
        ' Validate current yearweek startdate
        Dim promptChar As String = txtYearWeekStart.PromptChar
        ' Prompt characters are removed, so the range check only runs once four characters have
        ' been typed.
        Dim yearWeek = txtYearWeekStart.Text.Replace(promptChar, "")

        If yearWeek.Length = 4 Then
            Dim ywNumber = Integer.Parse(yearWeek)

            ' Only shows a message and does not disable Generate, because
            ' ValidadeFormToEnableButtons below does not check these bounds.
            If ywNumber < MinYearWeek OrElse ywNumber > MaxYearWeek Then
                Me.ShowErrorMessage($"Invalid year week, min year week: {MinYearWeek}, max year week: {MaxYearWeek}", "Unsuccessful")
            End If
        End If

        ValidadeFormToEnableButtons()
    End Sub

    Private Sub txtYearWeekEnd_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeekEnd.TextChanged
        ' Validate current yearweek enddate
        Dim promptChar As String = txtYearWeekEnd.PromptChar
        Dim yearWeek = txtYearWeekEnd.Text.Replace(promptChar, "")

        If yearWeek.Length = 4 Then
            Dim ywNumber = Integer.Parse(yearWeek)

            If ywNumber < MinYearWeek OrElse ywNumber > MaxYearWeek Then
                Me.ShowErrorMessage($"Invalid year week, min year week: {MinYearWeek}, max year week: {MaxYearWeek}", "Unsuccessful")
            End If
        End If

        ValidadeFormToEnableButtons()
    End Sub

    Private Sub ValidadeFormToEnableButtons()

        ' Generate starts enabled with the label cleared, and each failed check below disables it
        ' and leaves the label empty.
        btnGenerate.Enabled = True
        lblPeriodDate.Text = String.Empty

        ' Validate current yearweek startdate
        Dim promptChar As String = txtYearWeekStart.PromptChar
        Dim strYW0 = txtYearWeekStart.Text.Replace(promptChar, "")
        Dim promptCharW As String = txtYearWeekEnd.PromptChar
        Dim strYW1 = txtYearWeekEnd.Text.Replace(promptCharW, "")

        If Not clsYearWeekDates.ValidateYearWeek({strYW0, strYW1}) Then
            btnGenerate.Enabled = False
            Exit Sub
        End If

        Dim yw0 = Integer.Parse(strYW0)
        Dim yw1 = Integer.Parse(strYW1)
        ' A start week after the end week, for example 2405 against 2401, disables Generate.
        If (yw0 > yw1) Then
            btnGenerate.Enabled = False
            Return
        End If

        ' Shows the span from the Monday of the start week to the Sunday (Monday plus 6 days) of
        ' the end week.
        lblPeriodDate.Text = $"{clsYearWeekDates.GetMondayDateFromYW(strYW0):dd/MM/yyyy} - {clsYearWeekDates.GetMondayDateFromYW(strYW1).AddDays(6):dd/MM/yyyy}"

    End Sub

    Private Sub btnGenerate_Click(sender As Object, e As EventArgs) Handles btnGenerate.Click
        Dim rh As New CCSReportHelpers

        ' ToList fixes the checked IDs now, so ticking entries after this does not change the
        ' report.
        Dim selectedEnrolments As List(Of String) = GetSelectedEnrolments().ToList

        ' The box text is passed as it stands, while validation strips prompt characters first.
        Dim periodStart = txtYearWeekStart.Text
        Dim periodEnd = txtYearWeekEnd.Text

        If selectedEnrolments.Count = 0 Then
            Me.ShowErrorMessage("Select at least one enrolment.", "Unsuccessful")
            Exit Sub
        End If

        ' The task is created but not started and is handed to the dialog, and its body blocks on
        ' the asynchronous report build until it finishes.
        frmPdfPreviewDialog.ShowDocumentDialog(New Task(Of MigraDocCore.DocumentObjectModel.Document)(
            Function() rh.GenerateReportDocument(selectedEnrolments, periodStart, periodEnd).GetAwaiter().GetResult()))
    End Sub

    Private Iterator Function GetSelectedEnrolments() As IEnumerable(Of String)
        For Each item As ToolStripMenuItem In mnChildren.Items
            If item.Checked Then
                ' Yields the enrolmentId of each checked entry, taken from the row stored in its
                ' Tag.
                Yield CType(item.Tag, DataRow)("enrolmentId")
            End If
        Next
    End Function
End Class
