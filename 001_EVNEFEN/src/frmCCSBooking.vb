' The form edits one child's bookings at a time, in three grids: a summary grid that pages through
' weeks, a booking grid for the selected week's transactions, and a template grid for the child's
' recurring weekly sessions. A hidden up-down control holds the 1-based position of the current
' child in the Children table loaded on open, and changing its value reloads the week page, the
' template and the notes. The whole page of weeks is loaded into one table, and the selected week
' is copied into a separate display table that the booking grid binds to and that saves write
' back. Template rows can be turned into bookings for chosen weeks, or rebuilt from the displayed
' week, and two dirty flags drive a save prompt before moving to another child or closing.
Imports System.Data.OleDb
Imports Janus.Windows.GridEX
Imports EVNEFEN.clsYearWeekDates
Imports KindyManager.Reports
Imports KindyManager.Services

Public Class frmCCSBooking
  Private mDataGenerator As New clsAccountGenerator
  Private mBookingManager As New BookingManager
  ''' <summary>
  ''' The week key is held as text and compared with plain string comparison in CanUpdateWeek,
  ''' LoadSelectedWeeks and the range checks.
  ''' </summary>
  Private mCurrYearWeek As String
  Private mCurrMondayDate As Date
  Private mCurrSundayDate As Date
  ''' <summary>
  ''' Row index of the summary row whose week was last loaded. Setting it to -1 makes the next
  ''' selection event load that week even if the position matches.
  ''' </summary>
  Private mCurrSelectedSummaryIndex As Integer
  Private dsBookings As New DataSet
  Private dsTemplate As New DataSet
  Private dsSummary As New DataSet
  Private dsSessions As New DataSet
  ''' <summary>
  ''' Page offset passed to GetDataEntryPageYW. It starts at 0, is kept across children, and is only
  ''' updated when a page loads successfully.
  ''' </summary>
  Private Currpage As Integer
  Private mCurrFamilyGuid As Guid
  Private mCurrChildGuid As Guid
  ''' <summary>
  ''' Holds every booking row for the page of weeks. It is stored in dsBookings under
  ''' ALL_WEEKS_TABLE_NAME and feeds the summary.
  ''' </summary>
  Private dtBookingsForSelectedWeeks As DataTable
  ''' <summary>
  ''' A separate copy of one week's rows, stored under WEEK_DISPLAY_TABLE_NAME. The booking grid
  ''' edits this copy, and SaveBookings copies it back into the page table.
  ''' </summary>
  Private dtBookingsForSelectedWeek As DataTable
  Private dtBookingsForTemplate As DataTable
  Private dtSessions As DataTable
  ''' <summary>
  ''' Set by booking edits and deletes and cleared after a successful save. Navigation and closing
  ''' use it, together with mTemplateDirty, to decide whether to offer a save.
  ''' </summary>
  Private mBookingsDirty As Boolean
  Private mTemplateDirty As Boolean

  ''' <summary>
  ''' These are table names inside dsBookings, not database tables. SaveBookings passes the display
  ''' name to the adapter as its source table.
  ''' </summary>
  Private Const WEEK_DISPLAY_TABLE_NAME As String = "WEEK_DISPLAY_TABLE_NAME"
  Private Const ALL_WEEKS_TABLE_NAME As String = "ALL_WEEKS_TABLE_NAME"
  Private childrenDs As DataSet
  Private LoadFindGrid As Boolean
  Private _LookupFrm As frmLookupSingle
  Private GridColumnRatio As Decimal = 1
  ''' <summary>
  ''' Additional fee classifications shared by the dropdowns of both grids. The cell-changed
  ''' handlers also search it for a fee's SubsidyValue.
  ''' </summary>
  Private _dtAdditionalFee As DataTable

  ''' <summary>
  ''' Converts the text key to an Integer. SaveBookings formats it back into a filter, so "1830"
  ''' becomes 1830 and then the filter YearWeek = '1830'.
  ''' </summary>
  Private ReadOnly Property CurrYearWeek() As Integer
    Get
      Return mCurrYearWeek
    End Get
  End Property

  Private ReadOnly Property CurrMondayDate() As Date
    Get
      Return mCurrMondayDate
    End Get
  End Property

  Private ReadOnly Property CurrSundayDate() As Date
    Get
      Return mCurrSundayDate
    End Get
  End Property

  Protected Overrides Sub OnLoad(e As EventArgs)
    MyBase.OnLoad(e)
    GridColumnRatio = clsCentreDetails.GridColumnRatio
    ' Clamps the ratio to at least 1, so a configured 0.8 becomes 1.
    GridColumnRatio = IIf(GridColumnRatio < 1, 1, GridColumnRatio)

    ' The panels stay disabled until SetChildYearWeek enables them for a chosen child.
    DisableForm()
    Dim children As DataTable

    childrenDs = New DataSet
    ' Only visible children are loaded, sorted by surname and then first name. This row order is
    ' what the up-down value indexes.
    children = gblDBConnector.GetDataTable("select Surname + ' ' + FirstName as ChildName, Children.* from Children Where Visible = " & gblDBConnector.GetBool(True) & " order by Surname,FirstName")
    children.TableName = "Children"
    childrenDs.Tables.Add(children)
    mCurrYearWeek = clsCentreDetails.CentreYearWeek
    Me.grdBooking.RootTable.Caption = String.Format("Week No {0}", mCurrYearWeek)

    ' The maximum is one above the child count. The Up and Down buttons keep the value within 1 to
    ' count themselves.
    Me.UpDownHiden.Maximum = children.Rows.Count + 1

    LoadSessionsCombo()
    LoadBusRunCombo()
    LoadThirdPartyCombo()

    grdBooking.RootTable.SortKeys.Add("TransDate", SortOrder.Ascending)
    grdBooking.RootTable.SortKeys.Add("Amount", SortOrder.Descending)

    ' Highlights the summary row whose YearWeek equals the centre's current week.
    Dim YearWeekFormat As New GridEXFormatCondition(grdSummary.RootTable.Columns("YearWeek"), ConditionOperator.Equal, clsCentreDetails.CentreYearWeek)
    YearWeekFormat.FormatStyle.BackColor = Color.FromArgb(255, 175, 206, 255)

    grdSummary.RootTable.FormatConditions.Add(YearWeekFormat)

    Dim lst = modCCSMetadata.GetAbsenceReasons
    Dim EmptyLine As New clsMetadataValue(" ", " ")
    ' A blank first entry gives the user a way to clear an absence reason.
    lst.Insert(0, EmptyLine)
    grdBooking.DropDowns("DropDownAbsenceReasons").DataSource = lst
    grdBooking.DropDowns("DropDownAbsenceReasons").AutoSizeColumns()

    ' When another form has already set a global child, the form opens on that child instead of
    ' waiting for a selection.
    If gblChildGuid <> Guid.Empty Then

      mCurrChildGuid = gblChildGuid

      Dim r As DataRow = Nothing
      ' The matching row is found with Select and then located by reference in Rows, which gives
      ' its 1-based position. Setting UpDownHiden.Value raises ValueChanged, and that handler
      ' loads the child.
      Dim f() As DataRow = childrenDs.Tables("Children").Select("ChildrenGuid = '" & Trim(mCurrChildGuid.ToString) & "'")
      If Not IsNothing(f) And f.Length > 0 Then
        r = f(0)
      End If

      childrenDs.Tables("Children").DefaultView.RemoveFilter()
      If Not r Is Nothing Then
        For n = 0 To childrenDs.Tables("Children").Rows.Count - 1
          If r Is childrenDs.Tables("Children").Rows(n) Then
            UpDownHiden.Value = n + 1
            Guid.TryParse(r("ChildrenGUID").ToString, mCurrChildGuid)
            Exit For
          End If
        Next
      End If
    End If

    ' The inclusion-support hours column is shown in both grids only when the centre enables it.
    grdBooking.RootTable.Columns("ISHours").Visible = clsCentreDetails.EnableInclusionSupport
    grdTemplate.RootTable.Columns("ISHours").Visible = clsCentreDetails.EnableInclusionSupport

    If clsCentreDetails.KioskType = "kindymanager" Then
      grdBooking.RootTable.Columns("KioskLock").Visible = True
    End If

    ' The fee display name is built as "Code - Name". SubsidyValue is later used as the default
    ' amount when a fee is picked.
    _dtAdditionalFee = gblDBConnector.GetDataTable(String.Format("Select ClassificationsGuid, Code, Code + ' - ' + Name as Name, SubsidyValue From Classifications Where TypeID = {0} Order By Name", CInt(TypeOfClassification.AdditionalFee)))
    grdBooking.DropDowns("ddAdditionalFee").DataSource = _dtAdditionalFee
    grdTemplate.DropDowns("ddAdditionalFee").DataSource = _dtAdditionalFee

  End Sub

  Private Sub UpDownHiden_ValueChanged(sender As Object, e As EventArgs) Handles UpDownHiden.ValueChanged

    ' The navigation panel is disabled, and DoEvents lets that state paint before the slow reload
    ' so the user can't start a second move.
    pnChildNavigateControl.Enabled = False
    Application.DoEvents()

    GetMondayDateFromYW(mCurrYearWeek)

    ' Commits any pending cell edits into the current tables before they are replaced by the next
    ' child's data.
    grdTemplate.UpdateData()
    grdBooking.UpdateData()

    Dim dr As DataRow

    ' A value of 0, or the extra maximum of count+1, changes nothing. The value is 1-based, so
    ' value 3 reads row index 2.
    If UpDownHiden.Value > 0 AndAlso UpDownHiden.Value <= childrenDs.Tables("Children").Rows.Count Then

      dr = childrenDs.Tables("Children").Rows(UpDownHiden.Value - 1)

      Guid.TryParse(String.Format("{0}", dr("FamilyGuid")), mCurrFamilyGuid)
      Guid.TryParse(String.Format("{0}", dr("ChildrenGuid")), mCurrChildGuid)
      ' The child is also published to the globals, so other forms, and a later opening of this
      ' one, start on this child.
      gblChildGuid = mCurrChildGuid
      gblFamilyGuid = mCurrFamilyGuid

      txtChildName.Text = String.Format("{0}, {1}", dr("Surname"), dr("Firstname"))

      SetChildYearWeek()
    End If

    pnChildNavigateControl.Enabled = True
  End Sub

  Private Sub btnSelectChild_Click(sender As Object, e As EventArgs) Handles btnSelectChild.Click
    LoadFindGrid = True
    ShowLookup()
    LoadFindGrid = False
  End Sub

  ''' <summary>
  ''' Loads the current page of weeks (this also loads the selected week), then the template and the
  ''' notes. Unchecking the range box raises its handler, which resets the range controls.
  ''' </summary>
  Private Sub SetChildYearWeek()
    EnableForm()
    LoadSelectedWeeks(Currpage)
    LoadTemplate()
    chkUseWeeklyRange.Checked = False
    txtNotes.Text = String.Format("{0}", gblDBConnector.GetSQLValue("Select Notes from Children where ChildrenGUID = '" & mCurrChildGuid.ToString() & "'"))
  End Sub

  ''' <summary>
  ''' The table is replaced under the name "BookingTemplate" because SaveTemplate and the template
  ''' update button look it up by that name.
  ''' </summary>
  Private Sub LoadTemplate()
    If mCurrChildGuid <> Guid.Empty Then

      If dsTemplate.Tables.Contains("BookingTemplate") Then dsTemplate.Tables.Remove("BookingTemplate")
      dtBookingsForTemplate = mDataGenerator.GetTemplateData(mCurrChildGuid)
      dtBookingsForTemplate.TableName = "BookingTemplate"
      dsTemplate.Tables.Add(dtBookingsForTemplate)

      ' The KFundingScheme column is shown only when the scheme is enabled and the child's family
      ' has a non-empty HealthCareNo.
      If clsCentreDetails.KFundingScheme Then

        Dim FamilyGuid As Guid

        Guid.TryParse(GetData("FamilyGuid", "Children", "ChildrenGUID = '" & mCurrChildGuid.ToString & "'"), FamilyGuid)
        gblFamilyGuid = FamilyGuid

        Dim healthcareno As String = GetData("HealthCareNo", "Families", "FamilyGUID =  '" & FamilyGuid.ToString & "'")
        If healthcareno.Length > 0 Then
          grdTemplate.RootTable.Columns("KFundingScheme").Visible = True
        Else
          grdTemplate.RootTable.Columns("KFundingScheme").Visible = False
        End If
      Else
        grdTemplate.RootTable.Columns("KFundingScheme").Visible = False
      End If

      grdTemplate.DataSource = dtBookingsForTemplate
      ' Marks the freshly loaded rows as unchanged, so only later edits count as changes to the
      ' adapter and to the change checks.
      dtBookingsForTemplate.AcceptChanges()
      grdTemplate.RootTable.SortKeys.Clear()
      grdTemplate.RootTable.SortKeys.Add("DayOfWeekNo", SortOrder.Ascending)
      grdTemplate.RootTable.SortKeys.Add("Amount", SortOrder.Descending)
    End If

    ' The flag is cleared even when no child is selected, because nothing is left to save.
    mTemplateDirty = False
  End Sub

  ''' <summary>
  ''' Takes the current week's rows from the page table when it has any, and otherwise queries the
  ''' database for that single week. Copying with Clone and ImportRow keeps edits out of the page
  ''' table until SaveBookings copies them back.
  ''' </summary>
  Private Sub LoadTopGrid()
    dtBookingsForSelectedWeek = Nothing
    If dsBookings.Tables.Contains(ALL_WEEKS_TABLE_NAME) Then
      Dim lRows = dsBookings.Tables(ALL_WEEKS_TABLE_NAME).Select(String.Format("YearWeek = '{0}'", mCurrYearWeek))
      If lRows.Count > 0 Then
        dtBookingsForSelectedWeek = dsBookings.Tables(ALL_WEEKS_TABLE_NAME).Clone()
        For Each r In lRows
          dtBookingsForSelectedWeek.ImportRow(r)
        Next
      End If
    End If

    dtBookingsForSelectedWeek = If(dtBookingsForSelectedWeek Is Nothing, mDataGenerator.GetBookingsData(mCurrYearWeek, mCurrYearWeek, mCurrChildGuid), dtBookingsForSelectedWeek)
    ' A DataSet can't hold two tables with the same name, so the previous display table is removed
    ' first.
    If dsBookings.Tables.Contains(WEEK_DISPLAY_TABLE_NAME) Then dsBookings.Tables.Remove(WEEK_DISPLAY_TABLE_NAME)
    dtBookingsForSelectedWeek.TableName = WEEK_DISPLAY_TABLE_NAME
    dsBookings.Tables.Add(dtBookingsForSelectedWeek)
    grdBooking.DataSource = dtBookingsForSelectedWeek
  End Sub

  ''' <summary>
  ''' The value of no is a page offset from the centre's current week. GetDataEntryPageYW turns it
  ''' into start and end week keys for a page of NumberOfWeeksDisplayed weeks, 12 by default.
  ''' </summary>
  Private Sub LoadSelectedWeeks(ByVal no As Integer, Optional ByVal NumberOfWeeksDisplayed As Integer = 12)
    If mCurrChildGuid = Guid.Empty Then Return

    Dim dtSummary As DataTable
    Dim ebp = mDataGenerator.GetDataEntryPageYW(clsCentreDetails.CentreYearWeek, no, NumberOfWeeksDisplayed)
    ' A page whose start key falls outside this text range leaves the grids and Currpage
    ' unchanged, so the previous and next buttons stop at its edges.
    If ebp.StartWeek >= "1827" AndAlso ebp.StartWeek < "3000" Then
      dtBookingsForSelectedWeeks = mDataGenerator.GetBookingsData(ebp.StartWeek, ebp.EndWeek, mCurrChildGuid)
      If dsBookings.Tables.Contains(ALL_WEEKS_TABLE_NAME) Then dsBookings.Tables.Remove(ALL_WEEKS_TABLE_NAME)
      dtBookingsForSelectedWeeks.TableName = ALL_WEEKS_TABLE_NAME
      dsBookings.Tables.Add(dtBookingsForSelectedWeeks)

      If dsSummary.Tables.Contains("Summary") Then dsSummary.Tables.Remove("Summary")
      ' The summary is built from the same page table that was just loaded, so the two agree.
      dtSummary = mDataGenerator.GetBookingSummary(ebp.StartWeek, ebp.EndWeek, mCurrChildGuid, dtBookingsForSelectedWeeks)
      dtSummary.TableName = "Summary"

      dsSummary.Tables.Add(dtSummary)
      ' The previously selected position is reused on the new page, falling back to row 0. On
      ' another page that position holds another week, so the selection handler must load it.
      If no <> Currpage Then mCurrSelectedSummaryIndex = -1
      ' The position is read before rebinding because setting the data source resets the
      ' selection. Adding the item raises SelectionChanged, which loads the week when the index
      ' was reset to -1. The explicit LoadBookingsView below covers a reload of the same page,
      ' where the handler skips an unchanged index.
      Dim indx As Integer = If(grdSummary.SelectedItems.Count > 0, grdSummary.SelectedItems(0).Position, 0)
      grdSummary.DataSource = dtSummary
      grdSummary.SelectedItems.Clear()
      grdSummary.SelectedItems.Add(indx)

      ' Currpage is set only after the comparison above has used its old value.
      Currpage = no
      LoadBookingsView(grdSummary.GetRow)
    End If
  End Sub

  Private Sub LoadSessionsCombo()

    ' Only visible sessions whose class has the class-type classification are listed, sorted by
    ' class name and then session name.
    dtSessions = gblDBConnector.GetDataTable("Select Sessions.Name as SessName,Classifications.Code as ClassName, Hours, Start,Finish,Cost, Sessions.SessionsGuid, Classifications.TypeOfCare from Sessions,Classifications " &
                                                    " where Classifications.ClassificationsGUID = Sessions.ClassGUID and " &
                                                    "Classifications.TypeID = " & CInt(TypeOfClassification.ClassType) & " and Sessions.Visible " &
                                                    " Order By Classifications.Name, Sessions.Name ")
    dtSessions.TableName = "SessionsTable"
    ' SessionName is computed in memory as "Code - Name". AcceptChanges below stops these filled
    ' values from marking the rows as modified.
    dtSessions.Columns.Add("SessionName", GetType(String))

    For Each dr As DataRow In dtSessions.Rows
      dr("SessionName") = dr("ClassName") & " - " & dr("SessName")
    Next

    dtSessions.AcceptChanges()
    dsSessions.Tables.Add(dtSessions)

    ' Both grids bind to the same table, so they offer the same session list.
    grdBooking.DropDowns("DropDownSessions").SetDataBinding(dsSessions, dtSessions.TableName)
    grdBooking.DropDowns("DropDownSessions").AutoSizeColumns()

    grdTemplate.DropDowns("DropDownSessions").SetDataBinding(dsSessions, dtSessions.TableName)
    grdTemplate.DropDowns("DropDownSessions").AutoSizeColumns()
  End Sub

  Private Sub LoadBusRunCombo()
    ' When transport is off, the bus run column is hidden in both grids and no data is loaded for
    ' it.
    If Not clsCentreDetails.UseTransportOption Then
      grdTemplate.RootTable.Columns("BusRunGuid").Visible = False
      grdBooking.RootTable.Columns("BusRunGuid").Visible = False
      Return
    End If

    Dim dtBusRun As DataTable
    Dim dsBusRun As New DataSet
    dtBusRun = gblDBConnector.GetDataTable("Select ClassificationsGUID as BusRunGuid, Code, Name from Classifications Where Classifications.TypeID = " & CInt(TypeOfClassification.BusRunType))
    dtBusRun.TableName = "BusRunTable"

    dsBusRun.Tables.Add(dtBusRun)

    grdBooking.DropDowns("DropDownBusRun").SetDataBinding(dsBusRun, "BusRunTable")
    grdBooking.DropDowns("DropDownBusRun").AutoSizeColumns()

    grdTemplate.DropDowns("DropDownBusRun").SetDataBinding(dsBusRun, "BusRunTable")
    grdTemplate.DropDowns("DropDownBusRun").AutoSizeColumns()
  End Sub

  Private Sub LoadThirdPartyCombo()
    ' Keeps only organisations whose guid is longer than one character, with a null guid counted
    ' as length 0.
    Dim dt As DataTable = gblDBConnector.GetDataTable("Select Organisation, ThirdPartiesGuid From ThirdParties Where IIF(ThirdPartiesGuid is null, 0, len(ThirdPartiesGuid)) > 1 Order by Organisation")
    ' A "(Select)" row with no guid is inserted first. Choosing it clears the third party, and the
    ' CellEdited handlers then clear the amount.
    Dim dr As DataRow = dt.NewRow
    dr("Organisation") = "(Select)"
    dt.Rows.InsertAt(dr, 0)

    grdTemplate.DropDowns("DropDownThirdParty").DataSource = dt
    grdTemplate.DropDowns("DropDownThirdParty").AutoSizeColumns()
    grdBooking.DropDowns("DropDownThirdParty").DataSource = dt
    grdBooking.DropDowns("DropDownThirdParty").AutoSizeColumns()
  End Sub

  ''' <summary>
  ''' Finds the summary row for the week and has the generator recompute it from the display table.
  ''' If no summary row matches, nothing happens.
  ''' </summary>
  Private Sub UpdateSummaryYW(ByVal yw As String)
    Dim drs() As DataRow = dsSummary.Tables("Summary").Select("YearWeek = '" & yw & "'")
    If drs.Length > 0 Then
      Dim dr As DataRow = drs(0)
      mDataGenerator.updateSummaryForYW(dr, dsBookings.Tables(WEEK_DISPLAY_TABLE_NAME))
    End If
  End Sub

  ''' <summary>
  ''' Plain text comparison, so "1830" against a current week of "1828" gives True. Weeks before the
  ''' centre's current week are read-only for inserts.
  ''' </summary>
  Private Function CanUpdateWeek(weekNo As String) As Boolean
    Return weekNo >= clsCentreDetails.CentreYearWeek
  End Function

  Private Sub btnBookingInsert_Click(sender As Object, e As EventArgs) Handles btnBookingInsert.Click
    ' A row is added only when a week is displayed and that week is current or later. Otherwise
    ' the password check must pass, where the login password is upper-cased before it is compared.
    If dsBookings.Tables.Contains(WEEK_DISPLAY_TABLE_NAME) AndAlso (CanUpdateWeek(mCurrYearWeek) Or UCase(clsCentreDetails.KMLoginPassword) = "MASTER_PASSWORD") Then
      Dim dr As DataRow = dsBookings.Tables(WEEK_DISPLAY_TABLE_NAME).NewRow
      ' Every new row gets a fresh transaction guid, because SaveBookings deletes rows that have
      ' none. Rows left without a session or date are also dropped at save.
      dr("AccountTransactionsGUID") = System.Guid.NewGuid.ToString
      dr("YearWeek") = mCurrYearWeek
      dr("ChildGuid") = mCurrChildGuid
      dr("FamilyGuid") = mCurrFamilyGuid
      dr("CentreGuid") = clsCentreDetails.CentreGUID
      dr("KFundingScheme") = False
      dr("EntryType") = CInt(EntryTypes.Fees)
      dr("ModifiedOn") = Date.Now
      ' ModifiedBy is cut to its first 50 characters.
      dr("ModifiedBy") = Mid(clsCentreDetails.KMLoginFullName, 1, 50)
      dsBookings.Tables(WEEK_DISPLAY_TABLE_NAME).Rows.Add(dr)
    End If
  End Sub

  Private Sub btnBookingDelete_Click(sender As Object, e As EventArgs) Handles btnBookingDelete.Click
    Dim theRow = grdBooking.GetRow()
    If theRow IsNot Nothing AndAlso theRow.DataRow IsNot Nothing Then
      mBookingsDirty = True
      Dim dr As DataRow = CType(theRow.DataRow, DataRowView).Row
      ' BookingManager decides whether the row can be deleted. A deleted row is only marked here
      ' and is removed from the database by the next SaveBookings. A refusal shows the enum
      ' value's name.
      Dim reason = mBookingManager.CanBookingBeDeleted(dr)

      If (reason = BookingCanNotBeDeletedReason.None) Then
        dr.Delete()
      Else
        MessageBox.Show(String.Format("Booking cannot be deleted. {0}", reason))
      End If
    End If
  End Sub

  Private Sub btnBookingDeleteAll_Click(sender As Object, e As EventArgs) Handles btnBookingDeleteAll.Click
    Dim dtBookings As DataTable = dsBookings.Tables(WEEK_DISPLAY_TABLE_NAME)
    Dim canDeleteAll As Boolean = True

    ' A snapshot list is used because deleting an added row removes it from Rows, which would
    ' break enumeration of the live collection.
    For Each row As DataRow In dtBookings.Rows.Cast(Of DataRow).ToList()
      ' Rows already deleted are skipped, since a deleted row's current values can't be read.
      If row.RowState = DataRowState.Deleted Then Continue For
      Dim reason = mBookingManager.CanBookingBeDeleted(row)
      If reason = BookingCanNotBeDeletedReason.None Then
        row.Delete()
      Else
        canDeleteAll = False
      End If
    Next
    If Not canDeleteAll Then
      MsgBox("Bookings cannot be deleted as fee has been generated for them")
    End If
  End Sub

  Private Sub butSaveBookings_Click(sender As Object, e As EventArgs) Handles butSaveBookings.Click
    Try
      ' Validation problems are reported inside SaveBookings, which returns normally. Only
      ' exceptions reach this handler.
      SaveBookings()
    Catch ex As Exception
      MessageBox.Show(ex.Message, "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub btnTemplateInsert_Click(sender As Object, e As EventArgs) Handles btnTemplateInsert.Click
    If mCurrChildGuid = Guid.Empty Then Return

    Dim dr As DataRow = dtBookingsForTemplate.NewRow
    dr("ChildGuid") = mCurrChildGuid
    dr("KFundingScheme") = False
    dr("ModifiedOn") = Date.Now
    dr("ModifiedBy") = clsCentreDetails.KMLoginFullName
    ' 9 serves as a placeholder day. SaveTemplate drops rows still showing "Select" and flags the
    ' undefined day.
    dr("DayOfWeekNo") = 9 ' Undefined day
    ' The guid is assigned here, and SaveTemplate also fills it when it is missing.
    dr("BookingsTemplateGuid") = Guid.NewGuid
    dtBookingsForTemplate.Rows.Add(dr)
    mTemplateDirty = True
  End Sub

  Private Sub btnTemplateDelete_Click(sender As Object, e As EventArgs) Handles btnTemplateDelete.Click
    Dim theRow = grdTemplate.GetRow()
    If theRow IsNot Nothing AndAlso theRow.DataRow IsNot Nothing Then
      CType(theRow.DataRow, DataRowView).Row.Delete()
      mTemplateDirty = True
    End If
  End Sub

  Private Sub btnTemplateDeleteAll_Click(sender As Object, e As EventArgs) Handles btnTemplateDeleteAll.Click
    Dim n As Integer = 0

    ' The counter goes back one after each delete because a deleted row no longer appears in the
    ' grid, so the next row moves into index n. The loop ends when RowCount reaches n, and only
    ' rows with no data row advance the counter.
    While n < grdTemplate.RowCount
      Dim theRow = grdTemplate.GetRow(n)
      n += 1
      If theRow IsNot Nothing AndAlso theRow.DataRow IsNot Nothing Then
        CType(theRow.DataRow, DataRowView).Row.Delete()
        n -= 1
        mTemplateDirty = True
      End If
    End While
  End Sub

  Private Sub butSaveTemplate_Click(sender As Object, e As EventArgs) Handles butSaveTemplate.Click
    Try
      SaveTemplate()
    Catch ex As Exception
      Me.ShowErrorMessage(ex, "Unsuccessful")
    End Try
  End Sub

  ''' <summary>
  ''' Hours are taken from the time of day only, so 08:30 to 15:15 gives 6.75.
  ''' </summary>
  Private Sub grdTemplate_CellEdited(sender As Object, e As ColumnActionEventArgs) Handles grdTemplate.CellEdited
    If e.Column.Key = "SessionTimeIN" OrElse e.Column.Key = "SessionTimeOut" Then
      Dim timeIn As Date = CDate(grdTemplate.GetValue(grdTemplate.RootTable.Columns("SessionTimeIN")))
      Dim timeOut As Date = CDate(grdTemplate.GetValue(grdTemplate.RootTable.Columns("SessionTimeOut")))
      Dim diffHours As TimeSpan = timeOut.TimeOfDay.Subtract(timeIn.TimeOfDay)
      grdTemplate.SetValue(grdTemplate.RootTable.Columns("Hours"), Math.Round(diffHours.TotalHours, 2))
      Return
    End If

    If e.Column.Key = "ThirdPartyGuid" Then
      ' Clearing the third party also clears its amount, which keeps the amount check in
      ' SaveTemplate from asking for a third party.
      If String.IsNullOrEmpty(String.Format("{0}", grdTemplate.GetRow().DataRow("ThirdPartyGuid"))) Then grdTemplate.SetValue("ThirdPartyAmount", DBNull.Value)
    End If

  End Sub

  Private Sub grdTemplate_CellValueChanged(sender As Object, e As ColumnActionEventArgs) Handles grdTemplate.CellValueChanged
    mTemplateDirty = True
    ' Picking a session copies its default times, hours, cost, name and type of care into the row.
    If e.Column.Key = "SessionGuid" Then
      Dim theRow = grdTemplate.GetRow()
      Dim sessionGuid As String = grdTemplate.GetValue(e.Column)
      Dim dr = dtSessions.Select("SessionsGUID  ='" & sessionGuid & "'").FirstOrDefault

      If Not IsNothing(dr) Then
        grdTemplate.SetValue(grdTemplate.RootTable.Columns("SessionTimeIN"), dr("Start"))
        grdTemplate.SetValue(grdTemplate.RootTable.Columns("SessionTimeOut"), dr("Finish"))
        grdTemplate.SetValue(grdTemplate.RootTable.Columns("Hours"), dr("Hours"))
        grdTemplate.SetValue(grdTemplate.RootTable.Columns("Amount"), dr("Cost"))
        grdTemplate.SetValue(grdTemplate.RootTable.Columns("SessionName"), dr("SessName"))
        grdTemplate.SetValue(grdTemplate.RootTable.Columns("TypeOfCare"), dr("TypeOfCare"))
      End If
    ElseIf e.Column.Key = "BusRunGuid" Then
      Dim theRow = grdTemplate.GetRow()
      Dim BusRunGuid As String = grdTemplate.GetValue(e.Column)
    ElseIf e.Column.Key = "DayOfWeekStr" Then
      Dim theRow = grdTemplate.GetRow()
      Dim DayOfWeekStr As String = grdTemplate.GetValue(e.Column)
    ElseIf e.Column.Key = "PreSchoolIndicator" Then
      Dim theRow = grdTemplate.GetRow()
      Dim PreSchoolIndicator As String = grdTemplate.GetValue(e.Column)
    ElseIf e.Column.Key = "AdditionalFeeGuid" Then

      ' The user's current amount is kept unless the chosen fee has a non-zero SubsidyValue. For
      ' example, a fee worth 5.00 sets the amount to 5.00, while a fee worth 0 keeps what was
      ' typed. A fee that isn't found, such as a cleared choice, sets the amount to null.
      Dim AdditionalFeeAmount As Object = modLibrary.DecCheck(grdTemplate.GetValue("AdditionalFeeAmount"))
      Dim additioanlFeeGuid As String = String.Format("{0}", grdTemplate.GetValue("AdditionalFeeGuid"))
      Dim drAdditionalFee = _dtAdditionalFee.Select(String.Format("ClassificationsGuid = '{0}'", additioanlFeeGuid)).FirstOrDefault()

      If drAdditionalFee Is Nothing Then
        AdditionalFeeAmount = DBNull.Value
      ElseIf modLibrary.DecCheck(drAdditionalFee("SubsidyValue")) <> 0 Then
        AdditionalFeeAmount = drAdditionalFee("SubsidyValue")
      End If

      grdTemplate.SetValue("AdditionalFeeAmount", AdditionalFeeAmount)
    End If
  End Sub

  Private Sub SaveTemplate()
    grdTemplate.UpdateData()
    ' Rows are taken from the grid's records rather than from the whole table. Deleted rows are
    ' therefore not revisited, and the checks run in grid order.
    Dim templateRows As List(Of DataRow) = grdTemplate.GetDataRows.Select(Function(row) CType(row.DataRow, DataRowView).Row).ToList()
    Dim dayCheck As New List(Of String)

    For Each dr As DataRow In templateRows
      dr.ClearErrors()

      ' Rows with no day, the "Select" placeholder or no session are deleted without an error.
      If String.IsNullOrEmpty(String.Format("{0}", dr("DayOfWeekNo"))) OrElse
         String.Equals("Select", String.Format("{0}", dr("DayOfWeekNo"))) OrElse
         String.IsNullOrEmpty(String.Format("{0}", dr("SessionGuid"))) Then

        dr.Delete()
        Continue For
      End If

      ' The key is session@day. A second row with the same session on the same day is deleted, and
      ' the first one in grid order is kept.
      Dim ds As String = String.Format("{0}@{1}", dr("SessionGuid"), dr("DayOfWeekNo"))
      If dayCheck.Contains(ds) Then
        dr.Delete()
        Continue For
      End If

      dayCheck.Add(ds)

      ' The text of the day is compared with the enum's integer value. An undefined day gets a
      ' column error, and like every error here it blocks the save.
      If String.Format("{0}", dr("DayOfWeekNo")) = CInt(DayOfWeekEnum.Undefined) Then
          dr.SetColumnError("DayOfWeekNo", "Week Day Not Selected - Really?")
      End If

      Dim preschoolHrs As Double = 0
      Dim sessionHours As Double = 0

      Double.TryParse(String.Format("{0}", dr("PreSchoolHours")), preschoolHrs)
      Double.TryParse(String.Format("{0}", dr("Hours")), sessionHours)

      ' Preschool checks run only when hours are non-zero. A later error on the same column
      ' replaces an earlier message, so -1 hours shows the "Must be Greater" text.
      If preschoolHrs <> 0 Then
        If String.IsNullOrEmpty(String.Format("{0}", dr("PreSchoolIndicator"))) Then
          dr.SetColumnError("PreSchoolIndicator", "If PS Hrs > Zero Then " & vbCrLf & "PS Ind (PreSchool Indicator) Needs To be Inhouse Or Offsite")
        End If
        If preschoolHrs > sessionHours Then
          dr.SetColumnError("PreSchoolHours", "PreSchool Hours > than Session Hours - Really?")
        End If
        If preschoolHrs < 0 Then
          dr.SetColumnError("PreSchoolHours", "PreSchool Hours Must be Greater Then Zero - Really?")
        End If
      End If

      ' Child and template guid are filled in so every row written belongs to the current child.
      dr("ChildGuid") = mCurrChildGuid
      If String.IsNullOrEmpty(String.Format("{0}", dr("BookingsTemplateGuid"))) Then dr("BookingsTemplateGuid") = Guid.NewGuid
      ' Validate Third Party

      Dim thirdPartyGuid = String.Format("{0}", dr("ThirdPartyGuid"))
      Dim thirdPartyAmount As Decimal = 0
      Dim sessionAmount As Decimal = 0
      Dim iSHours As Decimal = 0
      Dim additioanlFeeGuid As String = String.Format("{0}", dr("AdditionalFeeGuid"))
      Dim AdditionalFeeAmount As Decimal = 0

      Decimal.TryParse(String.Format("{0}", dr("ThirdPartyAmount")), thirdPartyAmount)
      Decimal.TryParse(String.Format("{0}", dr("AdditionalFeeAmount")), AdditionalFeeAmount)
      Decimal.TryParse(String.Format("{0}", dr("Amount")), sessionAmount)
      Decimal.TryParse(String.Format("{0}", dr("ISHours")), iSHours)

      ' With a third party chosen, its amount must be above zero and no more than the session
      ' amount. For example, 50 against a session of 40 fails. An amount without a third party
      ' fails as well.
      If Not String.IsNullOrEmpty(thirdPartyGuid) Then
        If thirdPartyAmount <= 0 Then
          dr.SetColumnError("ThirdPartyAmount", "The amount should be greater than zero.")
        End If

        If thirdPartyAmount > sessionAmount Then
          dr.SetColumnError("ThirdPartyAmount", String.Format("The amount should be less or equals than the session amount {0:c2}.", sessionAmount))
        End If
      ElseIf thirdPartyAmount > 0 Then
        dr.SetColumnError("ThirdPartyGuid", "Please select one third party.")
      End If

      If iSHours > sessionHours Then
        dr.SetColumnError("ISHours", String.Format("IS Hours should be less or equals the session hours {0}.", sessionHours))
      End If

      If AdditionalFeeAmount <> 0 AndAlso String.IsNullOrWhiteSpace(additioanlFeeGuid) Then
        dr.SetColumnError("AdditionalFeeGuid", "Please select one Additional Fee option.")
      End If

      If dr.HasErrors() Then dr.RowError = "There are errors in this row."

    Next

    ' Any row still carrying errors throws before anything is written. The deletions made above
    ' stay pending in the table and are not saved.
    If templateRows.Any(Function(row) row.RowState() <> DataRowState.Deleted AndAlso row.HasErrors()) Then
      Throw New Exception("There are some errors at the bookings template.")
    End If

    Dim dbconnection As IDbConnection = gblDBConnector.GetDbConnection()
    ' The adapter writes the inserts, updates and deletes of dsTemplate's "BookingTemplate" table
    ' to the database table.
    gblDBConnector.BuildDataAdapter(dbconnection, "Select * from BookingsTemplate", "BookingTemplate").Update(dsTemplate)
    dbconnection.Close()
    ' After the write, AcceptChanges makes every row unchanged, so the table no longer counts as
    ' changed.
    dsTemplate.AcceptChanges()
    mTemplateDirty = False
  End Sub

  Private Sub grdSummary_SelectionChanged(sender As Object, e As EventArgs) Handles grdSummary.SelectionChanged
    ' Only a single selection switches the displayed week. A multi-selection is left for the
    ' template update button, which reads all selected weeks.
    If grdSummary.SelectedItems.Count = 1 Then
      Dim theRow = grdSummary.SelectedItems(0).GetRow

      ' Reselecting the same row doesn't reload it, so edits in the display table survive clicks
      ' on the current week.
      If mCurrSelectedSummaryIndex <> theRow.RowIndex Then
        Dim lRowView = CType(theRow.DataRow, DataRowView)

        mCurrSelectedSummaryIndex = theRow.RowIndex
        mCurrYearWeek = CStr(lRowView("YearWeek"))
        LoadBookingsView(theRow)
      End If
    End If
  End Sub

  Private Sub LoadBookingsView(row As GridEXRow)
    ' Non-record rows such as group rows are ignored.
    If row.RowType <> RowType.Record Then Return
    Me.grdBooking.RootTable.Caption = String.Format("Week No {0}", mCurrYearWeek)
    GetMondayDateFromYW(mCurrYearWeek)
    LoadTopGrid()
    ' Marks every row in both the page table and the display table as unchanged, so later saves
    ' write only edits made after this load.
    dsBookings.AcceptChanges()
  End Sub

  Private Sub grdBooking_CellValueChanged(sender As Object, e As ColumnActionEventArgs) Handles grdBooking.CellValueChanged
    mBookingsDirty = True
    ' Every edit stamps UserName with the login first and last name, cut to 50 characters.
    grdBooking.SetValue(grdBooking.RootTable.Columns("UserName"), Mid(clsCentreDetails.KMLoginFirstName + "  " + clsCentreDetails.KMLoginLastName, 1, 50))
    ' Picking a session copies its defaults and resets preschool hours to 0. EntryGuid is also
    ' written directly into the bound row view.
    If e.Column.Key = "EntryGuid" Then
      Dim theRow = grdBooking.GetRow()
      Dim dr As DataRow
      Dim SessionGuid As String = grdBooking.GetValue(e.Column)
      Dim drs() As DataRow = dsSessions.Tables("SessionsTable").Select("SessionsGUID  ='" & SessionGuid & "'")
      If drs.Length > 0 Then
        dr = drs(0)

        grdBooking.SetValue(grdBooking.RootTable.Columns("SessionTimeIN"), dr("Start"))
        grdBooking.SetValue(grdBooking.RootTable.Columns("SessionTimeOut"), dr("Finish"))
        grdBooking.SetValue(grdBooking.RootTable.Columns("SessionHours"), dr("Hours"))
        grdBooking.SetValue(grdBooking.RootTable.Columns("Amount"), dr("Cost"))
        grdBooking.SetValue(grdBooking.RootTable.Columns("SessionName"), dr("SessName"))
        grdBooking.SetValue(grdBooking.RootTable.Columns("TypeOfCare"), dr("TypeOfCare"))
        grdBooking.SetValue(grdBooking.RootTable.Columns("PreSchoolHours"), 0)

        If Not theRow.DataRow Is Nothing AndAlso TypeOf theRow.DataRow Is DataRowView Then
          CType(theRow.DataRow, DataRowView)("EntryGuid") = dr("SessionsGuid")
        End If
      End If

    ElseIf e.Column.Key = "TransDate" Then
      Dim dtDate As DateTime = grdBooking.GetValue(grdBooking.RootTable.Columns("TransDate"))
      If dtDate <> Nothing Then
        ' The chosen date itself is stored in DayOfWeekNo.
        grdBooking.SetValue(grdBooking.RootTable.Columns("DayOfWeekNo"), dtDate)
      End If

    ElseIf e.Column.Key = "AbsentReason" Then
      ' Absent follows the reason: any non-empty reason sets it to True, and an empty one sets it
      ' to False.
      grdBooking.SetValue(grdBooking.RootTable.Columns("Absent"), Microsoft.VisualBasic.TriState.False)

      If Not String.IsNullOrEmpty(String.Format("{0}", grdBooking.GetValue(e.Column))) Then
        grdBooking.SetValue(grdBooking.RootTable.Columns("Absent"), Microsoft.VisualBasic.TriState.True)
      Else
        grdBooking.SetValue(grdBooking.RootTable.Columns("Absent"), Microsoft.VisualBasic.TriState.False)
      End If

    ElseIf e.Column.Key = "AdditionalFeeGuid" Then

      ' Same rule as the template grid: a non-zero SubsidyValue replaces the amount, a zero value
      ' keeps it, and no matching fee nulls it.
      Dim AdditionalFeeAmount As Object = modLibrary.DecCheck(grdBooking.GetValue("AdditionalFeeAmount"))
      Dim additioanlFeeGuid As String = String.Format("{0}", grdBooking.GetValue("AdditionalFeeGuid"))
      Dim drAdditionalFee = _dtAdditionalFee.Select(String.Format("ClassificationsGuid = '{0}'", additioanlFeeGuid)).FirstOrDefault()

      If drAdditionalFee Is Nothing Then
        AdditionalFeeAmount = DBNull.Value
      ElseIf modLibrary.DecCheck(drAdditionalFee("SubsidyValue")) <> 0 Then
        AdditionalFeeAmount = drAdditionalFee("SubsidyValue")
      End If

      grdBooking.SetValue("AdditionalFeeAmount", AdditionalFeeAmount)
    End If
  End Sub

  Private Sub UpdateBookingsFromTemplate(ByVal startWeek As String, Optional ByVal endWeek As String = Nothing, Optional ByVal isAlternateWeek As Boolean = False)
    ' With no end week, only the start week is used.
    If String.IsNullOrEmpty(endWeek) Then endWeek = startWeek
    Dim yearWeeks As New List(Of String)
    Dim lCurrentWeek As String = startWeek
    ' Week keys are collected by stepping the Monday date forward 7 days, or 14 for alternate
    ' weeks, and converting back to a key. The loop continues while the key is not past the end
    ' key in text order. Over a range of three consecutive weeks, weekly steps give three keys and
    ' alternate steps give the first and third.
    While lCurrentWeek <= endWeek
      yearWeeks.Add(lCurrentWeek)
      Dim t As Date = clsYearWeekDates.GetMondayDateFromYW(lCurrentWeek)
      lCurrentWeek = clsYearWeekDates.GetYWFromDate(t.AddDays(If(isAlternateWeek, 14, 7)))
    End While
    UpdateBookingsFromTemplateByYearWeeks(yearWeeks)
  End Sub

  Private Sub UpdateBookingsFromTemplateByYearWeeks(lstYearWeeks As List(Of String))
    Dim bookingManager As New BookingManager
    ' BookingManager generates bookings for the given weeks in the database. SetChildYearWeek then
    ' reloads the page, the template and the notes so the grids show the result.
    bookingManager.GenerateBookingsFromTemplate(mCurrChildGuid, mCurrFamilyGuid, lstYearWeeks.ToArray)
    SetChildYearWeek()
  End Sub

  Private Sub btnUpdateBookingsFromTemplate_Click(sender As Object, e As EventArgs) Handles btnUpdateBookingsFromTemplate.Click
    ' The template is saved first, so generation works from what is stored. A failed save stops
    ' the update.
    If dsTemplate.Tables("BookingTemplate").WasChanged() Then
      Try
        SaveTemplate()
      Catch ex As Exception
        Me.ShowErrorMessage(ex, "Unsuccessful")
        Return
      End Try
    End If

    Dim startWeek As String = Nothing
    Dim endWeek As String = Nothing
    If chkUseWeeklyRange.Checked Then
      startWeek = txtStartWeek.Text
      endWeek = txtEndWeek.Text

      ' All range checks compare text. The order is: the upper limit, then start not after end,
      ' then a confirmation for weeks before the current one, then the lower limit.
      If endWeek > "2252" Then
        MsgBox("Bookings can not be created for weeks Greater than '2252'", MsgBoxStyle.OkOnly, "End Week Greater than  Max Week Allowed")
        Exit Sub
      End If

      If startWeek > endWeek Then
        MsgBox("The Ending week can not be less than the starting week")
        Exit Sub
      End If

      If startWeek < clsCentreDetails.CentreYearWeek Then
        If MsgBox("Bookings Prior to Your Current Week ", MsgBoxStyle.OkCancel, "Really?") = MsgBoxResult.Cancel Then
          Exit Sub
        End If
      End If

      If startWeek < "1827" Then
        MsgBox($"The Starting week can not be less than week {"1827"}")
        Exit Sub
      End If

      Try
        UpdateBookingsFromTemplate(startWeek, endWeek, chkAltWeeks.Checked)
        chkUseWeeklyRange.Checked = False
      Catch ex As Exception
        Me.ShowErrorMessage(ex, "Unsuccessful")
      End Try
      'This will remember the last values...
      strStartYWForBookingTemplate = txtStartWeek.Text
      strEndYWForBookingTemplate = txtEndWeek.Text
    Else
      Dim weeks As New List(Of String)
      ' Without a range, every selected summary row supplies one week.
      For Each gs As GridEXSelectedItem In grdSummary.SelectedItems
        weeks.Add(String.Format("{0}", gs.GetRow().DataRow("YearWeek")))
      Next
      Try
        UpdateBookingsFromTemplateByYearWeeks(weeks)
      Catch ex As Exception
        Me.ShowErrorMessage(ex, "Unsuccessful")
      End Try
    End If
  End Sub

  Private Sub CopyTemplate(ByVal templateRow As GridEXRow, ByVal dt As Date, ByVal yw As String)
    ' An unset date does nothing. A booking row is built only when the session parses and
    ' dsBookings holds both tables named below.
    If dt = Nothing Then Return

    Dim SessionSelection As Guid

    Guid.TryParse(templateRow.Cells("SessionGuid").Value.ToString(), SessionSelection)

    If SessionSelection <> Guid.Empty Then
      If (dsBookings.Tables.Contains("BookingsData") And dsBookings.Tables.Contains("CurrBookings")) Then

        ' A missing type of care is looked up from the session's class and written back into the
        ' template row.
        If IsDBNull(templateRow.Cells("TypeOfCare").Value) Then
          templateRow.BeginEdit()
          templateRow.Cells("TypeOfCare").Value = gblDBConnector.GetSQLValue("SELECT Classifications.TypeOfCare FROM Sessions INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid WHERE Sessions.SessionsGuid = '" & templateRow.Cells("SessionGuid").Value & "'")
          templateRow.EndEdit()
        End If

        Dim dr As DataRow = dsBookings.Tables("BookingsData").NewRow
        dr("YearWeek") = yw
        dr("KFundingScheme") = GetGridValue(templateRow.Cells("KFundingScheme").Value)
        dr("EntryType") = CInt(EntryTypes.Fees)
        dr("TransDate") = dt
        dr("SessionTimeIN") = GetGridValue(templateRow.Cells("SessionTimeIN").Value)
        dr("SessionTimeOut") = GetGridValue(templateRow.Cells("SessionTimeOut").Value)
        dr("SessionHours") = GetGridValue(templateRow.Cells("Hours").Value)
        dr("Amount") = GetGridValue(templateRow.Cells("Amount").Value)
        dr("SessionName") = GetGridValue(templateRow.Cells("SessionName").Value)
        ' EntryGuid is set twice. The later assignment, taken from the row view's SessionGuid as
        ' text, is the one kept.
        dr("EntryGuid") = GetGridValue(templateRow.Cells("SessionGuid").Value)
        dr("PreSchoolHours") = GetGridValue(templateRow.Cells("PreSchoolHours").Value)
        dr("PreSchoolIndicator") = GetGridValue(templateRow.Cells("PreSchoolIndicator").Value)
        dr("EnrolmentGuid") = GetGridValue(templateRow.Cells("EnrolmentGuid").Value)
        dr("TypeOfCare") = GetGridValue(templateRow.Cells("TypeOfCare").Value)
        dr("BusRunGuid") = GetGridValue(templateRow.Cells("BusRunGuid").Value)
        dr("ChildGuid") = mCurrChildGuid
        dr("FamilyGuid") = mCurrFamilyGuid
        dr("EntryGuid") = String.Format("{0}", CType(templateRow.DataRow, DataRowView)("SessionGuid"))
        dr("AccountTransactionsGUID") = Guid.NewGuid
        dr("CentreGuid") = clsCentreDetails.CentreGUID
        dr("ModifiedOn") = Date.Now
        dr("ModifiedBy") = Mid(Trim(String.Format("{0}", clsCentreDetails.KMLoginFirstName)) + " " + Trim(String.Format("{0}", clsCentreDetails.KMLoginLastName)), 1, 50)
        dsBookings.Tables("BookingsData").Rows.Add(dr)
        ' Once the row is added, the week's summary row is recomputed.
        UpdateSummaryYW(yw)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Converts Nothing to DBNull so the result can be stored in a DataRow column.
  ''' </summary>
  Private Function GetGridValue(ByVal obj As Object) As Object
    If obj Is Nothing Then
      Return DBNull.Value
    Else
      Return obj
    End If
  End Function

  Private Sub btnBookingSummary_Click(sender As Object, e As EventArgs) Handles btnBookingSummary.Click
    If Trim(mCurrYearWeek) <> "" AndAlso mCurrChildGuid <> Guid.Empty Then
      Dim f As New frmCCSCentreSummary(mCurrYearWeek, mCurrChildGuid)
      f.ShowDialog()
      f.Dispose()
    Else
      MsgBox("Child or Year week not selected")
    End If
  End Sub

  Private Sub btnUpDown_Click(sender As Object, e As EventArgs) Handles btn_Up.Click, btn_Down.Click

    ' A Yes answer saves first, and a failed save keeps the current child. Any other answer moves
    ' on without saving.
    If mBookingsDirty Or mTemplateDirty Then
      If ShowConfirm(Me, "Do you wish to save the changes?", "Confirmation") = DialogResult.Yes Then
        If Not SaveAllChanges() Then Return
      End If
    End If

    Dim btn As Button = CType(sender, Button)
    Dim num As Integer
    If btn Is btn_Up Then
      num = -1
    Else
      num = 1
    End If

    Dim lastChild As Integer = childrenDs.Tables("Children").Rows.Count
    ' The value moves one step and must stay within 1 to the child count. For example, with 40
    ' children on position 40, Down gives 41 and shows "Last Child On File".
    Dim nextPos As Decimal = UpDownHiden.Value + num
    If (nextPos > 0) AndAlso (nextPos <= lastChild) Then
      UpDownHiden.Value = nextPos
      lblEOFMessage.Visible = False
    ElseIf nextPos <= 0 Then
      lblEOFMessage.Visible = True
      lblEOFMessage.Text = "First Child On File"
    ElseIf nextPos > lastChild Then
      lblEOFMessage.Visible = True
      lblEOFMessage.Text = "Last Child On File"
    End If
  End Sub

  Private Sub chkUseWeeklyRange_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseWeeklyRange.CheckedChanged
    ' Visibility follows CheckState converted to Boolean, so the range controls show only when the
    ' box is not unchecked.
    lblEndWeek.Visible = chkUseWeeklyRange.CheckState
    lblStartWeek.Visible = chkUseWeeklyRange.CheckState
    txtStartWeek.Visible = chkUseWeeklyRange.CheckState
    txtEndWeek.Visible = chkUseWeeklyRange.CheckState
    chkAltWeeks.Checked = False

    ' An empty remembered start defaults to the centre week, and an empty end defaults to four
    ' weeks after the start. Setting the text boxes raises their TextChanged handlers.
    If strStartYWForBookingTemplate = "" Then strStartYWForBookingTemplate = clsCentreDetails.CentreYearWeek
    txtStartWeek.Text = strStartYWForBookingTemplate
    If strEndYWForBookingTemplate = "" Then strEndYWForBookingTemplate = clsYearWeekDates.AddToYearWeek(strStartYWForBookingTemplate, 4)
    txtEndWeek.Text = strEndYWForBookingTemplate
    If chkUseWeeklyRange.CheckState = CheckState.Unchecked Then
      btnUpdateBookingsFromTemplate.Text = "Update Select Week/s From Template"
      chkAltWeeks.Visible = False
    Else
      btnUpdateBookingsFromTemplate.Text = "Update BookingsTemplate " & vbNewLine & "From " & txtStartWeek.Text & " To " & txtEndWeek.Text
      chkAltWeeks.Visible = True
    End If
  End Sub

  Private Sub grdBooking_EditingCell(sender As Object, e As EditingCellEventArgs) Handles grdBooking.EditingCell
    Dim theRow As GridEXRow = grdBooking.GetRow
    If theRow.RowType = RowType.Record Then
      ' Editing is cancelled on record rows whose FeeGenerated value makes BoolCheck return -1.
      If Not IsDBNull(theRow.Cells("FeeGenerated")) AndAlso BoolCheck(theRow.Cells("FeeGenerated").Value) = -1 Then
        e.Cancel = True
      End If
    End If
  End Sub

  Private Sub grdBooking_DropDown(sender As Object, e As ColumnActionEventArgs) Handles grdBooking.DropDown
    ' Date choices are limited to five entries, Monday through Friday of the displayed week, each
    ' shown as dd/MM/yyyy (ddd).
    If e.Column.Key = "TransDate" Then
      e.Column.HasValueList = True
      e.Column.ValueList.Clear()
      Dim dt As Date = clsYearWeekDates.GetMondayDateFromYW(mCurrYearWeek)
      e.Column.ValueList.Add(dt, dt.ToString("dd/MM/yyyy (ddd)"))
      e.Column.ValueList.Add(dt.AddDays(1), dt.AddDays(1).ToString("dd/MM/yyyy (ddd)"))
      e.Column.ValueList.Add(dt.AddDays(2), dt.AddDays(2).ToString("dd/MM/yyyy (ddd)"))
      e.Column.ValueList.Add(dt.AddDays(3), dt.AddDays(3).ToString("dd/MM/yyyy (ddd)"))
      e.Column.ValueList.Add(dt.AddDays(4), dt.AddDays(4).ToString("dd/MM/yyyy (ddd)"))
    End If
  End Sub

  Private Sub grdBooking_CellEdited(sender As Object, e As ColumnActionEventArgs) Handles grdBooking.CellEdited
    If e.Column.Key = "SessionTimeIN" OrElse e.Column.Key = "SessionTimeOut" Then
      Dim timeIn As Date = CDate(grdBooking.GetValue(grdBooking.RootTable.Columns("SessionTimeIN")))
      Dim timeOut As Date = CDate(grdBooking.GetValue(grdBooking.RootTable.Columns("SessionTimeOut")))
      Dim diffHours As TimeSpan = timeOut.TimeOfDay.Subtract(timeIn.TimeOfDay)
      ' Hours are taken from the time of day only, so 08:30 to 15:15 gives 6.75.
      grdBooking.SetValue(grdBooking.RootTable.Columns("SessionHours"), Math.Round(diffHours.TotalHours, 2))
      Return
    End If

    If e.Column.Key = "ThirdPartyGuid" Then
      If String.IsNullOrEmpty(String.Format("{0}", grdBooking.GetRow().DataRow("ThirdPartyGuid"))) Then grdBooking.SetValue("ThirdPartyAmount", DBNull.Value)
    End If

  End Sub

  Private Sub txtEndWeek_TextChanged(sender As Object, e As EventArgs) Handles txtEndWeek.TextChanged
    Dim startWeek As Integer
    ' When a full four-character end is not after the start in text order, the start becomes the
    ' end minus one. For example, end 1830 with start 1832 sets the start to 1829. The start
    ' handler then sees 1829 below 1830 and changes nothing, so the two handlers don't loop.
    If txtEndWeek.Text.Length = 4 AndAlso txtEndWeek.Text <= txtStartWeek.Text AndAlso Integer.TryParse(txtEndWeek.Text, startWeek) Then
      txtStartWeek.Text = CStr(startWeek - 1)
    End If
    btnUpdateBookingsFromTemplate.Text = "Update BookingsTemplate " & vbNewLine & "From " & txtStartWeek.Text & " To " & txtEndWeek.Text
  End Sub

  Private Sub txtStartWeek_TextChanged(sender As Object, e As EventArgs) Handles txtStartWeek.TextChanged
    Dim startWeek As Integer
    ' When a full four-character start is not before the end, the end becomes the start plus one.
    ' For example, start 1835 with end 1832 sets the end to 1836.
    If txtStartWeek.Text.Length = 4 AndAlso txtStartWeek.Text >= txtEndWeek.Text AndAlso Integer.TryParse(txtStartWeek.Text, startWeek) Then
      txtEndWeek.Text = CStr(startWeek + 1)
    End If
    btnUpdateBookingsFromTemplate.Text = "Update BookingsTemplate " & vbNewLine & "From " & txtStartWeek.Text & " To " & txtEndWeek.Text
  End Sub

  Private Sub btnReverse_Click_1(sender As Object, e As EventArgs) Handles btnReverse.Click
    ' Steps back one page. LoadSelectedWeeks ignores pages outside its allowed range.
    LoadSelectedWeeks(Currpage - 1)
  End Sub

  Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
    ' Steps forward one page, within the same limits.
    LoadSelectedWeeks(Currpage + 1)
  End Sub

  ''' <summary>
  ''' Replaces the whole template with one row for each booking in the displayed week and saves it.
  ''' It refuses when the week is empty or has unsaved booking edits, and it asks before discarding
  ''' template edits.
  ''' </summary>
  Private Sub butUpdateTemplateFromSelectedWeek_Click(sender As Object, e As EventArgs) Handles butUpdateTemplateFromSelectedWeek.Click
    Try
      grdTemplate.UpdateData()
      Dim dtebt As DataTable = dsTemplate.Tables("BookingTemplate")
      Dim dtbd = dsBookings?.Tables(WEEK_DISPLAY_TABLE_NAME)
      If dtbd?.Rows.Count = 0 Then
        MessageBox.Show("There are no bookings to be copied.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If
      ' Requiring saved bookings means every row in the loop below is unchanged, so no deleted row
      ' is read.
      If dtbd.WasChanged Then
        MessageBox.Show("The current bookings were modified, the changes need to be saved first.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return
      End If
      If dtebt.WasChanged AndAlso ShowConfirm(Me, "Are you sure? The changes in the current template will be lost.", "Confirmation") = DialogResult.No Then Return

      If dtebt Is Nothing Then
        dtebt = mDataGenerator.GetTemplateData(mCurrChildGuid)
      End If
      ' Existing template rows are only marked deleted. The adapter removes them from the database
      ' when SaveTemplate runs.
      For Each dr As DataRow In dtebt.Rows.Cast(Of DataRow).ToList()
        dr.Delete()
      Next

      dtebt.TableName = "BookingTemplate"

      For Each drbd As DataRow In dtbd.Rows
        Dim dr As DataRow = dtebt.NewRow
        dr("ModifiedOn") = Now
        dr("ModifiedBy") = clsCentreDetails.KMLoginFullName
        Dim dt As Date
        Date.TryParse(String.Format("{0}", drbd("TransDate")), dt)
        ' Weekday with vbMonday numbers Monday as 1 through Sunday as 7.
        dr("DayOfWeekNo") = Weekday(dt, vbMonday)

        Dim busRunGuid As Guid
        Guid.TryParse(String.Format("{0}", drbd("BusRunGuid")), busRunGuid)
        dr("KFundingScheme") = drbd("KFundingScheme")
        dr("SessionTimeIN") = drbd("SessionTimeIN")
        dr("SessionTimeOut") = drbd("SessionTimeOut")
        dr("Hours") = drbd("SessionHours")
        dr("Amount") = drbd("Amount")
        dr("SessionName") = drbd("SessionName")
        dr("PreSchoolHours") = drbd("PreSchoolHours")
        dr("PreSchoolIndicator") = drbd("PreSchoolIndicator")
        dr("EnrolmentGuid") = drbd("EnrolmentGuid")
        dr("TypeOfCare") = drbd("TypeOfCare")
        dr("BusRunGuid") = If(
          busRunGuid <> Nothing,
          busRunGuid,
          Nothing)
        dr("SessionGuid") = drbd("EntryGuid")
        dr("ChildGuid") = drbd("ChildGuid")
        dr("ThirdPartyGuid") = drbd("ThirdPartyGuid")
        dr("ThirdPartyAmount") = drbd("ThirdPartyAmount")
        dr("ISHours") = drbd("ISHours")

        dr("AdditionalFeeGuid") = drbd("AdditionalFeeGuid")
        dr("AdditionalFeeAmount") = drbd("AdditionalFeeAmount")

        dtebt.Rows.Add(dr)
      Next
      If dsTemplate.Tables.Contains("BookingTemplate") Then dsTemplate.Tables.Remove("BookingTemplate")
      dsTemplate.Tables.Add(dtebt)
      grdTemplate.DataSource = dtebt
      ' SaveTemplate validates the new rows and drops repeats of the same session on the same day
      ' before writing.
      SaveTemplate()
    Catch ex As Exception
      Me.ShowErrorMessage(ex, "Unsuccessful")
    End Try
  End Sub

  Private Sub grdBooking_FormattingRow(sender As Object, e As RowLoadEventArgs) Handles grdBooking.FormattingRow
  End Sub

  ''' <summary>
  ''' The color is applied only when the cell has no style yet. A cell that already has a style is
  ''' left as it is.
  ''' </summary>
  Private Sub SetCellBackColor(cell As GridEXCell, color As Color)
    If cell.FormatStyle Is Nothing Then
      cell.FormatStyle = New GridEXFormatStyle
      cell.FormatStyle.BackColor = color
    End If
  End Sub

  Private Sub UpdateCurrentBookingsFromDatabase()
    Dim drsCurrBookings = dsBookings.Tables("CurrBookings").AsEnumerable
    Dim drsBookingData = dsBookings.Tables("BookingsData").AsEnumerable

    For Each drCurr In drsCurrBookings
      ' For each added row in CurrBookings, the Id is copied from the BookingsData row with the
      ' same transaction guid, compared as text.
      If drCurr.RowState = DataRowState.Added Then
        Dim dr = drsBookingData.FirstOrDefault(Function(r) String.Format("{0}", r("AccountTransactionsGUID")) = String.Format("{0}", drCurr("AccountTransactionsGUID")))
        If Not dr Is Nothing Then
          drCurr("Id") = dr("Id")
        End If
      End If
    Next
  End Sub

  Private Sub ShowLookup()
    If _LookupFrm Is Nothing OrElse _LookupFrm.IsDisposed Then
      ' The lookup lists the Children table keyed by ChildrenGuid, preselects the current child
      ' and adds a Firstname column. It opens modally, or is brought forward if it is already
      ' open.
      _LookupFrm = New frmLookupSingle("Children Lookup", childrenDs.Tables("Children"), "Surname", "Surname", "ChildrenGuid", mCurrChildGuid)
      _LookupFrm.DataGridView1.Columns.Add("Firstname", "Firstname")
      _LookupFrm.DataGridView1.Columns("Firstname").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
      _LookupFrm.DataGridView1.Columns("Firstname").DataPropertyName = "Firstname"

      _LookupFrm.BindingSource1.Filter = "Visible = True"
      ' The child is applied when the lookup closes, in LookupClosed.
      AddHandler _LookupFrm.Closed, AddressOf LookupClosed
      _LookupFrm.ShowDialog()
    Else
      _LookupFrm.BringToFront()
    End If

  End Sub

  Private Sub LookupClosed(sender As Object, e As EventArgs)
    Dim f As frmLookupSingle = CType(sender, frmLookupSingle)
    Dim r = f.SelectedRow
    ' The view filter is removed so the shared Children table is left unfiltered. The row's index
    ' in Rows plus one becomes the up-down value, which raises the child load.
    childrenDs.Tables("Children").DefaultView.RemoveFilter()
    If Not r Is Nothing Then
      UpDownHiden.Value = childrenDs.Tables("Children").Rows.IndexOf(r) + 1
    End If

    lblEOFMessage.Visible = False

    ' The form is disposed and the field cleared, so the next ShowLookup builds a new one.
    f.Dispose()
    _LookupFrm = Nothing
  End Sub

  Private Sub EnableForm()
    pnBookingsTemplate.Enabled = True
    pnSideSummary.Enabled = True
    pnWeekBookings.Enabled = True
  End Sub

  Private Sub DisableForm()
    pnBookingsTemplate.Enabled = False
    pnSideSummary.Enabled = False
    pnWeekBookings.Enabled = False
  End Sub

  Private Sub btnSaveNotes_Click(sender As Object, e As EventArgs) Handles btnSaveNotes.Click
    SaveChildrenNotes()
    MessageBox.Show("Child's notes saved.", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub

  Private Sub frmCCSBooking_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    If mBookingsDirty OrElse mTemplateDirty Then
      ' Declining the save lets the form close without saving. A failed save cancels the close.
      If ShowConfirm(Me, "Do you wish to save the changes?", "Confirmation") <> DialogResult.Yes Then Return
      e.Cancel = Not SaveAllChanges()
    End If
  End Sub

  ''' <summary>
  ''' Saves in the order bookings, template, notes. The first exception, or a week left with
  ''' validation errors, stops the rest and returns False, and anything already saved stays written.
  ''' </summary>
  Private Function SaveAllChanges() As Boolean
    Try
      SaveBookings()
      ' SaveBookings returns normally when validation fails, so the table's errors are checked
      ' here to stop before the template is saved.
      If dsBookings.Tables(WEEK_DISPLAY_TABLE_NAME).HasErrors Then Return False
      SaveTemplate()
      SaveChildrenNotes()
      Return True
    Catch ex As Exception
      Me.ShowErrorMessage(ex, "Unsuccessful")
      Return False
    End Try
  End Function

  Private Sub SaveChildrenNotes()
    If mCurrChildGuid = Guid.Empty Then Return
    Using cn As New OleDbConnection(gblConnectionString)
      Using sqlCommand As OleDbCommand = cn.CreateCommand
        Dim notes As String = txtNotes.Text.Trim()
        ' OleDb binds parameters by position, so they are added in the order they appear in the
        ' command text.
        sqlCommand.CommandText = "Update Children Set Notes = @Notes Where ChildrenGuid = @ChildrenGuid"
        ' Notes are trimmed, and blank notes are stored as NULL.
        sqlCommand.Parameters.AddWithValue("@Notes", If(String.IsNullOrEmpty(notes), DBNull.Value, CObj(notes)))
        sqlCommand.Parameters.AddWithValue("@ChildrenGuid", mCurrChildGuid.ToString())
        cn.Open()
        sqlCommand.ExecuteNonQuery()
      End Using
    End Using
  End Sub

  Private Sub grdSummary_FormattingRow(sender As Object, e As RowLoadEventArgs) Handles grdSummary.FormattingRow
  End Sub

  Private Sub SaveBookings()
    grdBooking.UpdateData()
    Dim dt = dsBookings.Tables(WEEK_DISPLAY_TABLE_NAME)
    Dim templateRows As New List(Of String)
    ' Only added and modified rows are validated. Errors from a previous attempt are cleared
    ' first.
    For Each candidate In dt.Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
      candidate.ClearErrors()
      Dim ok As Boolean = True
      Dim entryGuid = String.Format("{0}", candidate("EntryGuid"))
      Dim transactionDate = String.Format("{0}", candidate("TransDate"))
      Dim bookingGuid = String.Format("{0}", candidate("AccountTransactionsGUID"))
      Dim thirdPartyGuid = String.Format("{0}", candidate("ThirdPartyGuid"))
      Dim thirdPartyAmount As Decimal = 0
      Dim sessionAmount As Decimal = 0
      Dim iSHours As Decimal = 0
      Dim sessionHours As Decimal = 0
      Dim additioanlFeeGuid As String = String.Format("{0}", candidate("AdditionalFeeGuid"))
      Dim AdditionalFeeAmount As Decimal = 0

      Decimal.TryParse(String.Format("{0}", candidate("ThirdPartyAmount")), thirdPartyAmount)
      Decimal.TryParse(String.Format("{0}", candidate("AdditionalFeeAmount")), AdditionalFeeAmount)
      Decimal.TryParse(String.Format("{0}", candidate("Amount")), sessionAmount)
      Decimal.TryParse(String.Format("{0}", candidate("ISHours")), iSHours)
      Decimal.TryParse(String.Format("{0}", candidate("SessionHours")), sessionHours)

      ' Rows missing a session, a date or a transaction guid are deleted rather than flagged, so
      ' they are never written.
      If String.IsNullOrEmpty(entryGuid) Then ok = False 'Session type - mandatory
      If String.IsNullOrEmpty(transactionDate) Then ok = False 'Session date - mandatory
      If String.IsNullOrEmpty(bookingGuid) Then ok = False 'unexpected, should not happen.

      If Not ok Then
        candidate.Delete()
        Continue For
      End If

      If Not String.IsNullOrEmpty(thirdPartyGuid) Then
        'A third party was selected.
        If thirdPartyAmount <= 0 Then
          'validate the amount.
          candidate.SetColumnError("ThirdPartyAmount", "The amount should be greater than zero.")
        End If

        If thirdPartyAmount > sessionAmount Then
          candidate.SetColumnError("ThirdPartyAmount", String.Format("The amount should be less or equals than the session amount {0:c2}.", sessionAmount))
        End If
      Else
        If thirdPartyAmount > 0 Then
          candidate.SetColumnError("ThirdPartyGuid", "Please select one third party.")
        End If
      End If

      ' The duplicate check compares each candidate against unchanged, modified and added rows with
      ' the same session and date.
      Dim selector As String = String.Format("EntryGuid = '{0}' And TransDate = '{1}' And AccountTransactionsGUID <> '{2}'", entryGuid, transactionDate, bookingGuid)
      If dt.Select(selector, Nothing, DataViewRowState.Unchanged Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Added).Count() > 0 Then candidate.SetColumnError("EntryGuid", "Duplicate Session and Date.")

      If iSHours > sessionHours Then
        candidate.SetColumnError("ISHours", String.Format("IS Hours should be less or equals the session hours {0}.", sessionHours))
      End If

      If AdditionalFeeAmount <> 0 AndAlso String.IsNullOrWhiteSpace(additioanlFeeGuid) Then
        candidate.SetColumnError("AdditionalFeeGuid", "Please selection one additional fee description.")
      End If

      ' SetColumnError marks the cell in the grid, and the row error marks the row.
      If (candidate.HasErrors) Then candidate.RowError = "There are errors in this row."
    Next

    ' With any errors, the method returns without writing. Callers that need to stop must check
    ' the table's HasErrors.
    If dt.HasErrors Then
      MessageBox.Show("There are errors in the transaction grid, please check it.", "Validation", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return
    End If

    Dim dbconnection As IDbConnection = gblDBConnector.GetDbConnection()
    ' The adapter writes the display table's inserts, updates and deletes to AccountTransactions.
    gblDBConnector.BuildDataAdapter(dbconnection, "select * from AccountTransactions", WEEK_DISPLAY_TABLE_NAME).Update(dsBookings)
    dbconnection.Close()
    mBookingsDirty = False


    'Update the ALL_WEEKS_TABLE_NAME Table
    Dim allWeekstbl = dsBookings.Tables(ALL_WEEKS_TABLE_NAME)
    ' The page table's rows for this week are replaced with the saved display rows, so the page
    ' and the summary reflect what was written.
    Dim rws = allWeekstbl.Select(String.Format("YearWeek = '{0}'", CurrYearWeek))
    For Each row In rws
      row.Delete()
    Next

    For Each rowX In dt.Rows
      allWeekstbl.ImportRow(rowX)
    Next

    ' AcceptChanges stops the page table's deletes and imports from looking like pending changes
    ' before the summary is recomputed.
    dsBookings.AcceptChanges()
    'Update the summary table.
    UpdateSummaryYW(CurrYearWeek)
  End Sub

End Class
