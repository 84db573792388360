' Lets a user view and edit one child's session bookings week by week, and keep a weekly booking
' template that can be stamped onto a range of weeks. Picking a child (through the lookup or the
' up/down buttons) loads a page of weeks into BookingsData and a per-week Summary. The selected
' week is then copied out into CurrBookings, which is bound to the booking grid. CopyToMain merges
' CurrBookings back into BookingsData before a week switch, child switch or save, and SaveToDB
' validates both grids, writes bookings and template through data adapters, and stores the child's
' notes. All working tables live as named tables in one DataSet, and session price, times and
' GUIDs come from SessionsTable, so that table must be loaded before any page or template.
Imports System.Data.OleDb
Imports VALLANOR.CCS.Client
Imports CCSServiceProxy
Imports EVNEFEN.clsYearWeekDates
Imports EVNEFEN.clsCentreDetails

Public Class frmBooking

    ''' <summary>
    ''' Holds only the Children table of visible children sorted by surname and first name;
    ''' UpDownHiden.Value is a 1-based index into its Rows, so this order decides which child each
    ''' up/down step loads.
    ''' </summary>
    Private childrenDs As DataSet

    ''' <summary>
    ''' Checked by frmBooking_Leave: while True the form stays open when it loses focus; it is True
    ''' only while ShowLookup runs.
    ''' </summary>
    Private LoadFindGrid As Boolean

    ''' <summary>
    ''' At most one lookup window is kept; LookupClosed clears this so the next click builds a fresh
    ''' one.
    ''' </summary>
    Private _LookupFrm As frmLookupSingle

    ''' <summary>
    ''' Working store shared by every method, holding the named tables SessionsTable, BusRunTable,
    ''' BookingsData, Summary, CurrBookings and BookingTemplate, which are removed and re-added as
    ''' the child, page or week changes.
    ''' </summary>
    Private mDataset As New DataSet
    ''' <summary>
    ''' Page offset last accepted by SetPageNo; it changes only when the requested page's start week
    ''' is in range, so paging past the limits leaves it as it was.
    ''' </summary>
    Private Currpage As Integer
    Private mCurrFamilyID As Integer
    Private mCurrFamilyGuid As String
    Private mCurrChildGuid As String

    Private Sub btnSelectChild_Click(sender As Object, e As EventArgs) Handles btnSelectChild.Click
        LoadFindGrid = True
        ShowLookup()
        LoadFindGrid = False
    End Sub
    ''' <summary>
    ''' Opens the children lookup as a sibling MDI child with the current child preselected by GUID,
    ''' or brings the open lookup to the front instead of creating a second one.
    ''' </summary>
    Private Sub ShowLookup()

        If _LookupFrm Is Nothing OrElse _LookupFrm.IsDisposed Then
            Dim currChild As Guid
            ' TryParse leaves currChild as Guid.Empty when mCurrChildGuid is empty or not a GUID.
            Guid.TryParse(Me.mCurrChildGuid, currChild)
            _LookupFrm = New frmLookupSingle("Children Lookup", childrenDs.Tables("Children"), "Surname", "Surname", "ChildrenGuid", currChild)
            ' The lookup is built on Surname; a Firstname column is added and bound by
            ' DataPropertyName so both names show for each child.
            _LookupFrm.DataGridView1.Columns.Add("Firstname", "Firstname")

            _LookupFrm.DataGridView1.Columns("Firstname").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            _LookupFrm.DataGridView1.Columns("Firstname").DataPropertyName = "Firstname"
            ' Only rows with Visible = True are offered; LookupClosed removes the filter from the
            ' Children table's default view once the lookup closes.
            _LookupFrm.BindingSource1.Filter = "Visible = True"
            _LookupFrm.MdiParent = Me.MdiParent

            ' The handler gets the lookup as sender, reads its selection and disposes it.
            AddHandler _LookupFrm.Closed, AddressOf LookupClosed
            _LookupFrm.Show()
        Else
            _LookupFrm.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Maps the row chosen in the lookup back to its 1-based position in the Children table and
    ''' assigns it to UpDownHiden, whose ValueChanged handler loads that child; closing without a
    ''' choice leaves the current child loaded.
    ''' </summary>
    Private Sub LookupClosed(sender As Object, e As EventArgs)
        Dim lookup As frmLookupSingle = CType(sender, frmLookupSingle)
        Dim row As DataRow = lookup.SelectedRow

        CType(childrenDs.Tables("Children").DefaultView, System.ComponentModel.IBindingListView).RemoveFilter()
        If Not row Is Nothing Then
            ' Matching is by object reference, so the selected row must be the same instance held
            ' in childrenDs. Example: if the chosen row is Rows(4), UpDownHiden becomes 5.
            ' Choosing the child already shown assigns the same value, so no ValueChanged is
            ' raised.
            For i = 0 To childrenDs.Tables("Children").Rows.Count - 1
                If row Is childrenDs.Tables("Children").Rows(i) Then
                    UpDownHiden.Value = i + 1
                    Exit For
                End If
            Next
        End If

        ' Cleared so ShowLookup builds a new window next time instead of reaching this disposed
        ' one.
        lookup.Dispose()
        lookup = Nothing
        _LookupFrm = Nothing
    End Sub

    ''' <summary>
    ''' Loads the child at position UpDownHiden.Value (1-based) after merging, and optionally
    ''' saving, the week being left; values 0 and Count + 1, reached by the up/down buttons, load
    ''' nothing.
    ''' </summary>
    Private Sub UpDownHiden_ValueChanged(sender As Object, e As EventArgs) Handles UpDownHiden.ValueChanged
        Dim mDate As Date = GetMondayDateFromYW(mCurrYearWeek)

        ' Commits pending cell edits in both grids into their bound tables before the current week
        ' is merged and possibly saved.
        grdTemplate.UpdateData()
        grdBooking.UpdateData()

        Dim row As DataRow
        If UpDownHiden.Value > 0 AndAlso UpDownHiden.Value <= childrenDs.Tables("Children").Rows.Count Then
            row = childrenDs.Tables("Children").Rows(UpDownHiden.Value - 1)

            ' The previous child's working week is merged first so the save prompt covers its
            ' edits; answering No keeps them out of the database, and SetPageNo then replaces
            ' BookingsData for the new child.
            If mDataset.Tables.Contains("CurrBookings") Then
                CopyToMain()
                If mDirty AndAlso MsgBox("Do you want to save changes?", MsgBoxStyle.YesNo, "Question") = MsgBoxResult.Yes Then
                    SaveToDB()
                End If
            End If

            ' IDs and GUIDs for the family and child come from the selected row, and the GUIDs are
            ' also written to the global gblChildGuid and gblFamilyGuid.
            mCurrFamilyID = NumCheck(row("FamilyID"))
            mCurrChildID = NumCheck(row("ID"))

            mCurrFamilyGuid = String.Format("{0}", row("FamilyGuid"))
            mCurrChildGuid = String.Format("{0}", row("ChildrenGuid"))

            Guid.TryParse(mCurrChildGuid, gblChildGuid)

            Guid.TryParse(mCurrFamilyGuid, gblFamilyGuid)

            txtChildFirstname.Text = row("Firstname") & "  " & mCurrChildID
            txtChildLastname.Text = row("Surname")

            ' Reloads page, template and notes; Currpage and mCurrYearWeek are kept, so the new
            ' child opens on the same weeks.
            SetChildYearWeek(mCurrChildID)
        End If
    End Sub

    ''' <summary>
    ''' Loads the child list and lookup tables, then preselects the child named by gblChildGuid when
    ''' one is set. The session and bus-run combos are loaded before any child, because
    ''' CopyCostToBookings and CopyCostToTemplate read SessionsTable.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)
        Me.Top = 10
        Me.Left = 10

        childrenDs = New DataSet
        ' Only children with Visible set are listed; ChildName is built for display, and the sort
        ' order fixes each child's UpDownHiden position.
        Dim dt As DataTable = gblDBConnector.GetDataTable("select Surname + ' ' + FirstName as ChildName, Children.* from Children Where Visible = " & gblDBConnector.GetBool(True) & " order by Surname,FirstName")
        dt.TableName = "Children"
        childrenDs.Tables.Add(dt)

        ' Starting on the centre's current week makes SetPageNo pick that week as the working week
        ' when a child's page loads.
        mCurrYearWeek = CentreYearWeek
        KmGroupBox1.Text = "Week No " & mCurrYearWeek

        ' Maximum is one past the last child so btn_Down can step to Count + 1, where
        ' UpDownHiden_ValueChanged loads nothing and the next click shows the end message.
        ' Example: 40 children give a Maximum of 41.
        UpDownHiden.Maximum = dt.Rows.Count + 1

        LoadSessionTypeCombo()
        LoadSessionsCombo()
        LoadBusRunCombo()

        ' Booking rows sort by date, then by descending amount; SaveToDB's duplicate check
        ' compares each row only with the one above it in this order.
        grdBooking.RootTable.SortKeys.Add("TransDate", Janus.Windows.GridEX.SortOrder.Ascending)
        grdBooking.RootTable.SortKeys.Add("Amount", Janus.Windows.GridEX.SortOrder.Descending)

        ' Highlights the summary row of the centre's current week in cyan.
        Dim c As New Janus.Windows.GridEX.GridEXFormatCondition(grdSummary.RootTable.Columns("YearWeek"), Janus.Windows.GridEX.ConditionOperator.Equal, CentreYearWeek)
        c.FormatStyle.BackColor = Color.FromArgb(255, 0, 255, 255)
        grdSummary.RootTable.FormatConditions.Add(c)

        Dim chosenChildRow As DataRow
        ' Preselects the child given by gblChildGuid; when no Children row has that GUID,
        ' SetChildYearWeek below still runs with mCurrChildID as it stands.
        If gblChildGuid <> Guid.Empty Then
            mCurrChildGuid = gblChildGuid.ToString

            Dim rows = childrenDs.Tables("Children").Select("ChildrenGuid = '" & Trim(mCurrChildGuid) & "'")
            ' DataTable.Select returns an empty array rather than Nothing when nothing matches, so
            ' the Length test decides.
            If Not IsNothing(rows) And rows.Length > 0 Then
                chosenChildRow = rows(0)
            End If

            CType(childrenDs.Tables("Children").DefaultView, System.ComponentModel.IBindingListView).RemoveFilter()

            If Not chosenChildRow Is Nothing Then
                For i = 0 To childrenDs.Tables("Children").Rows.Count - 1
                    If chosenChildRow Is childrenDs.Tables("Children").Rows(i) Then
                        ' Setting the value raises UpDownHiden_ValueChanged when it differs, which
                        ' already loads the child; SetChildYearWeek below loads it again, which
                        ' also covers the case where the value was unchanged and no event fired.
                        UpDownHiden.Value = i + 1
                        mCurrChildID = CType(chosenChildRow("ID"), Integer)
                        Exit For
                    End If
                Next
            End If

            SetChildYearWeek(mCurrChildID)
        End If

        ' The KioskLock column is shown only for one KioskType value.
        If KioskType = "kindymanager" Then
            grdBooking.RootTable.Columns("KioskLock").Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Offers to save when there are unsaved edits: booking rows lacking a session or a date are
    ''' removed, then the working week is merged without dropping CurrBookings and saved. Closing is
    ''' not cancelled here, whatever the answer.
    ''' </summary>
    Protected Overrides Sub OnClosing(e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)

        If mDirty AndAlso MsgBox("Do you want to save changes?", MsgBoxStyle.YesNo, "Question") = MsgBoxResult.Yes Then

            Try
                ' The removal is wrapped in a Try so a failure is only shown and the merge and
                ' save still go ahead.
                For Each row As Janus.Windows.GridEX.GridEXRow In grdBooking.GetRows()
                    If IsDBNull(row.Cells("EntryID").Value) OrElse IsDBNull(row.Cells("TransDate").Value) Then
                        row.Delete()
                    End If
                Next

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            CopyToMain(True)
            SaveToDB()

        End If
    End Sub


    ''' <summary>
    ''' Supplies template, page, booking, summary and per-week detail tables; this form renames what
    ''' it returns and stores it in mDataset.
    ''' </summary>
    Private mDataGenerator As New DataEntryGenerator

    Private mCurrChildID As Integer
    ''' <summary>
    ''' Year-week text of the week shown in grdBooking; the CurrYearWeek property returns it
    ''' converted to Integer.
    ''' </summary>
    Private mCurrYearWeek As String
    Private mCurrMondayDate As Date
    Private mCurrSundayDate As Date

    ''' <summary>
    ''' Set by cell edits and deletes and cleared only when SaveToDB completes every step; it drives
    ''' the save prompts on child change and on closing.
    ''' </summary>
    Private mDirty As Boolean
    ''' <summary>
    ''' True while SetPageNo or SetPageNoForRangeOfWeeks rebinds and moves grdSummary, so
    ''' grdSummary_SelectionChanged does not load a week in the middle of it.
    ''' </summary>
    Private mSuspendSummaryEvent As Boolean

    ''' <summary>
    ''' Page, template and notes all key on mCurrChildID, with the template also using
    ''' mCurrChildGuid.
    ''' </summary>
    Private Sub SetChildYearWeek(ByVal childID As Integer)
        SetPageNo(Currpage)
        LoadTemplate()

        ' SaveToDB writes txtNotes back to the same Notes column, so edits to the notes are stored
        ' with the bookings.
        Dim note As Object = gblDBConnector.GetSQLValue("Select Notes from Children where ID = " & mCurrChildID)
        txtNotes.Text = note.ToString

    End Sub

    ''' <summary>
    ''' Rebuilds BookingTemplate for the current child and binds it to grdTemplate; does nothing
    ''' while no child is chosen (ID 0).
    ''' </summary>
    Private Sub LoadTemplate()
        If CurrChildID > 0 Then
            If mDataset.Tables.Contains("BookingTemplate") Then
                mDataset.Tables.Remove("BookingTemplate")
            End If

            Dim dt As DataTable = mDataGenerator.GetTemplateData(mCurrChildGuid)

            dt.TableName = "BookingTemplate"
            mDataset.Tables.Add(dt)

            ' With the funding scheme on, its column is shown only when the child's family has a
            ' non-empty HealthCareNo.
            If KFundingScheme Then

                Dim FamilyID As Long = CLng(GetData("FamilyID", "Children", "ID = " & CurrChildID))
                Dim NameCheck As String = GetData("HealthCareNo", "Families", "ID = " & FamilyID)

                If NameCheck.Length > 0 Then
                    grdTemplate.RootTable.Columns("KFundingScheme").Visible = True
                Else
                    grdTemplate.RootTable.Columns("KFundingScheme").Visible = False
                End If
            Else
                grdTemplate.RootTable.Columns("KFundingScheme").Visible = False
            End If

            ' Prices and times are refreshed from SessionsTable before binding, so template rows
            ' show current session values rather than stored ones.
            CopyCostToTemplate()
            grdTemplate.DataSource = dt
            ' Template rows sort by day, then by descending amount; SaveToDB's duplicate check
            ' compares neighbouring rows in this order.
            grdTemplate.RootTable.SortKeys.Clear()
            grdTemplate.RootTable.SortKeys.Add("DayOfWeekNo", Janus.Windows.GridEX.SortOrder.Ascending)
            grdTemplate.RootTable.SortKeys.Add("Amount", Janus.Windows.GridEX.SortOrder.Descending)

        End If
    End Sub

    ''' <summary>
    ''' Overwrites arrival, departure, hours and amount on each BookingsData row from its session in
    ''' SessionsTable; rows already charged (FeeGenerated True) keep their stored values.
    ''' </summary>
    Private Sub CopyCostToBookings()

        ' Sorting by EntryID groups rows of the same session, so SessionsTable is searched once
        ' per run of equal IDs. Example: EntryIDs 5, 5, 7 give two lookups, one for 5 and one for
        ' 7.
        mDataset.Tables("BookingsData").DefaultView.Sort = "EntryID"

        Dim currEntry As Integer
        Dim currAmount As Decimal
        Dim newEntry As Integer

        Dim startdt As Date
        startdt = Nothing

        Dim finishdt As Date
        finishdt = Nothing

        Dim newHours As Decimal
        newHours = 0

        Dim sessType As String

        For Each dv As DataRowView In mDataset.Tables("BookingsData").DefaultView

            newEntry = NumCheck(dv("EntryID"))
            sessType = dbNullCheck(dv("SessionType"))

            ' currEntry starts at 0, so rows whose EntryID reads as 0 at the head of the sort get
            ' no lookup: no times and amount 0.
            If newEntry <> currEntry Then
                ' the cost is determiened by Session ID

                currAmount = 0
                startdt = Nothing
                finishdt = Nothing
                newHours = 0

                Dim rows() As DataRow = mDataset.Tables("SessionsTable").Select("SessionID  =" & newEntry)
                ' A session missing from SessionsTable leaves amount 0 and clears times and hours
                ' on uncharged rows.
                If rows.Length > 0 Then
                    Dim row As DataRow = rows(0)
                    currAmount = CType(row("Cost"), Decimal)

                    startdt = CType(row("Start"), Date)
                    finishdt = CType(row("Finish"), Date)
                    newHours = CType(row("Hours"), Decimal)

                End If
                currEntry = newEntry
            End If

            If IsDBNull(dv("FeeGenerated")) OrElse CBool(dv("FeeGenerated")) = False Then
                ' An unset date (Nothing) and zero hours are written as DBNull rather than as a
                ' minimum date or 0.
                dv.Row("Arrival") = IIf(startdt = Nothing, DBNull.Value, startdt)
                dv.Row("Departure") = IIf(finishdt = Nothing, DBNull.Value, finishdt)
                dv.Row("Hours") = IIf(newHours = 0, DBNull.Value, newHours)
                ' Make Up Day rows cost nothing whatever the session price; the cell handlers
                ' apply the same rule when SessionType is edited.
                If sessType = "Make Up Day" Then
                    dv.Row("Amount") = 0
                Else
                    dv.Row("Amount") = currAmount
                End If
            End If
        Next

        ' The sort goes back to TransDate for the rest of the form.
        mDataset.Tables("BookingsData").DefaultView.Sort = "TransDate"
    End Sub

    ''' <summary>
    ''' Same pricing as CopyCostToBookings for BookingTemplate, keyed by SessionID; rows with no
    ''' session (ID 0 or empty) are left untouched, and template rows have no charged state to
    ''' protect.
    ''' </summary>
    Private Sub CopyCostToTemplate()

        mDataset.Tables("BookingTemplate").DefaultView.Sort = "SessionID"

        Dim currEntry As Integer
        Dim currAmount As Decimal
        Dim newEntry As Integer

        Dim startdt As Date
        startdt = Nothing

        Dim finishdt As Date
        finishdt = Nothing

        Dim newHours As Decimal
        newHours = 0
        Dim SessType As String

        For Each dv As DataRowView In mDataset.Tables("BookingTemplate").DefaultView

            newEntry = NumCheck(dv("SessionID"))
            SessType = dbNullCheck(dv("SessionType"))

            If newEntry > 0 Then
                If newEntry <> currEntry Then
                    ' the cost is determiened by Session ID
                    currAmount = 0
                    startdt = Nothing
                    finishdt = Nothing
                    newHours = 0

                    Dim rows() As DataRow = mDataset.Tables("SessionsTable").Select("SessionID  =" & newEntry)
                    If rows.Length > 0 Then
                        Dim row As DataRow = rows(0)
                        currAmount = CType(row("Cost"), Decimal)

                        startdt = CType(row("Start"), Date)
                        finishdt = CType(row("Finish"), Date)
                        newHours = CType(row("Hours"), Decimal)

                    End If
                    currEntry = newEntry
                End If

                dv.Row("Arrival") = IIf(startdt = Nothing, DBNull.Value, startdt)
                dv.Row("Departure") = IIf(finishdt = Nothing, DBNull.Value, finishdt)
                dv.Row("Hours") = IIf(newHours = 0, DBNull.Value, newHours)
                If SessType = "Make Up Day" Then
                    dv.Row("Amount") = 0
                Else
                    dv.Row("Amount") = currAmount
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Loads one page of weeks (13 by default) for the current child, offset from the centre's
    ''' week: BookingsData and Summary are replaced and repriced, and the week in mCurrYearWeek, or
    ''' else the page's first week, becomes the working week.
    ''' </summary>
    Private Sub SetPageNo(ByVal no As Integer, Optional ByVal NumberOfWeeksDisplayed As Integer = 13)

        mSuspendSummaryEvent = True

        ' A global child ID, when set, takes precedence over the child chosen in this form.
        If gblChildID > 0 Then
            mCurrChildID = gblChildID
        End If

        If CurrChildID > 0 Then

            ' no is an offset in pages from CentreYearWeek; btnReverse and Button2 move it by one.
            Dim page As DataEntryPage = mDataGenerator.GetDataEntryPageYW(CentreYearWeek, no, NumberOfWeeksDisplayed)

            ' A page whose start week does not sort between "0100" and "3000" as a string is
            ' ignored, so Currpage, the tables and the grids stay as they were.
            If page.StartWeek > "0100" AndAlso page.StartWeek < "3000" Then

                Dim pagedata As DataTable = mDataGenerator.GetBookingsData(page.StartWeek, page.EndWeek, CurrChildID)

                Dim FamilyID As Long

                If KFundingScheme Then

                    FamilyID = CLng(GetData("FamilyID", "Children", "ID = " & CurrChildID))
                    Dim NameCheck As String = GetData("HealthCareNo", "Families", "ID = " & FamilyID)

                    If NameCheck.Length > 0 Then
                        grdBooking.RootTable.Columns("KFundingScheme").Visible = True
                    Else
                        grdBooking.RootTable.Columns("KFundingScheme").Visible = False
                    End If
                Else
                    grdBooking.RootTable.Columns("KFundingScheme").Visible = False
                End If

                ' The old BookingsData is dropped without saving; an open CurrBookings survives
                ' and is merged into the new table by SetCurrYearWeek below.
                If mDataset.Tables.Contains("BookingsData") Then
                    mDataset.Tables.Remove("BookingsData")
                End If

                pagedata.TableName = "BookingsData"
                mDataset.Tables.Add(pagedata)

                CopyCostToBookings()

                If mDataset.Tables.Contains("Summary") Then
                    mDataset.Tables.Remove("Summary")
                End If


                ' The summary is built from the freshly priced pagedata, so it reflects the same
                ' values the booking grid will show.
                Dim pagesummary As DataTable = mDataGenerator.GetBookingSummary(page.StartWeek, page.EndWeek, CurrChildID, pagedata)
                pagesummary.TableName = "Summary"
                mDataset.Tables.Add(pagesummary)
                grdSummary.DataSource = pagesummary

                Currpage = no
                Dim found As Boolean
                Dim firstYearWeek As String

                found = False
                firstYearWeek = ""
                ' Selects the summary row of the current week, remembering the row at Position 0
                ' as a fallback; mSuspendSummaryEvent keeps grdSummary_SelectionChanged from
                ' acting on this move.
                For Each row As Janus.Windows.GridEX.GridEXRow In grdSummary.GetRows()
                    If row.Position = 0 Then
                        firstYearWeek = CStr(row.Cells("YearWeek").Value)
                    End If

                    If row.Cells("YearWeek").Value = CurrYearWeek Then
                        grdSummary.Row = row.Position
                        SetCurrYearWeek(CurrYearWeek, False)
                        found = True
                    End If

                Next

                ' When the current week is not on the page, the page's first week becomes the
                ' working week, so a week is loaded whenever the summary has rows.
                If Not found AndAlso firstYearWeek <> "" Then
                    SetCurrYearWeek(firstYearWeek, False)
                End If

            End If
        End If

        mSuspendSummaryEvent = False
    End Sub
    ''' <summary>
    ''' Same as SetPageNo but loads an explicit start-to-end range and leaves Currpage unchanged;
    ''' the template update uses it for the chosen range.
    ''' </summary>
    Private Sub SetPageNoForRangeOfWeeks(ByVal strStartweek As String, ByVal strEndWeek As String)
        mSuspendSummaryEvent = True

        If gblChildID > 0 Then
            mCurrChildID = gblChildID
        End If

        ' Only the start week is checked against the "0100" to "3000" string range; the end week
        ' is passed on as entered.
        If CurrChildID > 0 AndAlso strStartweek > "0100" AndAlso strStartweek < "3000" Then


            Dim pagedata As DataTable = mDataGenerator.GetBookingsData(strStartweek, strEndWeek, CurrChildID)

            Dim FamilyID As Long

            If KFundingScheme Then

                FamilyID = CLng(GetData("FamilyID", "Children", "ID = " & CurrChildID))
                Dim NameCheck As String = GetData("HealthCareNo", "Families", "ID = " & FamilyID)

                If NameCheck.Length > 0 Then
                    grdBooking.RootTable.Columns("KFundingScheme").Visible = True
                Else
                    grdBooking.RootTable.Columns("KFundingScheme").Visible = False
                End If
            Else
                grdBooking.RootTable.Columns("KFundingScheme").Visible = False
            End If

            If mDataset.Tables.Contains("BookingsData") Then
                mDataset.Tables.Remove("BookingsData")
            End If

            pagedata.TableName = "BookingsData"
            mDataset.Tables.Add(pagedata)

            CopyCostToBookings()

            If mDataset.Tables.Contains("Summary") Then
                mDataset.Tables.Remove("Summary")
            End If


            Dim pagesummary As DataTable = mDataGenerator.GetBookingSummary(strStartweek, strEndWeek, CurrChildID, pagedata)
            pagesummary.TableName = "Summary"
            mDataset.Tables.Add(pagesummary)
            grdSummary.DataSource = pagesummary


            Dim found As Boolean
            Dim firstYearWeek As String

            found = False
            firstYearWeek = ""
            For Each row As Janus.Windows.GridEX.GridEXRow In grdSummary.GetRows()
                If row.Position = 0 Then
                    firstYearWeek = CStr(row.Cells("YearWeek").Value)
                End If

                If row.Cells("YearWeek").Value = CurrYearWeek Then
                    grdSummary.Row = row.Position
                    SetCurrYearWeek(CurrYearWeek, False)
                    found = True
                End If

            Next

            If Not found AndAlso firstYearWeek <> "" Then
                SetCurrYearWeek(firstYearWeek, False)
            End If


        End If

        mSuspendSummaryEvent = False
    End Sub
#Region "Load Session Data"
    ''' <summary>
    ''' Fills the SessionType drop-down of both grids with the list for this centre type.
    ''' </summary>
    Public Sub LoadSessionTypeCombo()
        Dim TypeOfCentre As modPublicVars.TypeOfCentre = CentreType
        DataEntryGenerator.LoadSessionTypeCombo(TypeOfCentre, grdTemplate.RootTable.Columns("SessionType"))
        DataEntryGenerator.LoadSessionTypeCombo(TypeOfCentre, grdBooking.RootTable.Columns("SessionType"))
    End Sub

    ''' <summary>
    ''' Loads the sessions of class-type classifications into SessionsTable, the one source of
    ''' session cost, start, finish, hours, type of care and GUID for the pricing routines, cell
    ''' handlers and CopyToMain.
    ''' </summary>
    Private Sub LoadSessionsCombo()
        Dim dt As DataTable = Vars.gblDBConnector.GetDataTable("Select Sessions.ID as SessionID, Sessions.Name as SessName,Classifications.Code as ClassName, " &
                                                               "Classifications.TypeOfCare, " &
                                                               " Hours, Start,Finish,Cost, Sessions.SessionsGuid from Sessions,Classifications " &
                                                               " where Classifications.ID = Sessions.ClassID and Classifications.TypeID = " & TypeOfClassification.ClassType & " " &
                                                               " Order By Classifications.Name, Sessions.Name ")
        dt.TableName = "SessionsTable"
        ' SessionName joins class code and session name; code "PM" with session "Afternoon" gives
        ' "PM - Afternoon".
        dt.Columns.Add("SessionName", GetType(String))

        For Each dr As DataRow In dt.Rows
            dr("SessionName") = dr("ClassName") & " - " & dr("SessName")
        Next
        ' AcceptChanges leaves the rows with the computed SessionName marked unchanged.
        dt.AcceptChanges()

        mDataset.Tables.Add(dt)
        ' The session drop-downs of both grids bind to this same table in mDataset.
        CType(grdBooking.DropDowns("DropDownSessions"), Janus.Windows.GridEX.GridEX).SetDataBinding(mDataset, dt.TableName)
        CType(grdBooking.DropDowns("DropDownSessions"), Janus.Windows.GridEX.GridEX).AutoSizeColumns()

        CType(grdTemplate.DropDowns("DropDownSessions"), Janus.Windows.GridEX.GridEX).SetDataBinding(mDataset, dt.TableName)
        CType(grdTemplate.DropDowns("DropDownSessions"), Janus.Windows.GridEX.GridEX).AutoSizeColumns()

    End Sub

    ''' <summary>
    ''' With the transport option off, BusRunTable is never created and BusRunID is hidden in both
    ''' grids.
    ''' </summary>
    Private Sub LoadBusRunCombo()
        If UseTransportOption Then
            'Load Bus Run
            Dim dt As DataTable = Vars.gblDBConnector.GetDataTable("Select ID as BusRunID, Code, Name from Classifications Where Classifications.TypeID = " & TypeOfClassification.BusRunType)
            dt.TableName = "BusRunTable"
            mDataset.Tables.Add(dt)
            CType(grdBooking.DropDowns("DropDownBusRun"), Janus.Windows.GridEX.GridEX).SetDataBinding(mDataset, "BusRunTable")
            CType(grdBooking.DropDowns("DropDownBusRun"), Janus.Windows.GridEX.GridEX).AutoSizeColumns()

            CType(grdTemplate.DropDowns("DropDownBusRun"), Janus.Windows.GridEX.GridEX).SetDataBinding(mDataset, "BusRunTable")
            CType(grdTemplate.DropDowns("DropDownBusRun"), Janus.Windows.GridEX.GridEX).AutoSizeColumns()
        Else
            grdTemplate.RootTable.Columns("BusRunID").Visible = False
            grdBooking.RootTable.Columns("BusRunID").Visible = False
        End If
    End Sub

#End Region

#Region "Main Data Structure"

    Private ReadOnly Property CurrChildID As Integer
        Get
            Return mCurrChildID
        End Get
    End Property

    Private ReadOnly Property CurrYearWeek As Integer
        Get
            Return mCurrYearWeek
        End Get
    End Property

    Private ReadOnly Property CurrMondayDate As Date
        Get
            Return mCurrMondayDate
        End Get
    End Property

    Private ReadOnly Property CurrSundayDate As Date
        Get
            Return mCurrSundayDate
        End Get
    End Property
    ''' <summary>
    ''' Returns True for every row, so CopyToMain imports all CurrBookings rows.
    ''' </summary>
    Private Function CheckBookingRow(ByVal dr As DataRow) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Merges the working week back into BookingsData: every BookingsData row of CurrYearWeek is
    ''' removed, each CurrBookings row is imported in its place, and that week's summary is
    ''' recalculated. Unless doNotRemove is True, CurrBookings is then dropped and grdBooking
    ''' unbound.
    ''' </summary>
    Private Sub CopyToMain(Optional ByVal doNotRemove As Boolean = False)

        If mDataset.Tables.Contains("BookingsData") Then
            Dim rows() As DataRow = mDataset.Tables("BookingsData").Select("YearWeek = '" & CurrYearWeek & "'")

            For i = 0 To rows.Length - 1
                Dim row As DataRow = rows(i)
                ' Rows.Remove detaches the old copies instead of marking them deleted, so the
                ' adapter never sees them; ImportRow keeps each CurrBookings row's state (added,
                ' modified, deleted or unchanged), and those states decide what SaveToDB writes.
                mDataset.Tables("BookingsData").Rows.Remove(row)
            Next

            If mDataset.Tables.Contains("CurrBookings") Then
                For Each ccrow As DataRow In mDataset.Tables("CurrBookings").Rows
                    If CheckBookingRow(ccrow) Then
                        ' Deleted rows are imported as they are, without GUIDs or timestamps being
                        ' filled, so their deletion still reaches the database.
                        If ccrow.RowState <> DataRowState.Detached AndAlso ccrow.RowState <> DataRowState.Deleted Then
                            ' Missing GUIDs are filled before import: a new transaction GUID, the
                            ' centre GUID, and the session GUID looked up by EntryId in
                            ' SessionsTable, left empty when the ID has no match.
                            If String.IsNullOrEmpty(String.Format("{0}", ccrow("TransactionsGuid"))) Then
                                ccrow("TransactionsGuid") = System.Guid.NewGuid()
                            End If
                            If String.IsNullOrEmpty(String.Format("{0}", ccrow("CentreGuid"))) Then
                                ccrow("CentreGuid") = CentreGUID
                            End If
                            If String.IsNullOrEmpty(String.Format("{0}", ccrow("EntryGuid"))) Then
                                Dim entryId As String = String.Format("{0}", ccrow("EntryId"))
                                If Not String.IsNullOrEmpty(entryId) Then ccrow("EntryGuid") = (From row As DataRow In mDataset.Tables("SessionsTable").Select($"SessionId = {entryId}") Select row("SessionsGuid")).FirstOrDefault()
                            End If
                            ' Every live row gets a new UTC modified time on each merge, whether
                            ' or not anything else in it changed.
                            ccrow("ModifiedOnUtc") = System.DateTime.UtcNow
                        End If
                        mDataset.Tables("BookingsData").ImportRow(ccrow)

                    End If
                Next

            End If
            ' The summary is refreshed from the merged BookingsData before CurrBookings is
            ' dropped.
            UpdateSummaryYW(CurrYearWeek)
            If Not doNotRemove Then
                mDataset.Tables.Remove("CurrBookings")
                grdBooking.DataSource = Nothing
            End If

        End If


    End Sub

    ''' <summary>
    ''' Recalculates one Summary row from BookingsData; nothing happens unless exactly one summary
    ''' row has that YearWeek, which is not the case for a week outside the loaded page.
    ''' </summary>
    Private Sub UpdateSummaryYW(ByVal yw As String)
        Dim weekSummaryRows As DataRow() = mDataset.Tables("Summary").Select("YearWeek = '" & yw & "'")

        If weekSummaryRows.Length = 1 Then
            mDataGenerator.updateSummaryForYW(weekSummaryRows(0), mDataset.Tables("BookingsData"))
        End If

    End Sub

    ''' <summary>
    ''' Makes yw the working week: the previous CurrBookings is merged into BookingsData, or dropped
    ''' when discard is True, then GetBookingDetail copies the week's rows into a new CurrBookings
    ''' bound to grdBooking.
    ''' </summary>
    Private Sub SetCurrYearWeek(ByVal yw As String, ByVal discard As Boolean)

        If mDataset.Tables.Contains("CurrBookings") Then
            If discard Then
                mDataset.Tables.Remove("CurrBookings")
            Else
                CopyToMain()
            End If
        End If

        ' Without BookingsData nothing is loaded and mCurrYearWeek keeps its old value.
        If mDataset.Tables.Contains("BookingsData") Then
            Dim ccDT As DataTable
            ccDT = mDataGenerator.GetBookingDetail(mDataset.Tables("BookingsData"), yw, CurrChildID)
            ccDT.TableName = "CurrBookings"
            mDataset.Tables.Add(ccDT)

            Me.mCurrYearWeek = yw
            grdBooking.DataSource = ccDT

            KmGroupBox1.Text = "Week No " & mCurrYearWeek
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Whether a week may still be edited is left to BookingsFromTemplate.CanUpdateWeek.
    ''' </summary>
    Private Function CanUpdateWeek(weekNo As String) As Boolean
        Return BookingsFromTemplate.CanUpdateWeek(weekNo)
    End Function

    ''' <summary>
    ''' Adds an empty fee booking to the working week, prefilled with child, family and week, for
    ''' the user to give a session and date. It is allowed only when a week is loaded and either
    ''' CanUpdateWeek accepts it or the uppercased login password equals the literal in the
    ''' condition.
    ''' </summary>
    Private Sub btnBookingInsert_Click(sender As Object, e As EventArgs) Handles btnBookingInsert.Click
        If Me.mDataset.Tables.Contains("CurrBookings") AndAlso (CanUpdateWeek(mCurrYearWeek) Or UCase(KMLoginPassword) = "MASTER_PASSWORD_PLACEHOLDER") Then
            Dim row As DataRow = Me.mDataset.Tables("CurrBookings").NewRow
            row("YearWeek") = mCurrYearWeek
            row("ChildID") = mCurrChildID
            row("FamilyID") = mCurrFamilyID
            row("ChildGuid") = mCurrChildGuid
            row("FamilyGuid") = mCurrFamilyGuid
            row("Jet") = False
            row("KFundingScheme") = False
            row("EntryType") = CInt(EntryTypes.Fees) 'Booking

            mDataset.Tables("CurrBookings").Rows.Add(row)
        End If
    End Sub

    ''' <summary>
    ''' Adds a blank template row for the current child; SaveToDB deletes rows still lacking a
    ''' session or whose day shows "Select" or nothing.
    ''' </summary>
    Private Sub btnTemplateInsert_Click(sender As Object, e As EventArgs) Handles btnTemplateInsert.Click

        If mDataset.Tables.Contains("BookingTemplate") Then
            Dim row As DataRow = mDataset.Tables("BookingTemplate").NewRow

            row("ChildID") = CurrChildID
            row("ChildGuid") = mCurrChildGuid
            row("Jet") = False
            row("KFundingScheme") = False

            row("DayOfWeekNo") = 9
            mDataset.Tables("BookingTemplate").Rows.Add(row)
        End If
    End Sub

    ''' <summary>
    ''' Marks the selected booking deleted in CurrBookings unless it has been charged; the deletion
    ''' reaches the database only after CopyToMain and SaveToDB. mDirty is set even when the delete
    ''' is refused.
    ''' </summary>
    Private Sub btnBookingDelete_Click(sender As Object, e As EventArgs) Handles btnBookingDelete.Click
        Dim row As Janus.Windows.GridEX.GridEXRow = grdBooking.GetRow

        If Not row Is Nothing AndAlso Not row.DataRow Is Nothing Then
            mDirty = True
            With CType(row.DataRow, DataRowView).Row
                If Not IsDBNull(.Item("FeeGenerated")) AndAlso CBool(.Item("FeeGenerated")) Then
                    MsgBox("Booking cannot be deleted - Because these hours have been Charged", MsgBoxStyle.Information, "Info")
                Else
                    .Delete()
                End If
            End With
        End If
    End Sub
    ''' <summary>
    ''' Deletes every uncharged, already saved booking of the working week, both in CurrBookings and
    ''' its copy in BookingsData, then saves at once; charged rows stay and produce one message at
    ''' the end.
    ''' </summary>
    Private Sub btnBookingDeleteAll_Click(sender As Object, e As EventArgs) Handles btnBookingDeleteAll.Click

        Dim row As Janus.Windows.GridEX.GridEXRow
        Dim ctr As Integer = 0
        Dim DelNotDone As Boolean = False

        ' A deleted row leaves the grid and the next row moves into its index, so ctr is stepped
        ' back; rows kept advance ctr. Example: rows A (charged), B, C: A is kept at 0, B at 1 is
        ' deleted, C moves to 1 and is deleted next.
        While ctr < grdBooking.RowCount
            row = grdBooking.GetRow(ctr)
            ctr += 1

            If Not row Is Nothing AndAlso Not row.DataRow Is Nothing Then
                mDirty = True

                With CType(row.DataRow, DataRowView).Row
                    'This code prevents the delete of an entry if the child has been charged for that date
                    'only problem is the if the date is entered, amended and changed from accounts while this screen is still open
                    '       when this screen is exited after the below code is run and the data is saved then it will be saved with the same as the left version of the Dataset
                    '       which could be wrongly dated and will remove any changes dates made by accouunts. Need to handle at the point where the FeeGenerated is tested.
                    If Not IsDBNull(.Item("FeeGenerated")) AndAlso CBool(.Item("FeeGenerated")) Then
                        DelNotDone = True
                    Else
                        ' The first column is used as the row ID; rows never saved have DBNull
                        ' there and are left in place.
                        If Not IsDBNull(.Item(0)) Then
                            mDataset.Tables("BookingsData").Select("ID = " & .Item(0))(0).Delete()
                            .Delete()
                            ctr -= 1

                        End If
                    End If
                End With
            End If
        End While
        If DelNotDone Then
            MsgBox("Bookings cannot be deleted as fee has been generated for them")
        End If
        ' SaveToDB runs without CopyToMain, since both tables were already changed directly.
        SaveToDB()
    End Sub


    ''' <summary>
    ''' Deletes the selected template row and saves at once, merging the working week first so
    ''' booking edits are saved with it.
    ''' </summary>
    Private Sub btnTemplateDelete_Click(sender As Object, e As EventArgs) Handles btnTemplateDelete.Click
        Dim row As Janus.Windows.GridEX.GridEXRow = grdTemplate.GetRow

        If Not row Is Nothing AndAlso Not row.DataRow Is Nothing Then
            CType(row.DataRow, DataRowView).Row.Delete()
        End If

        mDirty = True
        CopyToMain(True)
        SaveToDB()
    End Sub

    ''' <summary>
    ''' Marks every template row deleted with the same index stepping as the booking delete; nothing
    ''' is saved until a save or close.
    ''' </summary>
    Private Sub btnTemplateDeleteAll_Click(sender As Object, e As EventArgs) Handles btnTemplateDeleteAll.Click
        Dim row As Janus.Windows.GridEX.GridEXRow
        Dim ctr As Integer = 0

        While ctr < grdTemplate.RowCount
            row = grdTemplate.GetRow(ctr)
            ctr += 1

            If Not row Is Nothing AndAlso Not row.DataRow Is Nothing Then
                CType(row.DataRow, DataRowView).Row.Delete()
                ctr -= 1
            End If

        End While
        mDirty = True
    End Sub



    ''' <summary>
    ''' Loads the clicked week as the working week; multi-row selections, as built by the template
    ''' update, and moves made while a page loads are ignored.
    ''' </summary>
    Private Sub grdSummary_SelectionChanged(sender As Object, e As EventArgs) Handles grdSummary.SelectionChanged

        If grdSummary.SelectedItems.Count = 1 AndAlso Not mSuspendSummaryEvent Then
            Dim row As Janus.Windows.GridEX.GridEXRow = grdSummary.GetRow

            If Not row Is Nothing AndAlso Not row.DataRow Is Nothing AndAlso TypeOf row.DataRow Is DataRowView Then
                Dim drv As DataRowView = CType(row.DataRow, DataRowView)

                SetCurrYearWeek(drv("YearWeek"), False)
                GetMondayDateFromYW(mCurrYearWeek)
            End If
        End If
    End Sub

#Region "Grid Events"


    ''' <summary>
    ''' Keeps template Hours equal to departure minus arrival, and keeps SessionsGuid in step with
    ''' the chosen session.
    ''' </summary>
    Private Sub grdTemplate_CellEdited(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdTemplate.CellEdited

        If e.Column.Key = "Arrival" OrElse e.Column.Key = "Departure" Then
            Try
                Dim arr As Date = CType(grdTemplate.GetValue(grdTemplate.RootTable.Columns("Arrival")), Date)
                Dim dep As TimeSpan = CType(grdTemplate.GetValue(grdTemplate.RootTable.Columns("Departure")), Date).TimeOfDay
                ' Only times of day are used, rounded to two decimals: 08:30 to 15:00 gives 6.5,
                ' and a departure before arrival gives a negative value. Empty or invalid cells
                ' throw and are ignored, leaving Hours as it was.
                Dim hrs As TimeSpan = dep.Subtract(arr.TimeOfDay)

                grdTemplate.SetValue(grdTemplate.RootTable.Columns("Hours"), Math.Round(hrs.TotalHours, 2))

            Catch ex As Exception
            End Try
        ElseIf e.Column.Key = "SessionID" Then
            Dim SessionId = CStr(grdTemplate.GetValue("SessionID"))
            ' The session's GUID is copied into the template row so it is stored with the
            ' template.
            Dim template As DataRow = (From tl As DataRow In mDataset.Tables("SessionsTable").Select($"SessionID = {SessionId}") Select tl).FirstOrDefault()
            If Not template Is Nothing Then
                grdTemplate.GetRow.DataRow("SessionsGuid") = template("SessionsGuid")
            End If

        End If

    End Sub
    'End of Template Grid
    Private Sub GridEX1_CellValueChanged(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdBooking.CellValueChanged
        ' Every booking cell change marks the form dirty and stamps the logged-in user's name, cut
        ' to 50 characters by Mid, on the row.
        Dim row As Janus.Windows.GridEX.GridEXRow
        Dim dr As DataRow
        Dim EntryID As String

        mDirty = True

        grdBooking.SetValue(grdBooking.RootTable.Columns("UserName"), Mid(KMLoginFirstName & "  " & KMLoginLastName, 1, 50))

        If e.Column.Key = "EntryID" Then

            row = grdBooking.GetRow
            EntryID = CStr(grdBooking.GetValue(e.Column))

            ' Choosing a session copies its times, hours, cost, name and type of care into the row
            ' and resets preschool hours to 0; these values can then be edited.
            Dim rows() As DataRow = mDataset.Tables("SessionsTable").Select("SessionID  =" & EntryID)
            If rows.Length > 0 Then
                dr = rows(0)
                grdBooking.SetValue(grdBooking.RootTable.Columns("Arrival"), dr("Start"))
                grdBooking.SetValue(grdBooking.RootTable.Columns("Departure"), dr("Finish"))
                grdBooking.SetValue(grdBooking.RootTable.Columns("Hours"), dr("Hours"))
                grdBooking.SetValue(grdBooking.RootTable.Columns("Amount"), dr("Cost"))
                grdBooking.SetValue(grdBooking.RootTable.Columns("SessionName"), dr("SessName"))
                grdBooking.SetValue(grdBooking.RootTable.Columns("TOC"), dr("TypeOfCare"))
                grdBooking.SetValue(grdBooking.RootTable.Columns("TypeOfCare"), dr("TypeOfCare"))
                grdBooking.SetValue(grdBooking.RootTable.Columns("PreSchoolHours"), 0)
                If row.DataRow IsNot Nothing AndAlso TypeOf row.DataRow Is DataRowView Then
                    Dim rowView As DataRowView = CType(row.DataRow, DataRowView)
                    rowView("EntryGuid") = dr("SessionsGuid")
                    ' The default SessionType is written only while the bound row's EntryID is
                    ' still DBNull; which default depends on the centre type and on whether the
                    ' session name contains "ISS ".
                    If CentreType = TypeOfCentre.FamilyDayCare Then
                        If IsDBNull(rowView("EntryID")) Then
                            If (dr("SessionName").ToString().Contains("ISS ")) Then
                                grdBooking.SetValue(grdBooking.RootTable.Columns("SessionType"), "ISS T1 Hrs")
                            Else
                                grdBooking.SetValue(grdBooking.RootTable.Columns("SessionType"), "Std Hrs")
                            End If
                        End If
                    Else

                        If IsDBNull(rowView("EntryID")) Then
                            If (dr("SessionName").ToString().Contains("ISS ")) Then
                                grdBooking.SetValue(grdBooking.RootTable.Columns("SessionType"), "ISS Regular Hrs")
                            Else
                                grdBooking.SetValue(grdBooking.RootTable.Columns("SessionType"), "Hrs")
                            End If
                        End If
                    End If
                End If
            ElseIf e.Column.Key = "TransDate" Then
                Try
                    Dim arr As DateTime = CType(grdBooking.GetValue(grdBooking.RootTable.Columns("TransDate")), Date)

                Catch ex As Exception
                End Try

            End If

        ElseIf e.Column.Key = "SessionType" Then
            row = grdBooking.GetRow
            EntryID = CStr(grdBooking.GetValue(e.Column))
            ' A Make Up Day costs nothing, matching CopyCostToBookings.
            If EntryID = "Make Up Day" Then
                grdBooking.SetValue(grdBooking.RootTable.Columns("Amount"), 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Template counterpart of the booking handler: marks the form dirty and, when a session is
    ''' picked, copies its values and a default session type into the row.
    ''' </summary>
    Private Sub grdTemplate_CellValueChanged(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdTemplate.CellValueChanged
        Dim row As Janus.Windows.GridEX.GridEXRow

        Dim dr As DataRow
        mDirty = True
        If e.Column.Key = "SessionID" Then
            row = grdTemplate.GetRow
            Dim EntryID As String = CStr(grdTemplate.GetValue(e.Column))

            Dim rows() As DataRow = mDataset.Tables("SessionsTable").Select("SessionID  =" & EntryID)
            If rows.Length > 0 Then
                dr = rows(0)
                grdTemplate.SetValue(grdTemplate.RootTable.Columns("Arrival"), dr("Start"))
                grdTemplate.SetValue(grdTemplate.RootTable.Columns("Departure"), dr("Finish"))
                grdTemplate.SetValue(grdTemplate.RootTable.Columns("Hours"), dr("Hours"))
                grdTemplate.SetValue(grdTemplate.RootTable.Columns("Amount"), dr("Cost"))
                grdTemplate.SetValue(grdTemplate.RootTable.Columns("SessionName"), dr("SessName"))
                grdTemplate.SetValue(grdTemplate.RootTable.Columns("TypeOfCare"), dr("TypeOfCare"))

                If row.DataRow IsNot Nothing AndAlso TypeOf row.DataRow Is DataRowView Then
                    Dim rowView As DataRowView = CType(row.DataRow, DataRowView)
                    If IsDBNull(rowView("SessionID")) Then
                        If (dr("SessionName").ToString().Contains("ISS ")) Then
                            grdTemplate.SetValue(grdTemplate.RootTable.Columns("SessionType"), "ISS Regular Hrs")
                        Else
                            grdTemplate.SetValue(grdTemplate.RootTable.Columns("SessionType"), "Hrs")
                        End If
                    End If
                End If
            End If
        ElseIf e.Column.Key = "BusRunID" Then
            row = grdTemplate.GetRow
            Dim EntryID As String = CStr(grdTemplate.GetValue(e.Column))

            Dim rows() As DataRow = mDataset.Tables("BusRunTable").Select("BusRunID  =" & EntryID)

        ElseIf e.Column.Key = "DayOfWeekStr" Then
            row = grdTemplate.GetRow
            Dim EntryID As String = CStr(grdTemplate.GetValue(e.Column))

        ElseIf e.Column.Key = "SessionType" Then
            row = grdTemplate.GetRow
            Dim EntryID As String = CStr(grdTemplate.GetValue(e.Column))
            If EntryID = "Make Up Day" Then
                grdTemplate.SetValue(grdTemplate.RootTable.Columns("Amount"), 0)
            End If
        ElseIf e.Column.Key = "PreSchoolIndicator" Then
            row = grdTemplate.GetRow
            Dim EntryID As String = CStr(grdTemplate.GetValue(e.Column))
        ElseIf e.Column.Key = "TestSession" Then
            row = grdTemplate.GetRow
            Dim EntryID As String = CStr(grdTemplate.GetValue(e.Column))
        End If

    End Sub

#End Region

#Region "DBFunctions"

    ''' <summary>
    ''' Saves the working week's grid, BookingsData, the template and the child's notes, in that
    ''' order. A failed validation jumps to SkipSaving and skips everything after it, notes
    ''' included, leaving mDirty True; an exception in the main block is shown and also ends the
    ''' save.
    ''' </summary>
    Private Sub SaveToDB()

        Try
            For Each row As Janus.Windows.GridEX.GridEXRow In grdBooking.GetRows()
                ' Booking rows without a session or a date are discarded first, so they never
                ' reach validation or the database.
                If IsDBNull(row.Cells("EntryID").Value) OrElse IsDBNull(row.Cells("TransDate").Value) Then
                    row.Delete()
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Try
            For Each row As Janus.Windows.GridEX.GridEXRow In grdBooking.GetRows()
                ' Preschool hours above 0 may not exceed the session hours, and an indicator that
                ' is an empty string is refused; a DBNull indicator is not checked. Either failure
                ' stops the save with the data left in memory.
                If Not IsDBNull(row.Cells("PreSchoolHours").Value) Then
                    If row.Cells("PreSchoolHours").Value > 0 Then
                        If Not IsDBNull(row.Cells("PreSchoolIndicator").Value) Then
                            If row.Cells("PreSchoolIndicator").Value = "" Then
                                MsgBox("If PS Hrs > Zero Then " & vbCrLf & "PS Ind (PreSchool Indicator) Needs to be Inhouse or Offsite", , "PS Ind - Not Set")
                                GoTo SkipSaving
                            End If
                        End If
                        If row.Cells("PreSchoolHours").Value > NumCheck(row.Cells("Hours").Value) Then
                            MsgBox("PreSchool Hours > than Session Hours - Really?", , "PS Hours")
                            GoTo SkipSaving
                        End If
                        If NumCheck(row.Cells("PreSchoolHours").Value) < 0 Then
                            MsgBox("PreSchool Hours Must be Greater then Zero - Really?", , "PS Hours")
                            GoTo SkipSaving
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Try
            Dim currentEntryId As Long = 0L
            Dim currentDayOfWeekNo As Integer = 0
            For i = 0 To grdBooking.RowCount - 1
                grdBooking.MoveTo(i)
                ' Each row is compared only with the row before it, starting from 0 and 0; a
                ' repeat of both session and day deletes the later row and stops the save.
                ' Example: rows (5, day 2), (5, day 2) lose the second.
                If currentEntryId = grdBooking.GetRow(i).Cells("EntryID").Value And currentDayOfWeekNo = grdBooking.GetRow(i).Cells("DayOfWeekNo").Value Then
                    grdBooking.GetRow(i).Delete()
                    MsgBox("Duplicate Session in Week '" & mCurrYearWeek & "'", , "Duplicate Session Removed")
                    GoTo SkipSaving
                End If
                currentEntryId = grdBooking.GetRow(i).Cells("EntryID").Value
                currentDayOfWeekNo = grdBooking.GetRow(i).Cells("DayOfWeekNo").Value
            Next

            If Me.mDataset.Tables.Contains("BookingsData") Then
                Dim DB = gblDBConnector.GetDbConnection

                ' BuildDataAdapter is given the Transactions select and the BookingsData table
                ' name, and Update is run against mDataset to write that table's pending changes.
                Dim da = gblDBConnector.BuildDataAdapter(DB, "select * from Transactions", "BookingsData")
                da.Update(mDataset)

                DB.Close()

                ' Runs before AcceptChanges below, while new working-week rows are still in the
                ' Added state it looks for.
                UpdateCurrentBookingsFromDatabase()
            End If


            For Each row As Janus.Windows.GridEX.GridEXRow In grdTemplate.GetRows()

                ' Template rows with no day, no session, or a day reading "Select" or empty are
                ' deleted before validation.
                If IsDBNull(row.Cells("DayOfWeekNo").Text) OrElse IsDBNull(row.Cells("SessionID").Value) OrElse dbNullCheck(row.Cells("DayOfWeekNo").Text) = "Select" Then
                    row.Delete()
                ElseIf IsDBNull(row.Cells("DayOfWeekNo").Text) OrElse row.Cells("DayOfWeekNo").Text = "" Then
                    row.Delete()
                End If

            Next

            Try
                ' Template rows get the same preschool checks as bookings, with messages titled
                ' for the template.
                For Each row As Janus.Windows.GridEX.GridEXRow In grdTemplate.GetRows()
                    If Not IsDBNull(row.Cells("PreSchoolHours").Value) Then
                        If row.Cells("PreSchoolHours").Value > 0 Then
                            If Not IsDBNull(row.Cells("PreSchoolIndicator").Value) Then
                                If row.Cells("PreSchoolIndicator").Value = "" Then
                                    MsgBox("If PS Hrs > Zero Then " & vbCrLf & "PS Ind (PreSchool Indicator) Needs to be Inhouse or Offsite", , "PS Ind - Not Set")
                                    GoTo SkipSaving
                                End If
                            End If
                            If NumCheck(row.Cells("PreSchoolHours").Value) > NumCheck(row.Cells("Hours").Value) Then
                                MsgBox("PreSchool Hours > than Session Hours - Really?", , "Template - PS Hours")
                                GoTo SkipSaving
                            End If
                            If NumCheck(row.Cells("PreSchoolHours").Value) < 0 Then
                                MsgBox("PreSchool Hours Must be Greater then Zero - Really?", , "Template - PS Hours")
                                GoTo SkipSaving
                            End If
                        End If
                    End If
                Next

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try

            Dim currentSessionId As Long = 0L
            Dim currentTemplateDayOfWeekNo As Integer = 0
            For i = 0 To grdTemplate.RowCount - 1
                grdTemplate.MoveTo(i)
                ' Same neighbour check as for bookings, on session and day in the template's day
                ' and amount order.
                If currentSessionId = grdTemplate.GetRow(i).Cells("SessionID").Value And currentTemplateDayOfWeekNo = grdTemplate.GetRow(i).Cells("DayOfWeekNo").Value Then
                    grdTemplate.GetRow(i).Delete()
                    MsgBox("Duplicate Session in Bookings Template", , "Duplicate Session Removed")
                    GoTo SkipSaving
                End If
                currentSessionId = grdTemplate.GetRow(i).Cells("SessionID").Value
                currentTemplateDayOfWeekNo = grdTemplate.GetRow(i).Cells("DayOfWeekNo").Value
            Next

            If Me.mDataset.Tables.Contains("BookingTemplate") Then
                ' Every live template row is tied to the current child's GUID, and rows without a
                ' BookingsGuid get a new one before the Bookings adapter runs.
                For Each row As DataRow In mDataset.Tables("BookingTemplate").Rows
                    If row.RowState <> DataRowState.Deleted AndAlso row.RowState <> DataRowState.Detached Then
                        row("ChildGuid") = mCurrChildGuid
                        If String.IsNullOrEmpty(String.Format("{0}", row("BookingsGuid"))) Then
                            row("BookingsGuid") = Guid.NewGuid()
                        End If

                    End If
                Next


                Dim Cnn As System.Data.IDbConnection = gblDBConnector.GetDbConnection
                Dim da = gblDBConnector.BuildDataAdapter(Cnn, "select * from Bookings", "BookingTemplate")
                da.Update(mDataset)

                Cnn.Close()
            End If

            ' Marks every table, CurrBookings included, as unchanged, so the next adapter run
            ' starts from this saved state.
            mDataset.AcceptChanges()


            Dim Con As New OleDb.OleDbConnection(gblConnectionString)
            Dim cmd As New OleDb.OleDbCommand()

            ' The notes text goes in as a parameter, while the child ID is appended to the SQL
            ' text.
            cmd.CommandText = "Update Children set Notes = ? where ID = " & mCurrChildID
            cmd.Connection = Con

            cmd.Parameters.Add("Notes", OleDbType.VarWChar).Value = txtNotes.Text

            Con.Open()
            cmd.ExecuteNonQuery()
            Con.Close()

            ' Reached only when every earlier step succeeded.
            mDirty = False

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

SkipSaving:
    End Sub

    ''' <summary>
    ''' Merges the working week while keeping CurrBookings bound, then saves.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        CopyToMain(True)
        SaveToDB()
    End Sub

    ''' <summary>
    ''' The working week is copied first, so current-week booking edits are included.
    ''' </summary>
    Private Sub butSaveTemplate_Click_1(sender As Object, e As EventArgs) Handles butSaveTemplate.Click
        CopyToMain(True)
        SaveToDB()
    End Sub

#End Region

#Region "Update Bookings From Template"

    ''' <summary>
    ''' Rebuilds bookings from the template for selected summary weeks. With the weekly range option
    ''' on, the range is checked, loaded and selected first, every week or alternate weeks;
    ''' otherwise the weeks the user selected in grdSummary are used.
    ''' </summary>
    Private Sub btnUpdateBookingsFromTemplate_Click(sender As Object, e As EventArgs) Handles btnUpdateBookingsFromTemplate.Click
        Dim myMsgBox As MsgBoxResult

        Dim row As Janus.Windows.GridEX.GridEXRow
        Dim lastY As Integer

        If Me.chkUseWeeklyRange.Checked Then
            strStartYWForBookingTemplate = txtStartWeek.Text
            strEndYWForBookingTemplate = txtEndWeek.Text
            ' A start before the centre's current week needs confirmation; an end week sorting
            ' after "2252" is refused.
            If strStartYWForBookingTemplate < CentreYearWeek Then
                myMsgBox = MsgBox("Bookings Prior to Your Current Week ", MsgBoxStyle.OkCancel, "Really?")
                If myMsgBox = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If
            If strEndYWForBookingTemplate > "2252" Then
                MsgBox("Bookings can not be created for weeks Greater than '2252'", , "End Week Greater than  Max Week Allowed")
                Exit Sub
            End If

            Dim EndPage As Integer = CountNumberOfWeeks(strStartYWForBookingTemplate, strEndYWForBookingTemplate) + 7
            Dim startPage As Integer = CountNumberOfWeeks(CentreYearWeek, strStartYWForBookingTemplate)

            If chkUseWeeklyRange.Checked Then
                SetPageNoForRangeOfWeeks(strStartYWForBookingTemplate, strEndYWForBookingTemplate)
            Else
                SetPageNo(0, EndPage)
            End If

            Application.DoEvents()
            grdSummary.SelectedItems.Clear()
            ' lastY sets the alternate-week pattern: it starts at (start week number Mod 2) - 1
            ' and rises by one per summary row, and with chkAltWeeks checked, rows where it is
            ' even are skipped. Example: start "2304" gives -1, so the first week is taken and the
            ' second skipped; "2305" gives 0, so the first is skipped.
            lastY = 1
            Try
                lastY = NumCheck(strStartYWForBookingTemplate)
                lastY = lastY Mod 2 - 1
            Catch ex As Exception
            End Try

            For Each row In grdSummary.GetRows()
                If (row.Cells("YearWeek").Text >= strStartYWForBookingTemplate And row.Cells("YearWeek").Text <= strEndYWForBookingTemplate) Then
                    If (chkAltWeeks.CheckState = CheckState.Checked And (lastY Mod 2 = 0)) = False Then
                        row.GridEX.SelectedItems.Add(row.Position)
                    End If
                End If
                lastY = lastY + 1
            Next

        End If


        Application.DoEvents()

        Dim lngCount As Integer
        ' Count is read on every pass, and each selected record row is processed once by index.
        While lngCount < grdSummary.SelectedItems.Count
            Dim sel As Janus.Windows.GridEX.GridEXSelectedItem = grdSummary.SelectedItems(lngCount)
            If sel.RowType = Janus.Windows.GridEX.RowType.Record Then

                Dim yw As String = CStr(CType(grdSummary.GetRow(sel.Position).DataRow, DataRowView)("YearWeek"))
                Dim summaries As DataRow() = Nothing
                ' Weeks with any charged booking are left unchanged.
                summaries = mDataset.Tables("BookingsData").Select("YearWeek = '" & yw & "' and FeeGenerated = 'True' ")
                If IsNothing(summaries) OrElse summaries.Length = 0 Then
                    Dim mondaydate As Date = GetMondayDateFromYW(yw)
                    Dim dt As Date
                    'First remove Future Bookings from It
                    Dim rows As DataRow() = mDataset.Tables("BookingsData").Select("YearWeek = '" & yw & "'")
                    ' Every booking of the week is marked deleted, then CopyTemplate adds one row
                    ' per template row with a day, so the week ends up matching the template.
                    For Each bookingRow As DataRow In rows
                        bookingRow.Delete()
                    Next

                    Dim count As Integer = 0
                    While count < grdTemplate.RowCount
                        Dim trow As Janus.Windows.GridEX.GridEXRow = grdTemplate.GetRow(count)
                        Dim DayOfWeekNo As Integer = -1
                        dt = Nothing
                        If Not IsDBNull(trow.Cells("DayOfWeekNo").Value) Then
                            DayOfWeekNo = trow.Cells("DayOfWeekNo").Value
                            ' The template's day number becomes a date in this week, counted from
                            ' its Monday.
                            dt = GetDateFromVBDayOfWeek(mondaydate, DayOfWeekNo)
                            CopyTemplate(trow, dt, yw)
                        End If
                        count += 1
                    End While


                End If
                Application.DoEvents()
                UpdateSummaryYW(yw)

            End If
            lngCount += 1
        End While

        ' The rebuilt weeks are saved, then the working week is reloaded from BookingsData with
        ' discard True, since the old CurrBookings no longer matches it.
        SaveToDB()

        SetCurrYearWeek(mCurrYearWeek, True)
        grdSummary.Refetch()
        grdSummary.Refresh()
    End Sub

    Private Sub UpdateBookingFromTempleOld()
        Dim myMsgBox As MsgBoxResult

        Dim row As Janus.Windows.GridEX.GridEXRow
        Dim lastY As Integer

        If Me.chkUseWeeklyRange.Checked Then
            strStartYWForBookingTemplate = txtStartWeek.Text
            strEndYWForBookingTemplate = txtEndWeek.Text
            If strStartYWForBookingTemplate < CentreYearWeek Then
                myMsgBox = MsgBox("Bookings Prior to Your Current Week ", MsgBoxStyle.OkCancel, "Really?")
                If myMsgBox = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
            End If
            If strEndYWForBookingTemplate > "2252" Then
                MsgBox("Bookings can not be created for weeks Greater than '2252'", , "End Week Greater than  Max Week Allowed")
                Exit Sub
            End If

            Dim EndPage As Integer = CountNumberOfWeeks(strStartYWForBookingTemplate, strEndYWForBookingTemplate) + 7
            Dim startPage As Integer = CountNumberOfWeeks(CentreYearWeek, strStartYWForBookingTemplate)

            If chkUseWeeklyRange.Checked Then
                SetPageNoForRangeOfWeeks(strStartYWForBookingTemplate, strEndYWForBookingTemplate)
            Else
                SetPageNo(0, EndPage)
            End If

            Application.DoEvents()
            grdSummary.SelectedItems.Clear()
            lastY = 1
            Try
                lastY = NumCheck(strStartYWForBookingTemplate)
                lastY = lastY Mod 2 - 1
            Catch ex As Exception
            End Try

            For Each row In grdSummary.GetRows()
                If (row.Cells("YearWeek").Text >= strStartYWForBookingTemplate And row.Cells("YearWeek").Text <= strEndYWForBookingTemplate) Then
                    If (chkAltWeeks.CheckState = CheckState.Checked And (lastY Mod 2 = 0)) = False Then
                        row.GridEX.SelectedItems.Add(row.Position)
                    End If
                End If
                lastY = lastY + 1
            Next

        End If


        Application.DoEvents()

        Dim lngCount As Integer
        While lngCount < grdSummary.SelectedItems.Count
            Dim sel As Janus.Windows.GridEX.GridEXSelectedItem = grdSummary.SelectedItems(lngCount)
            If sel.RowType = Janus.Windows.GridEX.RowType.Record Then

                Dim yw As String = CStr(CType(grdSummary.GetRow(sel.Position).DataRow, DataRowView)("YearWeek"))
                Dim summaries As DataRow() = Nothing
                summaries = mDataset.Tables("BookingsData").Select("YearWeek = '" & yw & "' and FeeGenerated = 'True' ")
                If IsNothing(summaries) OrElse summaries.Length = 0 Then
                    Dim mondaydate As Date = GetMondayDateFromYW(yw)
                    Dim dt As Date
                    'First remove Future Bookings from It
                    Dim rows As DataRow() = mDataset.Tables("BookingsData").Select("YearWeek = '" & yw & "'")
                    For Each bookingRow As DataRow In rows
                        bookingRow.Delete()
                    Next

                    Dim count As Integer = 0
                    While count < grdTemplate.RowCount
                        Dim trow As Janus.Windows.GridEX.GridEXRow = grdTemplate.GetRow(count)
                        Dim DayOfWeekNo As Integer = -1
                        dt = Nothing
                        If Not IsDBNull(trow.Cells("DayOfWeekNo").Value) Then
                            DayOfWeekNo = trow.Cells("DayOfWeekNo").Value
                            dt = GetDateFromVBDayOfWeek(mondaydate, DayOfWeekNo)
                            CopyTemplate(trow, dt, yw)
                        End If
                        count += 1
                    End While

                Else
                    MsgBox("Could not update some weeks" & vbCrLf & "Where Fees have already been Generated.", MsgBoxStyle.Information, "For Week " & yw)
                End If
                Application.DoEvents()
                UpdateSummaryYW(yw)

            End If
            lngCount += 1
        End While

        SaveToDB()

        SetCurrYearWeek(mCurrYearWeek, True)
        grdSummary.Refetch()
        grdSummary.Refresh()
    End Sub

    ''' <summary>
    ''' Appends one booking to BookingsData, built from a template row for date dt in week yw. It
    ''' returns early when dt is unset, when the template's session is below 1, or when BookingsData
    ''' or CurrBookings is missing.
    ''' </summary>
    Private Sub CopyTemplate(ByVal templateRow As Janus.Windows.GridEX.GridEXRow, ByVal dt As Date, ByVal yw As String)
        If dt = Nothing Then Return

        If NumCheck(templateRow.Cells("SessionID").Value) < 1 Then Exit Sub

        If mDataset.Tables.Contains("BookingsData") And mDataset.Tables.Contains("CurrBookings") Then


            ' A missing type of care is fetched from the session's classification and written back
            ' into the template row.
            If IsDBNull(templateRow.Cells("TypeOfCare").Value) Then
                templateRow.BeginEdit()
                templateRow.Cells("TypeOfCare").Value = gblDBConnector.GetSQLValue("SELECT Classifications.TypeOfCare FROM Sessions INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID WHERE Sessions.ID = " & templateRow.Cells("SessionID").Value)
                templateRow.EndEdit()
            End If

            Dim foundRows As DataRow() = mDataset.Tables("BookingsData").Select("Transdate = " & SqlDate(dt) & " and TOC = " & templateRow.Cells("TypeOfCare").Value)

            Dim nRow As DataRow = mDataset.Tables("BookingsData").NewRow
            nRow("YearWeek") = yw
            nRow("ChildID") = CurrChildID
            nRow("FamilyID") = mCurrFamilyID

            nRow("Jet") = GetGridValue(templateRow.Cells("Jet").Value)
            nRow("KFundingScheme") = GetGridValue(templateRow.Cells("KFundingScheme").Value)
            nRow("EntryType") = CInt(EntryTypes.Fees)

            nRow("TransDate") = dt
            ' Weekday with Monday first gives 1 for Monday, so DayOfWeekNo runs from 2 (Monday) to
            ' 8 (Sunday); grdBooking_CellEdited uses the same formula.
            nRow("DayOfWeekNo") = Weekday(dt, FirstDayOfWeek.Monday) + 1

            nRow("Arrival") = GetGridValue(templateRow.Cells("Arrival").Value)
            nRow("Departure") = GetGridValue(templateRow.Cells("Departure").Value)
            nRow("Hours") = GetGridValue(templateRow.Cells("Hours").Value)
            nRow("Amount") = GetGridValue(templateRow.Cells("Amount").Value)

            nRow("SessionName") = GetGridValue(templateRow.Cells("SessionName").Value)
            nRow("EntryID") = GetGridValue(templateRow.Cells("SessionID").Value)

            nRow("SessionType") = GetGridValue(templateRow.Cells("SessionType").Value)
            nRow("PreSchoolHours") = GetGridValue(templateRow.Cells("PreSchoolHours").Value)
            nRow("PreSchoolIndicator") = GetGridValue(templateRow.Cells("PreSchoolIndicator").Value)
            nRow("TOC") = GetGridValue(templateRow.Cells("TypeOfCare").Value)
            nRow("BusRunID") = GetGridValue(templateRow.Cells("BusRunID").Value)
            ' Description takes the SessionID cell's display text rather than the ID.
            nRow("Description") = GetGridValue(templateRow.Cells("SessionID").Text)

            nRow("ChildGuid") = mCurrChildGuid
            nRow("FamilyGuid") = mCurrFamilyGuid
            ' EntryGuid is the template's SessionsGuid as text, empty when the template has none.
            nRow("EntryGuid") = $"{ CType(templateRow.DataRow, DataRowView)("SessionsGuid") }"
            nRow("TransactionsGuid") = System.Guid.NewGuid()
            nRow("CentreGuid") = CentreGUID
            nRow("ModifiedOnUtc") = System.DateTime.UtcNow

            mDataset.Tables("BookingsData").Rows.Add(nRow)
            ' The week's summary is recalculated after every added row.
            UpdateSummaryYW(yw)
        End If
    End Sub

    Private Function GetGridValue(ByVal obj As Object) As Object
        'This function sets the value used for the transation to DBNull.Value if the grid cell value is null 
        'and not if the grid cell is Dbnull because now dbnull can be the value and null is when the value in the cell has not been set 
        If obj Is Nothing Then
            Return DBNull.Value
        Else
            Return obj
        End If

    End Function
#End Region

    ''' <summary>
    ''' Opens the centre summary for the working week and child as a modal dialog; both must be set.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Trim(mCurrYearWeek) <> "" AndAlso mCurrChildID > 0 Then
            Dim c As New frmCentreSummary(mCurrYearWeek, mCurrChildID)
            c.ShowDialog()
            c.Dispose()
        Else
            MsgBox("Child or Year week not selected")
        End If
    End Sub

    ''' <summary>
    ''' Steps to the next child; from the last child the value goes to Count + 1, which loads
    ''' nothing, and the next click shows the end message.
    ''' </summary>
    Private Sub btn_Down_Click(sender As Object, e As EventArgs) Handles btn_Down.Click
        If UpDownHiden.Value <= childrenDs.Tables("Children").Rows.Count Then
            UpDownHiden.Value += 1
            lblEOFMessage.Visible = False
        Else
            lblEOFMessage.Visible = True
            lblEOFMessage.Text = "Last Child On File"
        End If
    End Sub

    ''' <summary>
    ''' Steps back; from the first child the value goes to 0, which loads nothing, and a click at 0
    ''' shows the start message.
    ''' </summary>
    Private Sub btn_Up_Click(sender As Object, e As EventArgs) Handles btn_Up.Click
        If UpDownHiden.Value > 0 Then
            UpDownHiden.Value -= 1
            lblEOFMessage.Visible = False
        Else
            lblEOFMessage.Visible = True
            lblEOFMessage.Text = "First Child On File"
        End If
    End Sub

    ''' <summary>
    ''' Shows the range fields with the option; CheckState converts to Boolean, so Unchecked hides
    ''' them. Empty range fields default to the centre's week and the week four later from
    ''' AddToYearWeek.
    ''' </summary>
    Private Sub chkUseWeeklyRange_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseWeeklyRange.CheckedChanged
        Me.lblEndWeek.Visible = chkUseWeeklyRange.CheckState
        Me.lblStartWeek.Visible = chkUseWeeklyRange.CheckState
        Me.txtStartWeek.Visible = chkUseWeeklyRange.CheckState
        Me.txtEndWeek.Visible = chkUseWeeklyRange.CheckState


        If strStartYWForBookingTemplate = "" Then strStartYWForBookingTemplate = CentreYearWeek
        txtStartWeek.Text = strStartYWForBookingTemplate
        If strEndYWForBookingTemplate = "" Then strEndYWForBookingTemplate = AddToYearWeek(strStartYWForBookingTemplate, 4)
        txtEndWeek.Text = strEndYWForBookingTemplate

        If chkUseWeeklyRange.CheckState = CheckState.Unchecked Then
            btnUpdateBookingsFromTemplate.Text = "Update Select Week/s From Template"
            chkAltWeeks.Visible = False
        Else
            btnUpdateBookingsFromTemplate.Text = "Update Bookings " & vbCrLf & "From " & txtStartWeek.Text & " To " & txtEndWeek.Text
            chkAltWeeks.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' On record rows, editing is cancelled for charged bookings and for bookings whose
    ''' AttendanceID text is longer than one character.
    ''' </summary>
    Private Sub grdBooking_EditingCell(sender As Object, e As Janus.Windows.GridEX.EditingCellEventArgs) Handles grdBooking.EditingCell
        Dim row As Janus.Windows.GridEX.GridEXRow = grdBooking.GetRow

        If Not IsDBNull(row.Cells("FeeGenerated")) Then
            If BoolCheck(row.Cells("FeeGenerated").Value) = True OrElse row.Cells("AttendanceID").Text.Length > 1 Then
                If row.RowType = Janus.Windows.GridEX.RowType.Record Then
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The date list is rebuilt on each drop-down with the seven dates from Monday of the working
    ''' week; the escaped slashes keep "/" as the separator whatever the culture.
    ''' </summary>
    Private Sub grdBooking_DropDown(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdBooking.DropDown
        If e.Column.Key = "TransDate" Then
            e.Column.HasValueList = True
            e.Column.ValueList.Clear()

            Dim MonDate As Date = GetMondayDateFromYW(mCurrYearWeek)  'use filter for current week
            e.Column.ValueList.Add(MonDate, MonDate.ToString("dd\/MM\/yyyy"))
            e.Column.ValueList.Add(MonDate.AddDays(1), MonDate.AddDays(1).ToString("dd\/MM\/yyyy"))
            e.Column.ValueList.Add(MonDate.AddDays(2), MonDate.AddDays(2).ToString("dd\/MM\/yyyy"))
            e.Column.ValueList.Add(MonDate.AddDays(3), MonDate.AddDays(3).ToString("dd\/MM\/yyyy"))
            e.Column.ValueList.Add(MonDate.AddDays(4), MonDate.AddDays(4).ToString("dd\/MM\/yyyy"))
            e.Column.ValueList.Add(MonDate.AddDays(5), MonDate.AddDays(5).ToString("dd\/MM\/yyyy"))
            e.Column.ValueList.Add(MonDate.AddDays(6), MonDate.AddDays(6).ToString("dd\/MM\/yyyy"))

        End If
    End Sub

    ''' <summary>
    ''' Keeps Hours, DayOfWeekNo and EntryGuid in step with the edited times, date and session, as
    ''' the template grid does.
    ''' </summary>
    Private Sub grdBooking_CellEdited(sender As Object, e As Janus.Windows.GridEX.ColumnActionEventArgs) Handles grdBooking.CellEdited
        Dim DayOfWeekNo As Integer

        If e.Column.Key = "Arrival" OrElse e.Column.Key = "Departure" Then
            Try
                Dim arr As Date = CType(grdBooking.GetValue(grdBooking.RootTable.Columns("Arrival")), Date)
                Dim dep As TimeSpan = CType(grdBooking.GetValue(grdBooking.RootTable.Columns("Departure")), Date).TimeOfDay
                Dim hrs As TimeSpan = dep.Subtract(arr.TimeOfDay)

                grdBooking.SetValue(grdBooking.RootTable.Columns("Hours"), Math.Round(hrs.TotalHours, 2))

            Catch ex As Exception
            End Try
        ElseIf e.Column.Key = "TransDate" Then
            Try
                Dim arr As Date = CType(grdBooking.GetValue(grdBooking.RootTable.Columns("TransDate")), Date)
                If arr <> Nothing Then
                    DayOfWeekNo = Weekday(arr, FirstDayOfWeek.Monday) + 1
                    grdBooking.SetValue(grdBooking.RootTable.Columns("DayOfWeekNo"), DayOfWeekNo)
                End If
            Catch ex As Exception
            End Try

        ElseIf e.Column.Key = "EntryID" Then
            ' Reads the bound row's EntryID; an empty value leaves EntryGuid unchanged.
            Dim SessionId As String = $"{grdBooking.GetRow.DataRow("EntryID")}"
            If Not String.IsNullOrEmpty(SessionId) Then
                Dim template As DataRow = (From row As DataRow In mDataset.Tables("SessionsTable").Select($"SessionID = {SessionId}") Select row).FirstOrDefault()
                If Not template Is Nothing Then
                    grdBooking.GetRow.DataRow("EntryGuid") = template("SessionsGuid")

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The button caption follows the range text as it is typed.
    ''' </summary>
    Private Sub txtEndWeek_TextChanged(sender As Object, e As EventArgs) Handles txtEndWeek.TextChanged
        btnUpdateBookingsFromTemplate.Text = "Update Bookings " & vbCrLf & "From " & txtStartWeek.Text & " To " & txtEndWeek.Text
    End Sub

    Private Sub txtStartWeek_TextChanged(sender As Object, e As EventArgs) Handles txtStartWeek.TextChanged
        btnUpdateBookingsFromTemplate.Text = "Update Bookings " & vbCrLf & "From " & txtStartWeek.Text & " To " & txtEndWeek.Text
    End Sub
    ''' <summary>
    ''' Previous page of weeks; SetPageNo ignores a page whose start week is out of range.
    ''' </summary>
    Private Sub btnReverse_Click_1(sender As Object, e As EventArgs) Handles btnReverse.Click
        SetPageNo(Currpage - 1)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        SetPageNo(Currpage + 1)
    End Sub

    ''' <summary>
    ''' Replaces the whole template with the working week's bookings: every template row is marked
    ''' deleted, then each booking with a session becomes a template row carrying its day, session,
    ''' times, price and options. Nothing is saved until the user saves.
    ''' </summary>
    Private Sub butUpdateTemplateFromSelectedWeek_Click(sender As Object, e As EventArgs) Handles butUpdateTemplateFromSelectedWeek.Click
        Dim row As Janus.Windows.GridEX.GridEXRow
        'delete the template - when save pressed blank rows automatically delete.
        Dim ctr As Integer = 0
        While ctr < grdTemplate.RowCount
            row = grdTemplate.GetRow(ctr)
            ctr += 1

            If Not row Is Nothing AndAlso Not row.DataRow Is Nothing Then
                CType(row.DataRow, DataRowView).Row.Delete()
                ctr -= 1
            End If

        End While
        mDirty = True
        Dim EntryID As Long = 0
        Dim bookrow As Janus.Windows.GridEX.GridEXRow
        Dim newcode As Long = 0
        ' Copy the Booking Form to the Template Form

        If mDataset.Tables.Contains("BookingTemplate") Then
            ctr = 0
            While ctr < grdBooking.RowCount
                bookrow = grdBooking.GetRow(ctr)
                ctr += 1

                ' Bookings with no session (EntryID 0 or empty) are not copied.
                If NumCheck(GetGridValue(bookrow.Cells("EntryID").Value)) > 0 Then
                    Dim newrow As DataRow = mDataset.Tables("BookingTemplate").NewRow
                    newrow("ChgDate") = Now
                    newrow("ChgUser") = KMLoginUserID
                    newrow("ChildID") = CurrChildID
                    newrow("DayOfWeekNo") = GetGridValue(bookrow.Cells("DayOfWeekNo").Value)
                    EntryID = CLng(GetGridValue(bookrow.Cells("EntryID").Value))
                    ' A missing bus run becomes 0 through NumCheck rather than DBNull.
                    newcode = NumCheck(GetGridValue(bookrow.Cells("BusRunID").Value))
                    newrow("SessionID") = EntryID
                    newrow("Jet") = GetGridValue(bookrow.Cells("Jet").Value)
                    newrow("KFundingScheme") = GetGridValue(bookrow.Cells("KFundingScheme").Value)
                    newrow("Arrival") = GetGridValue(bookrow.Cells("Arrival").Value)
                    newrow("Departure") = GetGridValue(bookrow.Cells("Departure").Value)
                    newrow("Hours") = GetGridValue(bookrow.Cells("Hours").Value)
                    newrow("Amount") = GetGridValue(bookrow.Cells("Amount").Value)

                    newrow("SessionName") = GetGridValue(bookrow.Cells("SessionName").Value)
                    newrow("SessionType") = GetGridValue(bookrow.Cells("SessionType").Value)
                    newrow("PreSchoolHours") = GetGridValue(bookrow.Cells("PreSchoolHours").Value)
                    newrow("PreSchoolIndicator") = GetGridValue(bookrow.Cells("PreSchoolIndicator").Value)
                    newrow("TypeOfCare") = GetGridValue(bookrow.Cells("TypeOfCare").Value)
                    newrow("BusRunID") = newcode
                    ' The session GUID comes from the booking's EntryGuid or, when that is empty,
                    ' from SessionsTable by session ID; with no match it ends up empty.
                    Dim sessionGuid As String = $"{ bookrow.DataRow("EntryGuid")}"
                    If String.IsNullOrEmpty(sessionGuid) Then
                        Dim template As DataRow = (From sessionRow As DataRow In mDataset.Tables("SessionsTable").Select($"SessionID = {EntryID}") Select sessionRow).FirstOrDefault()
                        sessionGuid = $"{template?.Item("SessionsGuid")}"
                    End If
                    newrow("SessionsGuid") = sessionGuid

                    mDataset.Tables("BookingTemplate").Rows.Add(newrow)
                End If
            End While

        End If
    End Sub

    ''' <summary>
    ''' The form closes itself when it loses focus, except while the child lookup is being opened.
    ''' </summary>
    Private Sub frmBooking_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        If Not Me.LoadFindGrid Then Me.Close()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shows the default instance of the global update form as a child of the main MDI window.
    ''' </summary>
    Private Sub butGlobal_Click(sender As Object, e As EventArgs) Handles butGlobal.Click
        frmGlobalBookingsUpdate2.MdiParent = frmMDIParent
        frmGlobalBookingsUpdate2.Show()
    End Sub

    ''' <summary>
    ''' Sets the colour only on a cell with no format style yet; a cell that already has one keeps
    ''' it.
    ''' </summary>
    Private Sub SetCellBackColor(cell As Janus.Windows.GridEX.GridEXCell, color As System.Drawing.Color)
        If cell.FormatStyle Is Nothing Then
            cell.FormatStyle = New Janus.Windows.GridEX.GridEXFormatStyle
            cell.FormatStyle.BackColor = color
        End If
    End Sub

    ''' <summary>
    ''' Only added rows are matched, by TransactionsGuid. Nothing is matched once CopyToMain has
    ''' removed CurrBookings from mDataset.
    ''' </summary>
    Private Sub UpdateCurrentBookingsFromDatabase()
        If Not mDataset.Tables.Contains("CurrBookings") Then Return

        Dim currBookings As EnumerableRowCollection(Of DataRow) = mDataset.Tables("CurrBookings").AsEnumerable()
        Dim dbBooking As EnumerableRowCollection(Of DataRow) = mDataset.Tables("BookingsData").AsEnumerable()
        For Each currRow As DataRow In currBookings
            If currRow.RowState = DataRowState.Added Then
                ' GUIDs are compared as formatted text, so a Guid value and its string form match.
                Dim dbRow As DataRow = (From r As DataRow In dbBooking Where String.Format("{0}", r("TransactionsGuid")) = String.Format("{0}", currRow("TransactionsGuid")) Select r).FirstOrDefault()
                If Not dbRow Is Nothing Then
                    currRow("Id") = dbRow("Id")
                End If
            End If
        Next


    End Sub
End Class
