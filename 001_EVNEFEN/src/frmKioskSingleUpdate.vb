' Lets staff pick bookings from the local database within a bounded year-week window, filter them
' by kiosk booking status, and send the selected ones to the kiosk admin service as insert or
' delete changes. On load the window limits are fixed relative to today, and RefreshBookings runs
' the query, using uiDispatcher to read the year-week boxes and to rebind the grid. Upload and
' delete both fill the same DataTable template, authenticate only when no token is cached, then
' post the table with a hash computed from it. Training mode switches the service address and adds
' per-entity error reporting from the JSON reply.
Imports Janus.Windows.Common
Imports Janus.Windows.GridEX
Imports Newtonsoft.Json.Linq


Public Class frmKioskSingleUpdate

    ''' <summary>
    ''' The table is chosen by comparing CentreYearWeek to "1827" as strings, so the ordering is
    ''' character by character. TransactionGuidColumn uses the same test, so the table and its key
    ''' column come from the same pair.
    ''' </summary>
    Public ReadOnly Property TransactionTable As String
        Get
            If clsCentreDetails.CentreYearWeek < "1827" Then Return "Transactions"
            Return "AccountTransactions"
        End Get
    End Property

    Public ReadOnly Property TransactionGuidColumn As String
        Get
            If clsCentreDetails.CentreYearWeek < "1827" Then Return "TransactionsGuid"
            Return "AccountTransactionsGuid"
        End Get
    End Property
    ''' <summary>
    ''' Holds the full result of the last query. Filtering builds copies from it and clearing the
    ''' filter rebinds it, so the filter never alters it.
    ''' </summary>
    Private dtAllBookings As DataTable
    Private adminClient As AdminApiClient
    Private trainingModeActivated As Boolean
    ''' <summary>
    ''' Token from KioskAuthenticate, kept for the life of the form and reused by both upload and
    ''' delete.
    ''' </summary>
    Private authToken As String
    ''' <summary>
    ''' Dispatcher of the thread that ran Load; work on other threads sends its UI reads and writes
    ''' through it.
    ''' </summary>
    Private uiDispatcher As System.Windows.Threading.Dispatcher


    ''' <summary>
    ''' Limits of the allowed year-week range, set in Load to the year-weeks of 28 days ago and 14
    ''' days ahead. The getters clamp the text boxes to these limits.
    ''' </summary>
    Private MIN_YEAR_WEEK As String
    Private MAX_YEAR_WEEK As String

    Private Sub frmKioskSingleUpdate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Training mode picks the testing admin URL here. The same flag later decides how upload
        ' replies are checked.
        trainingModeActivated = My.Settings.KM_KioskTrainingModeActivated
        adminClient = New AdminApiClient(If(trainingModeActivated, My.Settings.KM_AdminKioskAdminTestingUrl, My.Settings.KM_AdminKioskAdminUrl))
        uiDispatcher = System.Windows.Threading.Dispatcher.CurrentDispatcher

        MIN_YEAR_WEEK = clsYearWeekDates.GetYWFromDate(Date.Now.AddDays(-28))
        MAX_YEAR_WEEK = clsYearWeekDates.GetYWFromDate(Date.Now.AddDays(14))

        txtStartYearWeek.Text = MIN_YEAR_WEEK
        txtEndYearWeek.Text = MAX_YEAR_WEEK

        ' The first load runs off the UI thread; RefreshBookings reads the year-week boxes and
        ' hands the grid update back through uiDispatcher.
        Task.Run(AddressOf RefreshBookings)
    End Sub


    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        RefreshBookings()
    End Sub

    Private Sub btnClearFilter_Click(sender As Object, e As EventArgs) Handles btnClearFilter.Click
        ' Each SetItemChecked call that changes a state raises chklistFilter_ItemCheck, which
        ' refilters. The final line then rebinds the unfiltered table.
        For i As Integer = 0 To chklistFilter.Items.Count - 1
            chklistFilter.SetItemChecked(i, False)
        Next

        gridBookings.DataSource = dtAllBookings
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the checked state changes. For the item being toggled, the new state
    ''' therefore comes from e.NewValue, while the other items are read with GetItemChecked.
    ''' </summary>
    Private Sub chklistFilter_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chklistFilter.ItemCheck
        Dim filteredRows = dtAllBookings.AsEnumerable()

        Dim elg As New List(Of String)
        ' And binds tighter than Or, so each line reads (another item, and it is checked) or (this
        ' item, and it is becoming checked). Positions map to statuses: 0 empty, 1 booked, 2
        ' incomplete, 3 complete. Example: with item 1 already checked and item 3 being checked,
        ' elg becomes booked and complete.
        If e.Index <> 0 And chklistFilter.GetItemChecked(0) Or e.Index = 0 And e.NewValue = CheckState.Checked Then elg.Add("")
        If e.Index <> 1 And chklistFilter.GetItemChecked(1) Or e.Index = 1 And e.NewValue = CheckState.Checked Then elg.Add("booked")
        If e.Index <> 2 And chklistFilter.GetItemChecked(2) Or e.Index = 2 And e.NewValue = CheckState.Checked Then elg.Add("incomplete")
        If e.Index <> 3 And chklistFilter.GetItemChecked(3) Or e.Index = 3 And e.NewValue = CheckState.Checked Then elg.Add("complete")

        ' An empty list means nothing is checked, and every row passes. A DBNull status
        ' interpolates to an empty string, so such rows match only item 0.
        filteredRows = filteredRows.Where(Function(row)
                                              Dim bookedStatus = $"{row("KioskBookingStatus")}"
                                              Return (elg.Count = 0 OrElse (elg.Contains(bookedStatus)))
                                          End Function)

        ' Clone copies only the schema, and ImportRow copies each matching row, leaving
        ' dtAllBookings untouched.
        Dim filteredDatatable = dtAllBookings.Clone()
        For Each row In filteredRows
            filteredDatatable.ImportRow(row)
        Next

        gridBookings.DataSource = filteredDatatable

    End Sub
    Private Sub gridBookings_SelectionChanged(sender As Object, e As EventArgs) Handles gridBookings.SelectionChanged
        ' Counting enumerates GetSelectedRows, so only record rows count. Upload and delete are
        ' enabled only while at least one record row is selected.
        uiDispatcher.Invoke(Sub()
                                Dim selectedBookingsCount = GetSelectedRows().Count
                                If selectedBookingsCount > 0 Then
                                    lblItemsSelected.Text = $"{selectedBookingsCount} booking(s) selected"
                                    btnUpload.Enabled = True
                                    btnDeleteBookings.Enabled = True
                                Else
                                    lblItemsSelected.Text = ""
                                    btnUpload.Enabled = False
                                    btnDeleteBookings.Enabled = False
                                End If
                            End Sub)
    End Sub

    ''' <summary>
    ''' As a field initializer, the interpolation reads TransactionTable and TransactionGuidColumn
    ''' once, when the form is constructed. The doubled braces leave a literal {0} for
    ''' RefreshBookings to fill with an extra And condition. ChildrenContacts packs the guardian,
    ''' the partner and three emergency contacts into '@'-separated slots, each holding name, phone
    ''' and mobile joined by '|'. A slot becomes NULL when its visibility flag is 0 or its name is
    ''' empty. Rows with a null or empty transaction guid are excluded because GuidId becomes the Id
    ''' that is sent.
    ''' </summary>
    Private SELECT_BOOKINGS_QUERY As String = $"Select t.YearWeek, t.TransDate as [Date], Weekday(t.TransDate) as [Weekday], t.SessionType, t.KioskAttendanceStatus, t.KioskBookingStatus
	                                              ,t.SignedTimeIn, t.SignedTimeOut
	                                              ,s.SessionsGuid, s.Name as SessionName, Format(s.Start, 'HH:MM') as SessionStartTime , Format(s.Finish, 'HH:MM') as SessionFinishTime
	                                              ,s.ClassGuid, cl.Name as ClassName, cl.Comments as ClassTeachers
	                                              ,t.ChildGuid, c.FirstName as ChildFirstname, c.Surname as ChildSurname, Switch(c.Gender = 'M', 'boy', c.Gender = 'F', 'girl') As ChildGender, c.Surname + ', ' + c.FirstName as ChildName
	                                              ,(f.GuardiansFirstName & ' ' & f.GuardiansSurname  & '|' & f.GuardiansHomePhone & '|' & f.GuardiansMobilePhone)
                                                                                & '@' & IIf(f.IsPartnerContactKioskVisible = 0 Or f.PartnersFirstName Is NULL Or LEN(f.PartnersFirstName) = 0, NULL, (f.PartnersFirstName & ' ' & f.PartnersSurname & '|' & f.PartnersHomePhone & '|' & f.PartnersMobilePhone))
	                                                                            & '@' & IIf(f.IsEmergencyContact1KioskVisible = 0 Or f.EmergenceyContact1 Is NULL Or LEN(f.EmergenceyContact1) = 0, NULL, (f.EmergenceyContact1 & '|' & f.EmergenceyPhone1 & '|' & f.EmergenceyMobile1))
	                                                                            & '@' & IIf(f.IsEmergencyContact2KioskVisible = 0 Or f.EmergenceyContact2 Is NULL Or LEN(f.EmergenceyContact2) = 0, NULL, (f.EmergenceyContact2 & '|' & f.EmergenceyPhone2 & '|' & f.EmergenceyMobile2))
	                                                                            & '@' & IIf(f.IsEmergencyContact3KioskVisible = 0 Or f.EmergenceyContact3 Is NULL Or LEN(f.EmergenceyContact3) = 0, NULL, (f.EmergenceyContact3 & '|' & f.EmergenceyPhone3 & '|' & f.EmergenceyMobile3)) As ChildrenContacts
	                                              ,t.{TransactionGuidColumn} as GuidId, t.CentreGuid
                                            From (((({TransactionTable} as t
                                            Inner Join Children as c On c.ChildrenGuid = t.ChildGuid)
                                            Inner Join Sessions as s On s.SessionsGuid = t.EntryGuid)
                                            Inner Join Classifications as cl On cl.ClassificationsGUID = s.ClassGuid)
                                            Inner Join Families as f On f.FamilyGuid = c.FamilyGuid)
                                            Where 
                                                t.EntryType = 2
                                            And c.Visible = -1
                                            And IIf(t.{TransactionGuidColumn} is null, 0, len(t.{TransactionGuidColumn})) > 0
                                            And s.ExcludeFromKiosk = false
                                            {{0}}
                                            Order By t.YearWeek, c.Surname, c.Firstname, t.TransDate"

    ''' <summary>
    ''' Called on a worker thread from Load and on the UI thread from btnSearch. The where clause is
    ''' built through uiDispatcher because the year-week getters read the text boxes and may rewrite
    ''' them. The query runs on the calling thread, and the grid is rebound through the dispatcher.
    ''' </summary>
    Private Sub RefreshBookings()
        Dim selectWhereClausure As String = uiDispatcher.Invoke(Of String)(Function() BuildSelectWhereClausure())
        Dim query As String = Nothing
        ' Both getters substitute the limits for empty text, so once Load has set non-empty limits
        ' the clause has content. The empty branch leaves {0} blank.
        If Not String.IsNullOrEmpty(selectWhereClausure) Then
            query = String.Format(SELECT_BOOKINGS_QUERY, $" And {selectWhereClausure}")
        Else
            query = String.Format(SELECT_BOOKINGS_QUERY, "")
        End If

        dtAllBookings = Vars.gblDBConnector.GetDataTable(query)

        uiDispatcher.Invoke(Sub()
                                gridBookings.DataSource = dtAllBookings
                            End Sub)
    End Sub

    ''' <summary>
    ''' Each getter may be called twice in one branch and can write its limit back into the text box
    ''' each time. The between form includes both ends.
    ''' </summary>
    Public Function BuildSelectWhereClausure() As String
        Dim selectWhereClausure As String = Nothing
        If Not String.IsNullOrEmpty(GetBeginYearWeek()) AndAlso Not String.IsNullOrEmpty(GetEndYearWeek()) Then
            selectWhereClausure = $"t.YearWeek between '{GetBeginYearWeek()}' And '{GetEndYearWeek()}'"
        ElseIf Not String.IsNullOrEmpty(GetBeginYearWeek()) Then
            selectWhereClausure = $"t.YearWeek >= '{GetBeginYearWeek()}'"
        ElseIf Not String.IsNullOrEmpty(GetEndYearWeek()) Then
            selectWhereClausure = $"t.YearWeek <= '{GetEndYearWeek()}'"
        End If

        Return selectWhereClausure

    End Function

    ''' <summary>
    ''' Spaces are stripped first, so "25 01" becomes "2501". Text that compares as a string below
    ''' MIN_YEAR_WEEK is raised to it and written back to the box. Values above MAX_YEAR_WEEK are
    ''' left as they are here.
    ''' </summary>
    Public Function GetBeginYearWeek() As String
        Dim beginYearWeek = txtStartYearWeek.Text.Replace(" ", "")
        If String.IsNullOrEmpty(beginYearWeek) OrElse beginYearWeek < MIN_YEAR_WEEK Then
            beginYearWeek = MIN_YEAR_WEEK
            txtStartYearWeek.Text = beginYearWeek
        End If
        Return beginYearWeek
    End Function

    ''' <summary>
    ''' Empty text, or text that compares as a string above MAX_YEAR_WEEK, is replaced by
    ''' MAX_YEAR_WEEK and shown in the box.
    ''' </summary>
    Public Function GetEndYearWeek() As String
        Dim endYearWeek = txtEndYearWeek.Text.Replace(" ", "")
        If String.IsNullOrEmpty(endYearWeek) OrElse endYearWeek > MAX_YEAR_WEEK Then
            endYearWeek = MAX_YEAR_WEEK
            txtEndYearWeek.Text = MAX_YEAR_WEEK
        End If

        Return endYearWeek
    End Function

    Private Async Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        ' Materialized with ToList on the UI thread, so the grid is read before the work moves off
        ' it. The count in the prompt comes from this list.
        Dim selectedRowsToUpload = GetSelectedRows().ToList()

        If MessageBox.Show($"{selectedRowsToUpload.Count} bookings will be uploaded to Kiosk Server.{Environment.NewLine}{Environment.NewLine}Do you with to continue?", "Confirmation",
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Return
        End If

        Try
            BeginLongTask()
            ' The DataRowView cast is lazy and happens when StartUploadBookings enumerates the
            ' rows on the worker thread. Exceptions from the upload surface through Await into the
            ' Catch, and Finally re-enables the form either way.
            Await Task.Run(Function() StartUploadBookings(selectedRowsToUpload.Select(Function(t) DirectCast(t.DataRow, DataRowView))))
        Catch ex As Exception
            MessageBox.Show($"Fail to upload the bookings. {ex.Message}", "Something wrong happends", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FinishLongTask()
        End Try

    End Sub

    ''' <summary>
    ''' Shared by insert and delete, so both send the same columns. Every column is text except
    ''' Date. ChildProfileImage, ParentComments and TeacherComments are never filled in this form
    ''' and stay DBNull.
    ''' </summary>
    Private Function GetUploadDataTableTemplate() As DataTable
        Dim uploadDatatable As New DataTable
        Dim dataColumns = uploadDatatable.Columns
        dataColumns.Add("Id")
        dataColumns.Add("YearWeek")
        dataColumns.Add("Date", GetType(DateTime))
        dataColumns.Add("CentreId")
        dataColumns.Add("ChangeType")
        dataColumns.Add("ClassId")
        dataColumns.Add("ClassName")
        dataColumns.Add("ClassTeachers")
        dataColumns.Add("SessionId")
        dataColumns.Add("SessionFinishTime")
        dataColumns.Add("SessionStartTime")
        dataColumns.Add("SessionName")
        dataColumns.Add("ChildId")
        dataColumns.Add("ChildFirstname")
        dataColumns.Add("ChildrenContacts")
        dataColumns.Add("ChildGender")
        dataColumns.Add("ChildSurname")
        dataColumns.Add("ChildProfileImage")
        dataColumns.Add("ParentComments")
        dataColumns.Add("TeacherComments")
        Return uploadDatatable
    End Function
    ''' <summary>
    ''' Maps query aliases to upload names, for example GuidId to Id and CentreGuid to CentreId, and
    ''' marks every row as Insert. Reading an alias the query lacks throws, so these names must stay
    ''' in step with SELECT_BOOKINGS_QUERY.
    ''' </summary>
    Private Function ParseRowsToUploadDataTable(rows As IEnumerable(Of DataRowView)) As DataTable
        Dim uploadDatatable = GetUploadDataTableTemplate()

        For Each rowView In rows
            Dim dataRow = uploadDatatable.NewRow()
            dataRow("Id") = rowView("GuidId")
            dataRow("YearWeek") = rowView("YearWeek")
            dataRow("Date") = rowView("Date")
            dataRow("CentreId") = rowView("CentreGuid")
            dataRow("ChangeType") = "Insert"
            dataRow("ClassId") = rowView("ClassGuid")
            dataRow("ClassName") = rowView("ClassName")
            dataRow("ClassTeachers") = rowView("ClassTeachers")
            dataRow("SessionId") = rowView("SessionsGuid")
            dataRow("SessionFinishTime") = rowView("SessionFinishTime")
            dataRow("SessionStartTime") = rowView("SessionStartTime")
            dataRow("SessionName") = rowView("SessionName")
            dataRow("ChildId") = rowView("ChildGuid")
            dataRow("ChildFirstname") = rowView("ChildFirstname")
            dataRow("ChildrenContacts") = rowView("ChildrenContacts")
            dataRow("ChildGender") = rowView("ChildGender")
            dataRow("ChildSurname") = rowView("ChildSurname")
            uploadDatatable.Rows.Add(dataRow)
        Next

        Return uploadDatatable
    End Function

    ''' <summary>
    ''' Invoke blocks the calling worker until the label is set.
    ''' </summary>
    Private Sub UpdadeStatus(text As String)
        uiDispatcher.Invoke(Sub()
                                lblStatus.Text = text
                            End Sub)
    End Sub

    ''' <summary>
    ''' Disables the input panels and the grid so the selection and filters cannot change while the
    ''' task runs. DoEvents lets the disabled state and the wait cursor paint before the work
    ''' starts.
    ''' </summary>
    Public Sub BeginLongTask()
        Panel1.Enabled = False
        Panel2.Enabled = False
        gridBookings.Enabled = False
        Me.UseWaitCursor = True
        Application.DoEvents()
    End Sub

    Public Sub FinishLongTask()
        Panel1.Enabled = True
        Panel2.Enabled = True
        gridBookings.Enabled = True
        Me.UseWaitCursor = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs inside Task.Run. The hash is computed from the same table that is sent. In training
    ''' mode the JSON reply is checked for errors. Otherwise success is reported from
    ''' entitiesReceived and uploadId, without looking for per-entity errors.
    ''' </summary>
    Public Async Function StartUploadBookings(rows As IEnumerable(Of DataRowView)) As Task

        UpdadeStatus("Preparing the data...")
        Dim uploadDataTable = ParseRowsToUploadDataTable(rows)

        ' The token is fetched only when none is cached, so later uploads and deletes reuse it.
        If String.IsNullOrEmpty(authToken) Then
            UpdadeStatus("Authenticating...")
            authToken = Await adminClient.KioskAuthenticate()
        End If

        If trainingModeActivated Then
            UpdadeStatus("Start upload to training server.")
            Dim uploadResponse = Await adminClient.UploadBookings(authToken, uploadDataTable, KioskUtils.GenerateHash(uploadDataTable))
            ' Recursive descent matches any object anywhere in the reply whose hasError is true.
            ' Each match must carry changeType and errorMessage to build its message line.
            Dim errors = uploadResponse.SelectTokens("$..[?(@.hasError==true)]")
            If errors.Count > 0 Then
                Dim loggedErrorMessage As New List(Of String)
                For Each child As JToken In errors
                    loggedErrorMessage.Add($" - Fail to {child("changeType").ToString()} with the message {child("errorMessage").ToString()}")
                Next
                MessageBox.Show($"Some bookings fail to be uploaded.{Environment.NewLine}{String.Join(Environment.NewLine, loggedErrorMessage)}",
                                        "Bookings Uploaded", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.UpdadeStatus("Upload bookings fail.")
            Else
                Me.UpdadeStatus("Bookings uploaded successfully.")
                MessageBox.Show($"The bookings were uploaded successfully.",
                              "Bookings Uploaded", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            UpdadeStatus("Start upload to kiosk server.")
            Dim uploadResponse = Await adminClient.UploadBookings(authToken, uploadDataTable, KioskUtils.GenerateHash(uploadDataTable))
            Me.UpdadeStatus("Bookings uploaded successfully.")
            MessageBox.Show($"The bookings were uploaded successfully and they will be processed soon.{Environment.NewLine}{Environment.NewLine} - Entities Uploaded: {uploadResponse("entitiesReceived")}{Environment.NewLine} - Upload Id: {uploadResponse("uploadId")}",
                                    "Bookings Uploaded", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Function

    Private Async Sub btnDeleteBookings_Click(sender As Object, e As EventArgs) Handles btnDeleteBookings.Click
        ' Same flow as upload; only the ChangeType of the rows differs, and StartDeleteBookings
        ' sets it.
        Dim selectedRowsToDelete = GetSelectedRows().ToList()
        If MessageBox.Show($"{selectedRowsToDelete.Count} bookings will be deleted to Kiosk Server. The booking will be not deleted if it has sign in or sign out.{Environment.NewLine}{Environment.NewLine}Do you with to continue?", "Confirmation",
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then
            Return
        End If

        Try
            BeginLongTask()
            Await Task.Run(Function() StartDeleteBookings(selectedRowsToDelete.Select(Function(t) DirectCast(t.DataRow, DataRowView))))
        Catch ex As Exception
            MessageBox.Show($"Fail to delete the bookings. {ex.Message}", "Something wrong happends", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FinishLongTask()
        End Try
    End Sub

    ''' <summary>
    ''' Delete rows fill only Id, CentreId and ChangeType, and the rest of the template stays
    ''' DBNull. Authentication and sending work as in StartUploadBookings, but the error lines name
    ''' entityId instead of changeType.
    ''' </summary>
    Public Async Function StartDeleteBookings(rows As IEnumerable(Of DataRowView)) As Task

        UpdadeStatus("Preparing the data...")
        Dim uploadDataTable = GetUploadDataTableTemplate()
        For Each rowView In rows
            Dim dataRow = uploadDataTable.NewRow()
            dataRow("Id") = rowView("GuidId")
            dataRow("CentreId") = rowView("CentreGuid")
            dataRow("ChangeType") = "Delete"
            uploadDataTable.Rows.Add(dataRow)
        Next

        If String.IsNullOrEmpty(authToken) Then
            UpdadeStatus("Authenticating...")
            authToken = Await adminClient.KioskAuthenticate()
        End If

        If trainingModeActivated Then
            UpdadeStatus("Start upload to training server.")
            Dim uploadResponse = Await adminClient.UploadBookings(authToken, uploadDataTable, KioskUtils.GenerateHash(uploadDataTable))
            Dim errors = uploadResponse.SelectTokens("$..[?(@.hasError==true)]")
            If errors.Count > 0 Then
                Dim loggedErrorMessage As New List(Of String)
                For Each child As JToken In errors
                    loggedErrorMessage.Add($" - Entity {child("entityId")}, {child("errorMessage").ToString()}")
                Next
                MessageBox.Show($"Some bookings fail to be uploaded.{Environment.NewLine}{String.Join(Environment.NewLine, loggedErrorMessage)}",
                                        "Bookings Uploaded", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.UpdadeStatus("Upload bookings fail.")
            Else
                Me.UpdadeStatus("Bookings uploaded successfully.")
                MessageBox.Show($"The bookings were uploaded successfully.",
                              "Bookings Uploaded", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            UpdadeStatus("Start upload to kiosk server.")
            Dim uploadResponse = Await adminClient.UploadBookings(authToken, uploadDataTable, KioskUtils.GenerateHash(uploadDataTable))
            Me.UpdadeStatus("Bookings uploaded successfully.")
            MessageBox.Show($"The bookings were uploaded successfully and they will be processed soon.{Environment.NewLine}{Environment.NewLine} - Entities Uploaded: {uploadResponse("entitiesReceived")}{Environment.NewLine} - Upload Id: {uploadResponse("uploadId")}",
                                    "Bookings Uploaded", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Function

    ''' <summary>
    ''' Lazy iterator over the grid's selection that yields only record rows, skipping group and
    ''' other non-data rows. Each enumeration by a caller reads the grid again.
    ''' </summary>
    Private Iterator Function GetSelectedRows() As IEnumerable(Of GridEXRow)
        For Each selectedItem As GridEXSelectedItem In gridBookings.SelectedItems
            If selectedItem.RowType <> RowType.Record Then Continue For
            Yield selectedItem.GetRow()
        Next
    End Function

End Class
