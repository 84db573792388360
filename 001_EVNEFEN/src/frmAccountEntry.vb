''' <summary>
''' The CCS account of one child, week by week: hours booked, fees, CCS subsidy, surcharges,
''' excursions, amount due, payments and the running balance (clsAccountGenerator.GetDataEntry).
''' A week's sessions open in frmAccountEntryWeek, its receipts and refunds in
''' frmAccountEntryReceiptsViewer and frmAccountEntryReceiptsAddNew, and the family statement in
''' frmAccountEntryPrintOptions.
''' </summary>
Public Class frmAccountEntry

    ''' <summary>
    ''' This is the page size passed to GetDataEntryPageYW, so each page covers ten weeks.
    ''' </summary>
    Private Const NumberOfWeeksDisplayed As Integer = 10

    Private mDataGenerator As New clsAccountGenerator
    ''' <summary>
    ''' This is a page offset from the centre's current week. The Previous and Next buttons move it
    ''' with no bound.
    ''' </summary>
    Private mPageNo As Integer = 0
    ''' <summary>
    ''' It stays Nothing until OnLoad, so SelectedIndexChanged events raised while the combo is
    ''' first bound are ignored.
    ''' </summary>
    Private mChildren As DataTable

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        mChildren = gblDBConnector.GetDataTable("Select ChildrenGuid, FamilyGuid, Surname + ', ' + FirstName as ChildName From Children Where Visible = True Order By Surname, FirstName")
        cmbChild.DisplayMember = "ChildName"
        cmbChild.ValueMember = "ChildrenGuid"
        ' DataSource is set after DisplayMember and ValueMember, so SelectedValue gives the
        ' child's guid.
        cmbChild.DataSource = mChildren
        RefreshWeeks()
    End Sub

    Private ReadOnly Property SelectedChildGuid As Guid
        Get
            Dim childGuid As Guid
            ' If the value is empty or does not parse, the result is Guid.Empty. Callers treat
            ' Guid.Empty as no child selected.
            Guid.TryParse($"{cmbChild.SelectedValue}", childGuid)
            Return childGuid
        End Get
    End Property

    Private ReadOnly Property SelectedFamilyGuid As Guid
        Get
            Dim familyGuid As Guid
            Dim row = TryCast(cmbChild.SelectedItem, DataRowView)
            ' FamilyGuid is not the ValueMember, so it is read from the selected item's
            ' DataRowView.
            If row IsNot Nothing Then Guid.TryParse($"{row("FamilyGuid")}", familyGuid)
            Return familyGuid
        End Get
    End Property

    ''' <summary>
    ''' The week of the current row, or the centre's week when no row is selected.
    ''' </summary>
    Private ReadOnly Property SelectedYearWeek As String
        Get
            If grdWeeks.CurrentRow IsNot Nothing Then Return $"{grdWeeks.CurrentRow.Cells("YearWeek").Value}"
            Return clsCentreDetails.CentreYearWeek
        End Get
    End Property

    ''' <summary>
    ''' The hours columns stand for the types of care; any other column is centre based care.
    ''' </summary>
    Private ReadOnly Property SelectedTypeOfCare As TypeOfCare
        Get
            Select Case grdWeeks.CurrentCell?.OwningColumn.Name
                Case "WeeklySessionHoursBSC" : Return TypeOfCare.BeforeSchoolCare
                Case "WeeklySessionHoursASC" : Return TypeOfCare.AfterSchoolCare
                Case "WeeklySessionHoursVAC" : Return TypeOfCare.VacationalCare
                Case Else : Return TypeOfCare.CenterBaseCare
            End Select
        End Get
    End Property

    Public Sub RefreshWeeks()
        ' The current week is remembered before the grid is rebound so it can be selected again
        ' afterwards. It is empty when the grid has no current row.
        Dim currentWeek = If(grdWeeks.CurrentRow Is Nothing, "", SelectedYearWeek)
        Dim familyGuid = SelectedFamilyGuid
        txtFamilyName.Text = If(familyGuid = Guid.Empty, "", $"{gblDBConnector.GetSQLValue("Select GuardiansSurname + ' ' + GuardiansFirstName From Families Where FamilyGuid = '" & familyGuid.ToString() & "'")}")
        ' Without a centre week or a child, the grid is cleared and nothing else loads.
        If String.IsNullOrEmpty(clsCentreDetails.CentreYearWeek) OrElse SelectedChildGuid = Guid.Empty Then
            grdWeeks.DataSource = Nothing
            Exit Sub
        End If
        ' The page's weeks come from the centre's week, mPageNo and the page size of ten.
        Dim page As AccountDataEntryPage = mDataGenerator.GetDataEntryPageYW(clsCentreDetails.CentreYearWeek, mPageNo, NumberOfWeeksDisplayed)
        ' The label ends one week before page.EndWeek, so EndWeek is one past the last week shown.
        lblWeeks.Text = $"Weeks {page.StartWeek} - {clsYearWeekDates.AddToYW(page.EndWeek, -1)}"
        grdWeeks.DataSource = mDataGenerator.GetDataEntry(page.StartWeek, page.EndWeek, SelectedChildGuid).Tables("AccountDataEntry")
        ' These helper columns are hidden. They must exist in AccountDataEntry, or the indexer
        ' fails.
        grdWeeks.Columns("ChildGuid").Visible = False
        grdWeeks.Columns("FortnightEvenBlock").Visible = False
        grdWeeks.Columns("IsCurrentYearWeek").Visible = False
        For Each column As DataGridViewColumn In grdWeeks.Columns
            ' Every Decimal column shows two decimals with group separators.
            If column.ValueType Is GetType(Decimal) Then column.DefaultCellStyle.Format = "N2"
        Next
        For Each row As DataGridViewRow In grdWeeks.Rows
            ' This selects the remembered week, or the centre's week after a first load. If no row
            ' matches, the grid's default cell stays current.
            If $"{row.Cells("YearWeek").Value}" = If(currentWeek = "", clsCentreDetails.CentreYearWeek, currentWeek) Then
                grdWeeks.CurrentCell = row.Cells("YearWeek")
            End If
        Next
    End Sub

    Private Sub cmbChild_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChild.SelectedIndexChanged
        If mChildren Is Nothing Then Exit Sub
        RefreshWeeks()
    End Sub

    Private Sub btnPrevious_Click(sender As Object, e As EventArgs) Handles btnPrevious.Click
        mPageNo -= 1
        RefreshWeeks()
    End Sub

    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        mPageNo += 1
        RefreshWeeks()
    End Sub

    Private Sub btnSessions_Click(sender As Object, e As EventArgs) Handles btnSessions.Click
        If SelectedChildGuid = Guid.Empty Then Exit Sub
        ' The week's sessions can change charges and balances, so the grid reloads after the
        ' dialog closes.
        Using frm As New frmAccountEntryWeek(SelectedChildGuid, SelectedYearWeek, SelectedTypeOfCare)
            frm.ShowDialog(Me)
        End Using
        RefreshWeeks()
    End Sub

    Private Sub grdWeeks_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdWeeks.CellDoubleClick
        ' A double-click on the column header (row -1) is ignored.
        If e.RowIndex < 0 Then Exit Sub
        btnSessions_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The viewer's Insert button closes it and asks for a new receipt.
    ''' </summary>
    Private Sub btnReceipts_Click(sender As Object, e As EventArgs) Handles btnReceipts.Click
        If SelectedChildGuid = Guid.Empty Then Exit Sub
        Dim addNew As Boolean
        Using frm As New frmAccountEntryReceiptsViewer(SelectedChildGuid, SelectedYearWeek, SelectedFamilyGuid, False)
            frm.ShowDialog(Me)
            ' The flag is read before Using disposes the viewer.
            addNew = frm.blnAddNewReceiptFromViewer
        End Using
        If addNew Then
            ' Insert goes straight to the add form, which reloads the weeks itself once it closes.
            btnAddReceipt_Click(sender, e)
        Else
            RefreshWeeks()
        End If
    End Sub

    Private Sub btnAddReceipt_Click(sender As Object, e As EventArgs) Handles btnAddReceipt.Click
        If SelectedChildGuid = Guid.Empty Then Exit Sub
        Using frm As New frmAccountEntryReceiptsAddNew(SelectedChildGuid, SelectedYearWeek, SelectedFamilyGuid)
            frm.ShowDialog(Me)
        End Using
        RefreshWeeks()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        If SelectedFamilyGuid = Guid.Empty Then Exit Sub
        ' The statement options open limited to the selected child's family.
        Using frm As New frmAccountEntryPrintOptions With {.SingleFamilyGuid = SelectedFamilyGuid.ToString()}
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
