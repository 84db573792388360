Imports System.Net.Http
Imports System.Reflection
Imports System.Threading

''' <summary>
''' The kiosk, backup, file cleanup, web site and database components jobs through their forms, on a
''' new database with one child booked; the kiosk against the Oasis stand-in, and the kiosk menu
''' against the admin stand-in, which refuses the kiosk.
''' </summary>
Public Class KioskFormsTests
    Implements IDisposable

    ''' <summary>
    ''' Year-week code of every seeded booking, and the week each form is pointed at.
    ''' </summary>
    Private Const Week As String = "2210"
    ''' <summary>
    ''' Monday of that week: the seeded booking's date, and the day the sign-in and sign-out times
    ''' are set on.
    ''' </summary>
    Private ReadOnly Monday As Date = clsYearWeekDates.GetMondayDateFromYW(Week)
    ''' <summary>
    ''' Text of every message box answered during the test, filled by AnswerMessages.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, so it keeps answering dialogs while
    ''' PerformClick or TestDatabase.Pump holds that thread in a message loop.
    ''' </summary>
    Private ReadOnly answerer As New Windows.Forms.Timer With {.Interval = 50}
    ''' <summary>
    ''' These Guids link the seeded family, child, session and booking, and the tests check results
    ''' against them.
    ''' </summary>
    Private ReadOnly familyGuid As String = Guid.NewGuid().ToString()
    Private ReadOnly childGuid As String = Guid.NewGuid().ToString()
    Private ReadOnly sessionGuid As String = Guid.NewGuid().ToString()
    Private ReadOnly bookingGuid As String = Guid.NewGuid().ToString()

    ''' <summary>
    ''' Each test starts from a new database holding one classification, one session in it, one
    ''' family, one child of that family and one booking of the child on the week's Monday, all
    ''' linked by Guid.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
        ' A fresh centre Guid for each test.
        clsCentreDetails.CentreGUID = Guid.NewGuid().ToString()
        Dim classGuid = Guid.NewGuid().ToString()
        Sql($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, TypeOfCare, Visible) Values ('{classGuid}', 'PRE', 'Preschool', {CInt(TypeOfClassification.ClassType)}, 0, True)")
        ' A 6-hour session from 08:00 to 14:00 at cost 60, flagged ExcludeFromKiosk.
        Sql($"Insert Into Sessions (SessionsGuid, ClassGuid, Name, Hours, Cost, Start, Finish, ExcludeFromKiosk, Visible) Values ('{sessionGuid}', '{classGuid}', 'Morning', 6, 60, #08:00:00#, #14:00:00#, True, True)")
        Sql($"Insert Into Families (FamilyGuid, GuardiansSurname, GuardiansFirstName, Visible) Values ('{familyGuid}', 'Ash', 'Ann', True)")
        Sql($"Insert Into Children (ChildrenGuid, FamilyGuid, Firstname, Surname, Visible) Values ('{childGuid}', '{familyGuid}', 'Bea', 'Ash', True)")
        ' The booking row: EntryType 2 against the session's Guid, dated Monday in an Access
        ' #yyyy-MM-dd# literal, not absent.
        Sql($"Insert Into AccountTransactions (AccountTransactionsGuid, ChildGuid, FamilyGuid, YearWeek, TransDate, EntryGuid, EntryType, SessionName, Absent) Values ('{bookingGuid}', '{childGuid}', '{familyGuid}', '{Week}', #{Monday:yyyy-MM-dd}#, '{sessionGuid}', 2, 'Morning', False)")
        ' Started last, once the data exists, so any dialog a form raises from here on is
        ' answered.
        AddHandler answerer.Tick, AddressOf AnswerMessages
        answerer.Start()
    End Sub

    ''' <summary>
    ''' The timer is stopped before forms are closed; OpenForms is copied with ToList because
    ''' closing a form changes that collection.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        answerer.Dispose()
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
    End Sub

    Private Shared Sub Sql(text As String)
        gblDBConnector.ExecuteNonQuery(text)
    End Sub

    ''' <summary>
    ''' Answers each message box OK and keeps its text.
    ''' </summary>
    Private Sub AnswerMessages(sender As Object, e As EventArgs)
        ' AddRange keeps the text of every box across ticks, so a test can assert on all of them.
        messages.AddRange(TestDatabase.AnswerMessageBoxes())
    End Sub

    ''' <summary>
    ''' Backs up to a new folder, deletes the children, then restores the zip and expects the child
    ''' back.
    ''' </summary>
    <Fact>
    Public Sub BackupWritesAZipThatRestoreTakesBack()
        ' A unique folder under the temp path, so runs never share a backup zip.
        Dim folder = Path.Combine(Path.GetTempPath(), "evnefen-backup-" & Guid.NewGuid().ToString("N"))
        Using backup As New frmBackup
            backup.Show()
            backup.txtBackupFolder.Text = folder
            backup.btnBackup.PerformClick()
        End Using
        ' Single requires the backup to have written exactly one zip.
        Dim zip = Directory.GetFiles(folder, "*.zip").Single()
        ' With Children emptied, the child read at the end can only come from the restore.
        Sql("Delete From Children")

        Using restore As New frmRestoreDatabase
            restore.Show()
            ' Waits until the restore form has enabled itself before its fields are set.
            TestDatabase.Pump(Function() restore.Enabled)
            ' The zip picked in the restore's Open File dialog.
            GetType(frmRestoreDatabase).GetField("selectedFilePath", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(restore, zip)
            GetType(frmRestoreDatabase).GetField("databaseFileName", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(restore, gblXMLDB.DatabaseName)
            ' PerformClick does nothing on a disabled button, so the restore button is enabled
            ' first.
            restore.btnRestoreDatabase.Enabled = True
            restore.btnRestoreDatabase.PerformClick()
            Assert.Equal("Database restored successfully.", restore.lblRestoreStatus.Text)
        End Using
        Assert.Equal("Bea", gblDBConnector.GetSQLValue("Select FirstName From Children"))
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Gives Transactions the columns of an older database and seeds two cases for the cleanup
    ''' routines to repair.
    ''' </summary>
    <Fact>
    Public Sub FileCleanupRoutinesRepairTheData()
        ' An older database's Transactions row known by its child's ID only, and a CCS payment line
        ' downloaded twice.
        For Each column In {"ChildID", "FamilyID", "EntryType"}
            ' Long columns added with default 0, so Transactions can hold a row known by its
            ' child's ID only.
            gblDBConnector.AddField(column, "Transactions", ColType.Long, False, 0, False, False, False)
        Next
        gblDBConnector.AddField("TransactionsGuid", "Transactions", ColType.Text, False, 50, False, False, False)
        Dim childId = gblDBConnector.GetSQLValue("Select ID From Children")
        ' This row has ChildID but no ChildGuid; the routine is expected to fill ChildGUID from
        ' the child's ID.
        Sql($"Insert Into Transactions (ChildID, EntryType, yearweek) Values ({childId}, 1, '{Week}')")
        ' The same payment line inserted twice, so the duplicate check has one row to remove.
        For i = 1 To 2
            Sql("Insert Into CCSPayments (ClearingDocumentNumber, DocumentNumber, LineItemNumber, EnrolmentId) Values ('C1', 'D1', '1', 'E1')")
        Next

        Using cleanup As New frmFileCleanup
            cleanup.Show()
            Dim routines = cleanup.UcDatabaseCleanupRoutines1
            routines.txtYearWeek.Text = Week
            routines.chkTransactionsGuids.Checked = True
            routines.chkCCSPayments.Checked = True
            routines.btnStart.PerformClick()
            ' Waiting also ends on any message, so an error box stops the wait rather than leaving
            ' it until "Finished".
            TestDatabase.Pump(Function() routines.lblStatus.Text = "Finished" OrElse messages.Any())
        End Using
        Assert.Empty(messages)
        ' ChildGUID now holds the seeded child's Guid, and one CCSPayments row is left of the two.
        Assert.Equal(childGuid, gblDBConnector.GetSQLValue("Select ChildGUID From Transactions"))
        Assert.Equal(1, CInt(gblDBConnector.GetSQLValue("Select Count(*) From CCSPayments")))
    End Sub

    ''' <summary>
    ''' The web page window and its browser control are expected to be visible once shown.
    ''' </summary>
    <Fact>
    Public Sub WebSiteWindowOpens()
        Using site As New frmWebPageHolder
            site.Show()
            Application.DoEvents()
            Assert.True(site.Visible)
            Assert.True(site.wbWebPage.Visible)
        End Using
    End Sub

    ''' <summary>
    ''' Runs the components build, then reads the database file through DAO to see the relation it
    ''' made.
    ''' </summary>
    <Fact>
    Public Sub BuildDatabaseComponentsMakesTheRelations()
        Using components As New frmCreateDBComponents
            components.Show()
            components.btnBuild.PerformClick()
            ' Every log line must end in "built.".
            Assert.All(components.lstLog.Items.Cast(Of String)(), Sub(line) Assert.EndsWith("built.", line))
        End Using
        ' Opened only after the form is disposed; the relation "FamiliesChildren" must have
        ' Children as its foreign table.
        Dim database = New Microsoft.Office.Interop.Access.Dao.DBEngineClass().Workspaces(0).OpenDatabase(gblXMLDB.DatabaseLocation)
        Assert.Equal("Children", database.Relations("FamiliesChildren").ForeignTable)
        database.Close()
    End Sub

    ''' <summary>
    ''' Runs the private start-up steps of the main form by reflection, in the same order, then
    ''' clicks the kiosk button.
    ''' </summary>
    <Fact>
    Public Sub KioskMenuShowsTheActivationMessage()
        Using main As New frmMDIParent()
            ' The start-up steps that read the admin server's kiosk answer and rebuild the menu.
            Dim fetch = DirectCast(GetType(frmMDIParent).GetMethod("FetchCentreDetailsFromAdminServer", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, Nothing), Task)
            TestDatabase.Pump(Function() fetch.IsCompleted)
            GetType(frmMDIParent).GetMethod("RefreshFormOptions", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, Nothing)
            main.tsbKiosk.PerformClick()
        End Using
        ' The kiosk is refused for this centre, so the answered box is expected to ask for the
        ' kiosk option to be activated.
        Assert.Contains(messages, Function(m) m.Contains("to have the Kiosk option activated"))
    End Sub

    <Fact>
    Public Sub KioskReportsShowTheSignInsOfTheWeek()
        ' There is one booking row, so this sets its sign-in at 08:05 and its sign-out at 14:55.
        Sql($"Update AccountTransactions Set SignedTimeIn = #{Monday:yyyy-MM-dd} 08:05:00#, SignedTimeOut = #{Monday:yyyy-MM-dd} 14:55:00#")
        Using report As New frmWeeklyBookingsReport
            report.Show()
            report.txtYearWeek.Text = Week
            report.btnShow.PerformClick()
            ' The third cell joins the session name to the signed times.
            Assert.Equal("Morning 08:05-14:55", report.grdBookings.Rows(0).Cells(2).Value)
        End Using
        Using report As New frmKioskAttendanceReport
            report.Show()
            report.dtpDate.Value = Monday
            report.btnShow.PerformClick()
            ' The kiosk attendance report for Monday shows the sign-in time in its "Signed In"
            ' column.
            Assert.Equal("08:05", report.grdAttendances.Rows(0).Cells("Signed In").Value)
        End Using
    End Sub

    ''' <summary>
    ''' Saves the settings, uploads the week, posts a sign-in for the booking to the server, then
    ''' lists and downloads the week.
    ''' </summary>
    <Fact>
    Public Sub OasisUploadSignInListAndDownload()
        ' A key made for this test only, so the server's answers come from this test's uploads.
        Dim key = "test-" & Guid.NewGuid().ToString("N")
        ' The Oasis settings: the centre's key, and the session sent to the kiosk.
        Using settings As New frmOasisSettings
            settings.Show()
            settings.txtOasisDigitalKey.Text = key
            ' Checks the first session, the only one seeded, to be sent to the kiosk.
            settings.clbSessions.SetItemChecked(0, True)
            settings.btnSave.PerformClick()
        End Using

        Using upload As New frmOasisV2
            upload.Show()
            upload.txtStartYW.Text = Week
            upload.lbClasses.SetSelected(0, True)
            upload.butNewExport.PerformClick()
            ' The upload ends with a message box; Single below means exactly one was shown.
            TestDatabase.Pump(Function() messages.Any())
        End Using
        Assert.Contains("Data Submitted", messages.Single())

        ' Bea is signed in and out at the kiosk.
        Using client As New HttpClient()
            ' Posts the booking's drop and pickup times as JSON; Result blocks until the reply,
            ' and EnsureSuccessStatusCode throws on any non-success status.
            client.PostAsync(New Uri(New Uri(Global.EVNEFEN.My.MySettings.Default.KM_OasisApiUrl), "/stand-in/attendance"),
                             New StringContent($"{{""key"": ""{key}"", ""id"": ""{bookingGuid}"", ""drop_time"": ""08:05"", ""pickup_time"": ""14:55""}}")).Result.EnsureSuccessStatusCode()
        End Using

        Using list As New frmWeekAttendanceFromServer(New OasisBookingListProvider)
            list.Show()
            list.txtYearWeek.Text = Week
            list.btnRefresh.PerformClick()
            ' Rows fill in after the refresh, so the test waits for the first one.
            TestDatabase.Pump(Function() list.grdBookings.Rows.Count > 0)
            Assert.Equal("08:05", list.grdBookings.Rows(0).Cells("colSignIn").Value)
        End Using

        Using download As New frmOasisDownload
            download.Show()
            download.txtYearWeek.Text = Week
            download.btnStart.PerformClick()
            ' Waits for the success line in the download log.
            TestDatabase.Pump(Function() download.lstLog.Items.Contains("Attendances downloaded successfully."))
        End Using
        ' The pickup time 14:55 is expected in SignedTimeOut as Monday plus 14 hours 55 minutes.
        Assert.Equal(Monday.AddHours(14).AddMinutes(55), CDate(gblDBConnector.GetSQLValue($"Select SignedTimeOut From AccountTransactions Where AccountTransactionsGuid = '{bookingGuid}'")))
    End Sub

    ''' <summary>The Oasis booking list of a week in which the server holds a booking with no attendance date.</summary>
    <Fact>
    Public Sub OasisBookingListKeepsTheWeekWhenABookingHasNoDate()
        ' A fresh key set straight on the centre details, with no settings form.
        clsCentreDetails.OasisDigitalKey = "test-" & Guid.NewGuid().ToString("N")
        Using client As New HttpClient()
            ' The posted booking has an id and a yearWeek but no attendance date.
            client.PostAsync(Global.EVNEFEN.My.MySettings.Default.KM_OasisApiUrl & "?x=ExportNextWeekBookingsIntoOasisV3",
                             New StringContent($"{{""key"": ""{clsCentreDetails.OasisDigitalKey}"", ""bookings"": [{{""id"": ""{bookingGuid}"", ""yearWeek"": ""{Week}""}}]}}")).Result.EnsureSuccessStatusCode()
        End Using
        ' Waits for the week's fetch to finish and takes the items it returns.
        Dim items = TestDatabase.Pump(New OasisBookingListProvider().FetchWeek(Week))
        Assert.Equal(bookingGuid, items.Single().Id)
    End Sub

    ''' <summary>The Oasis import of a class's week that the Oasis server has no changes for, then Compare on it.</summary>
    <Fact>
    Public Sub OasisImportShowsAndComparesTheClassesWeekThatOasisHasNoChangesFor()
        clsCentreDetails.OasisDigitalKey = "test-" & Guid.NewGuid().ToString("N")
        ' The import links sessions to their class by ClassID, which the seed left unset.
        Sql($"Update Sessions Set ClassID = {gblDBConnector.GetSQLValue("Select ID From Classifications")}")
        ' A Fees row in Transactions for the child and session on Monday, SessionType 'Hrs', for
        ' the import to show and Compare to match.
        Sql($"Insert Into Transactions (ChildID, EntryID, EntryType, TransDate, YearWeek, SessionType) Values ({gblDBConnector.GetSQLValue("Select ID From Children")}, {gblDBConnector.GetSQLValue("Select ID From Sessions")}, {CInt(EntryTypes.Fees)}, #{Monday:yyyy-MM-dd}#, '{Week}', 'Hrs')")
        Using import As New frmOasisImport
            import.Show()
            import.txtYearWeek.Text = Week
            import.cmbClasses.Text = "Preschool"
            import.butImport.PerformClick()
            import.butCompare.PerformClick()
            ' Exactly one grid row is expected, named as surname, two spaces, first name.
            Assert.Equal("Ash  Bea", import.GridEX1.GetRows().Single().Cells("ChildsName").Value)
        End Using
    End Sub

    ''' <summary>The Oasis export of the week's attendances stages the chosen class's bookings of that week and writes the workbook.</summary>
    <Fact>
    Public Sub OasisExportStagesTheWeeksBookingsOfTheClass()
        ' The ID links that the export joins on, and the booking's session type.
        Sql($"Update Sessions Set ClassID = {gblDBConnector.GetSQLValue("Select ID From Classifications")}")
        ' The export joins children to families by FamilyID, which the seed links only by Guid.
        Sql($"Update Children Set FamilyID = {gblDBConnector.GetSQLValue("Select ID From Families")}")
        Sql("Update AccountTransactions Set SessionType = 'Hrs'")
        Dim folder = Path.Combine(Path.GetTempPath(), "evnefen-oasis-" & Guid.NewGuid().ToString("N"))
        ' The old path is put back in Finally, so later tests see it even when an assertion fails.
        Dim savedPath = clsCentreDetails.OasisExcelFilePath
        clsCentreDetails.OasisExcelFilePath = folder
        Try
            Using export As New frmOasis
                export.Show()
                export.txtStartYW.Text = Week
                export.lbClasses.SetSelected(0, True)
                export.butExportAttendances.PerformClick()
                ' The export button is enabled again once the export has run.
                Assert.True(export.butExportAttendances.Enabled)
            End Using
            Dim staged = gblDBConnector.GetDataTable("Select ChildsName, YearWeek, MondayBooked From KMOasisAttendances").Rows.Cast(Of DataRow)().Single()
            ' The staged row carries the child's name, the week and "M" for the Monday booking.
            Assert.Equal({"Ash  Bea", Week, "M"}, {staged("ChildsName"), staged("YearWeek"), staged("MondayBooked")})
            Assert.Contains(messages, Function(m) m.Contains("File Export Successfully!"))
        Finally
            clsCentreDetails.OasisExcelFilePath = savedPath
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>The CCMS sign-in is taken from one backup, then from another.</summary>
    <Fact>
    Public Sub CcmsDetailsAreRestoredFromEachBackupPicked()
        ' One CentreDetails row, so each Update sets the logon on it.
        Sql("Insert Into CentreDetails (CCMSLogonID) Values ('first')")
        Dim zips As New List(Of String)
        ' Each pass sets a different logon and writes its own zip to its own folder.
        For Each logon In {"first", "second"}
            Sql($"Update CentreDetails Set CCMSLogonID = '{logon}'")
            Dim folder = Path.Combine(Path.GetTempPath(), "evnefen-backup-" & Guid.NewGuid().ToString("N"))
            Using backup As New frmBackup
                backup.Show()
                backup.txtBackupFolder.Text = folder
                backup.btnBackup.PerformClick()
            End Using
            zips.Add(Directory.GetFiles(folder, "*.zip").Single())
        Next

        Using restore As New frmRestoreDatabase
            restore.Show()
            TestDatabase.Pump(Function() restore.Enabled)
            ' Restores the CCMS details from each zip in turn; the second restore overwrites the
            ' first, so "second" is expected.
            For Each zip In zips
                GetType(frmRestoreDatabase).GetField("selectedFilePath", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(restore, zip)
                GetType(frmRestoreDatabase).GetField("databaseFileName", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(restore, gblXMLDB.DatabaseName)
                restore.butRestoreCCMSDetails.Enabled = True
                restore.butRestoreCCMSDetails.PerformClick()
            Next
        End Using
        Assert.Equal("second", gblDBConnector.GetSQLValue("Select CCMSLogonID From CentreDetails"))
        ' Each zip's folder is deleted with its contents.
        For Each zip In zips
            Directory.Delete(Path.GetDirectoryName(zip), True)
        Next
    End Sub

End Class
