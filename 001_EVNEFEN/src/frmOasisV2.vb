' Builds a week's session bookings from the local Access SQL database for the classes and weekdays
' chosen on the form, and either sends them to the Oasis service or saves them as a JSON file. The
' upload button and the export link both validate the inputs and then call RetrieveAttendances.
' That method queries the transaction table, groups the rows into children, classes, sessions and
' bookings, and has AddDeletedRecords append server bookings that are no longer present locally.
' The upload runs on a thread-pool task, so the worker path reads and changes controls through
' uiDispatcher, which Load captures and so must run first. PrepareData separately merges server
' attendance into a bookings table that the caller supplies.
Imports System.Data.OleDb
Imports KindyManager.Services.v1.Services.Commands
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Windows.Threading
Imports KindyManager.Services.LoggerService

Public Class frmOasisV2
    ''' <summary>
    ''' Holds the classifications table loaded in Load under the name Class; the class list box is
    ''' bound to this same table.
    ''' </summary>
    Private ds As New DataSet
    Private strFileLocation As String = ""
    Private strFileName As String = ""

    ''' <summary>
    ''' Dispatcher of the UI thread, captured in Load; code on the upload task calls Invoke on it to
    ''' read and change controls, and it stays Nothing until Load runs.
    ''' </summary>
    Private uiDispatcher As Dispatcher
    ''' <summary>
    ''' Set by AddDeletedRecords to whether Oasis returned any attendance for the week, and reset to
    ''' False at the start of each upload.
    ''' </summary>
    Private OasisServerHaveBookings As Boolean = False

    ''' <summary>
    ''' One client instance is shared by the upload call, the sync call and the weekly-attendance
    ''' fetch.
    ''' </summary>
    Dim oasisClient As New OasisApiClient

    Private Sub frmOasisV2_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' This must be captured here, on the UI thread, because the status updates and control
        ' reads made from the upload task depend on it.
        uiDispatcher = Dispatcher.CurrentDispatcher

        Dim dtToday As DateTime = Today

        ' Setting this text fires txtStartYW_TextChanged, which fills the weekday checklist for
        ' the current week.
        txtStartYW.Text = clsYearWeekDates.GetYWFromDate(dtToday)
        lblStartDate.Text = GetMondayDateFromYW(txtStartYW.Text)

        ' Only classifications of the class type are listed, sorted by name; PrepareData and
        ' RetrieveAttendances later read Name and ClassificationsGuid from the selected rows.
        Dim dtbClasses As DataTable = gblDBConnector.GetDataTable("Select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name")
        dtbClasses.TableName = "Class"
        ds.Tables.Add(dtbClasses)
        lbClasses.DataSource = dtbClasses
        lbClasses.DisplayMember = "Name"
        lblProcessing.Visible = False
        pgbExportProgressBar.Visible = False


        Me.RunOnLoaded(AddressOf CheckOasisDigitalKey)

    End Sub

    ''' <summary>
    ''' The key is sent as the key field of every payload built by RetrieveAttendances, so when none
    ''' is set the user is told where to enter it and the form closes.
    ''' </summary>
    Private Sub CheckOasisDigitalKey()
        If String.IsNullOrEmpty(clsCentreDetails.OasisDigitalKey) Then
            Dim message As String =
                "The digital key to connect with Oasis Server is missing." & Environment.NewLine & Environment.NewLine &
                "Please go to Settings > Centre Details > Integration and fill up the field Oasis Digital Key with your key."
            MessageBox.Show(Me, message, "Something is missing...", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End If
    End Sub

    Private Sub txtStartYW_TextChanged(sender As Object, e As EventArgs) Handles txtStartYW.TextChanged
        If Not clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
            ' The message is held back while the user is typing in the box, so a partial entry
            ' only clears the date label; the checklist keeps its previous days.
            If Not txtStartYW.Focused Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
            End If
            lblStartDate.Text = ""
            Return
        End If


        lblStartDate.Text = DateAdd(DateInterval.Day, 0, DateCheck(GetMondayDateFromYW(txtStartYW.Text)))

        ' The checklist is rebuilt for every valid week, so its items always belong to the week
        ' shown.
        chkDates.Items.Clear()

        Dim monday As Date = GetMondayDateFromYW(txtStartYW.Text)
        For x As Integer = 0 To 4
            Dim d = monday.AddDays(x)
            ' Only Monday to Friday are added, each already checked; Item keeps the Date that
            ' RetrieveAttendances turns into an Access date literal.
            chkDates.Items.Add(New CheckBoxViewItem() With {.Item = d, .Text = d.ToString("dddd (dd/MM)")}, True)
        Next
    End Sub

    ''' <summary>
    ''' Dispatcher.Invoke runs the change inline when already on the UI thread and otherwise blocks
    ''' the worker until the label is updated, so both the export link and the upload task can call
    ''' this.
    ''' </summary>
    Private Sub UpdateStatus(text As String)
        uiDispatcher.Invoke(Sub() lblProcessingStatus.Text = text)
    End Sub

    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        For iIndex As Integer = 0 To lbClasses.Items.Count - 1
            If Not lbClasses.GetSelected(iIndex) Then lbClasses.SetSelected(iIndex, True)
        Next
    End Sub
    ''' <summary>
    '''     This function creates a datatable that follows the structure of the bookings file.
    ''' </summary>
    Private Function CreateBookingDataTableTemplate() As DataTable
        ' Columns are added by name only, so each one is typed String; they cover booked flags and
        ' references for all seven days, plus child, class, guardian, partner, emergency contact
        ' and combined BookingReferences fields.
        Dim bookingTemplate As New DataTable
        For Each columnName As String In
            {
                "ChildGUID", "ChildID", "FirstName", "LastName", "ChildsName", "ClassId", "ClassGUID", "ClassName",
                "YearWeek", "MondayBooked", "TuesdayBooked", "WednesdayBooked", "ThursdayBooked", "FridayBooked",
                "SaturdayBooked", "SundayBooked", "MondayReference", "TuesdayReference", "WednesdayReference",
                "ThursdayReference", "FridayReference", "SaturdayReference", "SundayReference",
                "GuardiansFirstName", "GuardiansSurname", "GuardiansEmail", "GuardiansHomePhone",
                "GuardiansMobilePhone", "PartnersFirstName", "PartnersSurname", "PartnersPhone1",
                "EmergenceyContact1Name", "EmergenceyContact1Phone1", "EmergenceyContact1Phone2",
                "EmergenceyContact2Name", "EmergenceyContact2Phone1", "EmergenceyContact2Phone2",
                "EmergenceyContact3Name", "EmergenceyContact3Phone1", "EmergenceyContact3Phone2",
                "BookingReferences"
            }
            bookingTemplate.Columns.Add(columnName)
        Next
        Return bookingTemplate
    End Function

    ''' <summary>
    ''' Adds placeholder rows to clientBookings for children whom the server reports in a selected
    ''' class but who have no local row in that class. A child with a row in another class gets a
    ''' copy of that row, so its family and contact values carry over. The child, class and week
    ''' fields are then overwritten from the server item, and Monday to Friday are blanked.
    ''' </summary>
    Public Sub PrepareData(clientBookings As DataTable, serverBookings As JArray)
        ' With no server attendance there is nothing to merge, so the table is left unchanged.
        If serverBookings.Count = 0 Then
            Return
        End If

        Dim bookings As EnumerableRowCollection(Of DataRow) = clientBookings.AsEnumerable()
        ' Both groupings are deferred LINQ queries, so each FirstOrDefault below re-reads
        ' clientBookings, and rows added for an earlier selected class are seen when later classes
        ' are processed.
        Dim bookingsByClass = bookings.GroupBy(Function(row) CStr(row("ClassName")))
        Dim attendanceByClass = serverBookings.GroupBy(Function(item) CStr(item("classroom")))

        For Each classRow As DataRowView In lbClasses.SelectedItems
            Dim className As String = classRow("Name")
            Dim classGuid As String = classRow("ClassificationsGuid")
            ' Classes are matched by name because the server items are grouped by their classroom
            ' text.
            Dim availableBookings = bookingsByClass.FirstOrDefault(Function(group) group.Key = className)
            Dim attendanceBooking = attendanceByClass.FirstOrDefault(Function(group) group.Key = className)
            If attendanceBooking Is Nothing Then
                Continue For
            End If

            ' A class that has server attendance but no local rows still goes on with an empty
            ' list, so all of its server items count as unmatched.
            Dim existingBookings = If(availableBookings Is Nothing, New List(Of DataRow), availableBookings.ToList())
            Dim groupedAbsents = attendanceBooking.ToList().
                Where(
                    Function(booking)
                        ' The match is a substring test on BookingReferences, so a reference
                        ' inside a longer combined value counts as existing.
                        Dim reference As String = String.Format("{0}", booking("software_reference"))

                        Return Not (existingBookings.Any(
                            Function(booking2) String.Format("{0}", booking2("BookingReferences")).Contains(reference)
                        ))
                    End Function
                ).
                GroupBy(Function(token) $"{token("child_guid")}@{token("classroom")}")

            For Each group In groupedAbsents
                Dim groupKey As String = group.Key

                ' The key pairs child GUID and classroom; no placeholder is made when any local
                ' row already has that child and class name, whatever its booked days.
                If Not bookings.Any(Function(row) String.Format("{0}@{1}", row("ChildGuid"), row("ClassName")) = groupKey) Then
                    Dim firstAttendance = group.First()
                    Dim reference = firstAttendance("software_reference").ToString()
                    Dim childGuid As String = firstAttendance("child_guid").ToString()

                    ' Any row for the same child, in any class, serves as the source of the copied
                    ' values.
                    Dim availableChildBooking = bookings.
                        FirstOrDefault(Function(row) row("ChildGuid") = childGuid)

                    If availableChildBooking Is Nothing Then
                        availableChildBooking = clientBookings.NewRow
                    Else
                        ' Values are copied into a fresh row because a DataRow cannot be added to
                        ' a table twice; cloning the ItemArray leaves the source row unchanged.
                        Dim tempArray = availableChildBooking.ItemArray.Clone()
                        availableChildBooking = clientBookings.NewRow()
                        availableChildBooking.ItemArray = tempArray
                    End If
                    ' The row is added before its fields are set, and the assignments below still
                    ' write into it because it is the same object now held by the table.
                    clientBookings.Rows.Add(availableChildBooking)

                    ' Assign the values
                    availableChildBooking("ChildGuid") = childGuid
                    ' Names such as ChildGuid and ClassGuid differ in case from ChildGUID and
                    ' ClassGUID in CreateBookingDataTableTemplate; DataRow lookups by name ignore
                    ' case when only one column matches.
                    availableChildBooking("ChildID") = firstAttendance("child_id")
                    availableChildBooking("ChildsName") = firstAttendance("full_name")
                    availableChildBooking("FirstName") = firstAttendance("first_name")
                    availableChildBooking("LastName") = firstAttendance("last_name")
                    availableChildBooking("ClassId") = firstAttendance("class_id")
                    availableChildBooking("ClassGuid") = classGuid
                    availableChildBooking("ClassName") = firstAttendance("classroom")
                    availableChildBooking("YearWeek") = firstAttendance("period_week_year")

                    ' The weekday flags are blanked, so the placeholder records the child and
                    ' class without any booked day.
                    availableChildBooking("MondayBooked") = " "
                    availableChildBooking("MondayReference") = ""
                    availableChildBooking("TuesdayBooked") = " "
                    availableChildBooking("TuesdayReference") = " "
                    availableChildBooking("WednesdayBooked") = " "
                    availableChildBooking("WednesdayReference") = " "
                    availableChildBooking("ThursdayBooked") = " "
                    availableChildBooking("ThursdayReference") = ""
                    availableChildBooking("FridayBooked") = " "
                    availableChildBooking("FridayReference") = ""

                    availableChildBooking("BookingReferences") = Nothing
                End If

            Next
        Next

    End Sub

    Public ReadOnly Property TransactionTable As String
        Get
            ' The week is read on the UI thread with spaces removed, and the centre's current week
            ' is used when the box is empty.
            Dim yw As String = uiDispatcher.Invoke(Of String)(Function() Me.txtStartYW?.Text.Replace(" ", ""))
            Dim CurrentWeek As String = clsCentreDetails.CentreYearWeek
            yw = If(String.IsNullOrEmpty(yw), CurrentWeek, yw)
            ' This is a text comparison, not a numeric one: "1826" selects Transactions while
            ' "1827" and later four-character values select AccountTransactions, and "19" counts
            ' as later than "1827".
            If yw < "1827" Then
                Return "Transactions"
            Else
                Return "AccountTransactions"
            End If
        End Get
    End Property
    ''' <summary>
    ''' Uses the same year-week test as TransactionTable, so the key column always belongs to the
    ''' chosen table.
    ''' </summary>
    Public ReadOnly Property TransactionGuidColumn As String
        Get
            Dim yw As String = uiDispatcher.Invoke(Of String)(Function() Me.txtStartYW?.Text.Replace(" ", ""))
            Dim CurrentWeek As String = clsCentreDetails.CentreYearWeek
            yw = If(String.IsNullOrEmpty(yw), CurrentWeek, yw)
            If yw < "1827" Then
                Return "TransactionsGuid"
            Else
                Return "AccountTransactionsGuid"
            End If
        End Get
    End Property


    ''' <summary>
    ''' Builds the payload: it reads the checked days, the week and the selected classes through the
    ''' dispatcher, queries the matching bookings, and adds server-only bookings marked deleted. The
    ''' child, class and session lists are deferred queries over rows already loaded, and they are
    ''' evaluated when JObject.FromObject serialises them.
    ''' </summary>
    Public Async Function RetrieveAttendances() As Task(Of JObject)
        ' Each checked day becomes an Access date literal, so two checked days give t.TransDate In
        ' (#yyyy-MM-dd#,#yyyy-MM-dd#); both callers refuse to run with no day checked.
        Dim sqlCriteriaDates = uiDispatcher.Invoke(Of String)(Function() String.Format(" t.TransDate In ({0})",
                                             String.Join(",",
                                                         chkDates.CheckedItems.OfType(Of CheckBoxViewItem)() _
                                                         .Select(Function(item) DirectCast(item.Item, Date).ToString("#yyyy-MM-dd#")))))
        ' Single quotes are doubled because the week is concatenated into the SQL as a quoted
        ' string.
        Dim yw As String = uiDispatcher.Invoke(Of String)(Function() txtStartYW.Text.Replace("'", "''"))

        ' Each selected class GUID is quoted and escaped, giving a list such as 'g1','g2', and the
        ' trailing comma is trimmed after the loop.
        Dim sAllIDs As String = ""
        For Each drv As DataRowView In uiDispatcher.Invoke(Of List(Of DataRowView))(Function() lbClasses.SelectedItems.Cast(Of DataRowView)().ToList())
            sAllIDs &= String.Format("'{0}'", $"{drv("ClassificationsGuid")}".Replace("'", "''")) & ","
        Next
        sAllIDs = sAllIDs.TrimEnd(",")
        Dim _sqlcriteria As String = ""
        _sqlcriteria &= " Sessions.ClassGuid in (" & sAllIDs & ")"

        ' Returns EntryType 2 rows for the chosen week, selected classes and checked days, limited
        ' to children whose Visible is -1 (Access True), sessions not excluded from the kiosk, and
        ' transactions with a non-empty GUID. TransactionTable and TransactionGuidColumn each read
        ' the text box through the dispatcher again every time they are used.
        Dim _sql =
            String.Format(" Select t.{0} as GuidId, t.YearWeek, t.EntryType, t.EntryGuid as EntryID, t.TransDate, t.FeeGenerated, t.SessionType, t.Absent as IsChildAbsent ",
                          TransactionGuidColumn) &
            " ,Classifications.Name As ClassName, Classifications.ID As ClassID, Classifications.ClassificationsGUID as ClassGuid, Classifications.Comments As ClassMessage,  Children.Surname, Children.FirstName, Surname & '  ' & Firstname AS ChildsFullName, Children.ID AS ChildID, Children.ChildrenGUID AS ChildGUID, Families.GuardiansFirstName, Families.GuardiansSurname, Families.EMail, Families.GuardiansHomePhone, Families.GuardiansMobilePhone,  Families.PartnersFirstName,  Families.PartnersSurname,   Families.PartnersHomePhone,  Families.PartnersMobilePhone,   Families.EmergenceyContact1, Families.EmergenceyPhone1, Families.EmergenceyMobile1,   Families.EmergenceyContact2, Families.EmergenceyPhone2, Families.EmergenceyMobile2,   Families.EmergenceyContact3, Families.EmergenceyPhone3, Families.EmergenceyMobile3,   Sessions.SessionsGuid as SessionID, Sessions.Name as SessionName " &
            String.Format(" FROM(Children INNER JOIN (({0} as t INNER JOIN Sessions On t.EntryGuid = Sessions.SessionsGuid) INNER JOIN Classifications On Sessions.ClassGuid = Classifications.ClassificationsGuid) On Children.ChildrenGuid = t.ChildGuid) INNER JOIN Families On Children.FamilyGuid = Families.FamilyGuid ",
                          TransactionTable) &
            " WHERE t.EntryType = 2 And t.YearWeek = '" & yw & "' " _
            & " and " & _sqlcriteria _
            & " and Children.Visible = -1 " _
            & String.Format(" And Sessions.ExcludeFromKiosk = False And IIf(t.{0} is null, 0, len(t.{1})) > 0 ",
                            TransactionGuidColumn, TransactionGuidColumn) _
            & String.Format(" And {0} ", sqlCriteriaDates) _
            & " ORDER BY Classifications.Name, Children.Surname, Children.FirstName "

        UpdateStatus("Fetching the bookings")
        Dim transactions = gblDBConnector.GetDataTable(_sql).AsEnumerable()
        UpdateStatus("Preparing bookings to be uploaded.")

        ' There is one row per booked session day, so grouping by ChildGUID and taking the first
        ' row gives one child entry with that row's family and emergency contact values.
        Dim children = transactions.GroupBy(Function(row) $"{row("ChildGUID")}").
            Select(Function(lst) lst.First()).
            Select(Function(child) New With {
                           .id = child("ChildGuid"),
                           .firstName = child("FirstName"),
                           .lastName = child("Surname"),
                           .guardianFirstName = child("guardiansFirstname"),
                           .guardianLastName = child("guardiansSurname"),
                           .guardianHomePhone = child("guardiansHomephone"),
                           .guardianMobilePhone = child("guardiansMobilephone"),
                           .guardianEmail = child("Email"),
                           .partnerFirstName = child("partnersFirstName"),
                           .partnerLastName = child("partnersSurname"),
                           .emergencyContact1 = child("emergenceyContact1"),
                           .emergencyPhone1 = child("emergenceyPhone1"),
                           .emergencyMobile1 = child("emergenceyMobile1"),
                           .emergencyContact2 = child("emergenceyContact2"),
                           .emergencyPhone2 = child("emergenceyPhone2"),
                           .emergencyMobile2 = child("emergenceyMobile2"),
                           .emergencyContact3 = child("emergenceyContact3"),
                           .emergencyPhone3 = child("emergenceyPhone3"),
                           .emergencyMobile3 = child("emergenceyMobile3")
                       })

        ' Classes are deduplicated the same way by ClassGuid, keeping the first row's ID and name.
        Dim classes = transactions.GroupBy(Function(row) $"{row("ClassGuid")}").
        Select(Function(rows)
                   Dim row = rows.First()
                   Return New With {.id = row("ClassID"), .classGuid = row("ClassGuid"), .name = row("ClassName")}
               End Function)

        ' Sessions are deduplicated by SessionID; classId holds the class GUID, not the numeric
        ' class ID.
        Dim sessions = transactions.GroupBy(Function(row) $"{row("SessionID")}").
            Select(Function(lst) lst.First()).
            Select(
                Function(row) New With {
                    .id = row("SessionID"),
                    .name = row("SessionName"),
                    .classId = row("ClassGuid")
                })

        ' Every row becomes one booking, and ToList makes the list concrete so that
        ' AddDeletedRecords can append to it.
        Dim bookings = transactions.Select(AddressOf OasisBookingEntity.FromDataRow).ToList()

        UpdateStatus("Checking for deleted bookings.")
        ' Runs before serialisation, so the appended deleted bookings are included in the payload.
        Await AddDeletedRecords(bookings)

        Return JObject.FromObject(New With {
            .[key] = clsCentreDetails.OasisDigitalKey,
            .bookings = bookings,
            .sessions = sessions,
            .children = children,
            .classes = classes
        })

    End Function


    ''' <summary>
    ''' An Async Sub handler: it checks the inputs, locks the export controls, runs the upload on
    ''' the thread pool and always restores the controls. Exceptions are caught here because an
    ''' Async Sub has no caller to pass them to.
    ''' </summary>
    Public Async Sub butNewExport_Click(sender As Object, e As EventArgs) Handles butNewExport.Click
        ' An invalid week returns silently; invalid weeks are reported by the text-changed
        ' handler.
        If Not clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
            Return
        End If

        If lbClasses.SelectedItems.Count = 0 Then
            MessageBox.Show("Select at least one class.")
            Return
        End If
        If chkDates.CheckedItems.Count = 0 Then
            MessageBox.Show("Select at least one day to upload.")
            Return
        End If

        uiDispatcher.Invoke(Sub()
                                tabControlExport.Enabled = False
                                butNewExport.Enabled = False
                                lblProcessing.Visible = True
                                pgbExportProgressBar.Visible = True
                                pgbExportProgressBar.Style = ProgressBarStyle.Marquee
                                pgbExportProgressBar.MarqueeAnimationSpeed = 1
                            End Sub)
        Dim result As Boolean = False
        Try
            OasisServerHaveBookings = False

            ' Task.Run unwraps the Task returned by UploadAttendances, so this Await finishes only
            ' after the server call completes, and its exceptions reach the Catch.
            Await Task.Run(AddressOf UploadAttendances)
            result = True

        Catch ex As Exception
            UpdateStatus("Fail to send the bookings")
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            ' Runs on both success and failure, so the bar is shown full and the controls are
            ' re-enabled either way; lblProcessing stays visible.
            uiDispatcher.Invoke(Sub()

                                    pgbExportProgressBar.Style = ProgressBarStyle.Blocks
                                    pgbExportProgressBar.Maximum = 1
                                    pgbExportProgressBar.Value = 1
                                    butNewExport.Enabled = True
                                    tabControlExport.Enabled = True
                                End Sub)
        End Try
        ' The success message appears only after the controls are restored and only when no
        ' exception occurred.
        If result Then
            MessageBox.Show("Data Submitted")

        End If
    End Sub

    ''' <summary>
    ''' Sends the payload to one of two Oasis endpoints, depending on whether the chosen week is the
    ''' current one.
    ''' </summary>
    Public Async Function UploadAttendances() As Task
        Dim jAttendances As JObject = Await RetrieveAttendances()

        UpdateStatus("Uploading bookings to Oasis...")
        Dim currentYearWeek As String = clsYearWeekDates.GetYWFromDate(Date.Now)
        Dim result As String

        ' The comparison uses the raw box text, so any other week, earlier or later, goes to
        ' UploadNextWeekAttendanceV2, and only the exact current week is synced.
        If uiDispatcher.Invoke(Of String)(Function() txtStartYW.Text) <> currentYearWeek Then
            UpdateStatus("Uploading the bookings")
            result = Await oasisClient.UploadNextWeekAttendanceV2(jAttendances)
        Else
            UpdateStatus("Updating the bookings")
            result = Await oasisClient.SyncCurrentWeekAttendanceV2(jAttendances)
        End If

        UpdateStatus($"Bookings sent: {result}")
    End Function

    ''' <summary>
    ''' Counts the rows whose transaction GUID equals id in the table chosen for the entered week,
    ''' and returns True only for a non-zero count; a DBNull scalar gives False.
    ''' </summary>
    Public Async Function TransactionsExists(id As String) As Task(Of Boolean)
        Using oConn As New OleDbConnection(gblDBConnector.GetConnectionString())
            Using cmd = oConn.CreateCommand()
                oConn.Open()
                ' Table and column names are interpolated because parameters cannot name them,
                ' while the id is passed as a positional OLE DB parameter whose @id name plays no
                ' part in matching.
                cmd.CommandText = $"Select Count(*) From {TransactionTable} Where {TransactionGuidColumn} = ?"
                cmd.Parameters.AddWithValue("@id", If(id, ""))
                Dim result = Await cmd.ExecuteScalarAsync()

                If result Is DBNull.Value Then
                    Return False
                ElseIf CInt(result) = 0 Then
                    Return False
                End If

                Return True
            End Using
        End Using


    End Function
    ''' <summary>
    ''' Fetches the week's attendance from Oasis and appends, marked deleted, each server booking
    ''' that has a reference, is not flagged new, is not among the local bookings and is no longer
    ''' in the transaction table. A server booking that still exists locally but fell outside the
    ''' selected classes or days is therefore not added.
    ''' </summary>
    Public Async Function AddDeletedRecords(localBookings As List(Of OasisBookingEntity)) As Task

        'Get a list of deleted bookings
        Dim weeklyAttendance As JArray = Await oasisClient.FetchWeeklyAttendance(uiDispatcher.Invoke(Of String)(Function() txtStartYW.Text))
        OasisServerHaveBookings = weeklyAttendance.Any()
        For Each item As JObject In weeklyAttendance
            ' The reference is lowercased before both the exact comparison with local ids and the
            ' database lookup.
            Dim tid As String = $"{item("software_reference")}".ToLower
            Dim isNewBooking As Boolean = BoolCheck($"{item("is_new")}")

            ' The database is queried only for references that pass these in-memory checks; each
            ' remaining one opens its own connection in TransactionsExists.
            If String.IsNullOrEmpty(tid) OrElse isNewBooking OrElse localBookings.Any(Function(tb) tb.id = tid) Then
                Continue For
            End If

            Dim existDatabase As Boolean = Await TransactionsExists(tid)

            If existDatabase = False Then
                Dim oasisBooking As OasisBookingEntity = OasisBookingEntity.FromOasisJsonObject(item)
                ' Marked deleted so that the payload tells it apart from the bookings read from
                ' the database; its other fields come from the server item.
                oasisBooking.deleted = True
                localBookings.Add(oasisBooking)
            End If

        Next

    End Function

    ''' <summary>
    ''' Saves the same payload as the upload to a JSON file instead of sending it; building it still
    ''' fetches the week's attendance from Oasis through AddDeletedRecords.
    ''' </summary>
    Private Async Sub lkExportJson_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkExportJson.LinkClicked
        lkExportJson.Enabled = False
        ' DoEvents lets the disabled link repaint before the checks and the dialog run.
        Application.DoEvents()

        ' Each early return re-enables the link, because it was disabled on entry.
        If Not clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) Then
            lkExportJson.Enabled = True
            Return
        End If

        If lbClasses.SelectedItems.Count = 0 Then
            MessageBox.Show("Select at least one class.")
            lkExportJson.Enabled = True
            Return
        End If
        If chkDates.CheckedItems.Count = 0 Then
            MessageBox.Show("Select at least one day to upload.")
            lkExportJson.Enabled = True
            Return
        End If

        Dim fileExport As New SaveFileDialog
        fileExport.AddExtension = True
        fileExport.Filter = "JSON file|*.json"
        fileExport.FileName = "oasis-attendances-export.json"

        If fileExport.ShowDialog = DialogResult.OK Then
            uiDispatcher.Invoke(Sub()
                                    Me.UseWaitCursor = True
                                    tabControlExport.Enabled = False
                                End Sub)

            Try
                ' Awaited on the UI thread rather than through Task.Run, so the dispatcher calls
                ' inside run inline, and the synchronous database query holds the UI while it
                ' runs.
                Dim jAttendances As JObject = Await RetrieveAttendances()
                UpdateStatus("Saving JSON file")
                ' JObject.ToString writes indented JSON, and an existing file at the chosen path
                ' is overwritten.
                IO.File.WriteAllText(fileExport.FileName, jAttendances.ToString())
                UpdateStatus($"Attendances exported to {fileExport.FileName}")

            Catch ex As Exception
                UpdateStatus("Fail to send the bookings")
                Me.ShowErrorMessage(ex, "Unsuccessful")
            Finally
                uiDispatcher.Invoke(Sub()
                                        Me.UseWaitCursor = False
                                        tabControlExport.Enabled = True
                                        lkExportJson.Enabled = True
                                    End Sub)
            End Try
        Else
            ' A cancelled dialog only re-enables the link.
            lkExportJson.Enabled = True
        End If
    End Sub

End Class
