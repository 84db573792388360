Imports System.Reflection

''' <summary>
''' The CCMS (legacy) jobs through their forms, against the CCMS SOAP stand-in: each test starts on
''' a new database with a long day care centre that has a CCB approval, CCMS and payee sign-ins, and
''' one family with a child.
''' </summary>
Public Class CcmsFormsTests
    Implements IDisposable

    ''' <summary>
    ''' A new approval ID for each test instance (xUnit builds one instance per test). Every query
    ''' filtered by approval, both here and in the CCMS service, therefore sees only this test's
    ''' rows. The ID is "AP" followed by the first eight hex digits of a new Guid.
    ''' </summary>
    Private ReadOnly approvalId As String = "AP" & Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' Holds the text of every message box that AnswerMessages answers, in order. Tests assert it
    ''' is empty to show that a form raised no box. Other tests search it for an expected text. The
    ''' V2 messages test clears it before each pass, so Assert.Single sees only that pass's box.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread whenever a message loop runs, and that includes
    ''' the loop of a modal message box or dialog. Because of this, AnswerMessages can close those
    ''' boxes while a PerformClick is still blocked inside them. The 100 ms interval keeps the wait
    ''' per box short.
    ''' </summary>
    Private ReadOnly closer As New Windows.Forms.Timer With {.Interval = 100}
    ''' <summary>
    ''' Both IDs are set in the constructor by reading Max(ID) straight after each insert. Every
    ''' test's SQL filters on them.
    ''' </summary>
    Private childId, familyId As Integer

    ''' <summary>
    ''' The steps must run in this order. The database and centre must exist before the centre row
    ''' is updated. The cached centre details must be refreshed before any form reads them. The
    ''' family must exist before the child that copies its ID and Guid. The answering timer starts
    ''' last, so no form is open yet when it first ticks.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
        TestDatabase.CreateCentre()
        Dim cmd = gblDBConnector.GetCommand()
        ' Gives the centre the CCMS and payee sign-ins, the toolbar flag and this test's approval.
        ' The approval goes in as a parameter; the other values are literals.
        cmd.CommandText = "Update CentreDetails Set TypeOfCentre = 0, ShowCCMSToolBar = True, CCBApprovalIDLDC = ?, CCMSLogonID = 'ccmsuser', CCMSPassword = 'secret', " &
                          "CCMSPayeeUsername = 'payee', CCMSPayeePassword = 'secret'"
        cmd.Parameters.Add(gblDBConnector.GetParameter("CCBApprovalIDLDC", approvalId))
        gblDBConnector.ExecuteNonQuery(cmd, Nothing)
        ' RefreshCentreDetails reloads clsCentreDetails from the row just updated. Without this
        ' step the forms would read the values CreateCentre left. The next assertion proves the
        ' cache now holds this test's approval.
        Assert.True(clsCentreDetails.RefreshCentreDetails())
        Assert.Equal(approvalId, clsCentreDetails.ServiceCCBApprovalIDLDC)
        ' One visible family with a CRN and date of birth. The enrolment and contact reports later
        ' read these fields.
        gblDBConnector.ExecuteNonQuery("Insert Into Families (FamilyGuid, GuardiansSurname, GuardiansFirstName, CRN, GuardiansDOB, Visible) Values ('" & Guid.NewGuid().ToString() & "', 'Ash', 'Ann', '201234567K', #1985-06-05#, True)")
        ' On a new database, Max(ID) right after the insert is the family just added.
        familyId = CInt(gblDBConnector.GetSQLValue("Select Max(ID) From Families"))
        ' The child stores both FamilyID and the family's FamilyGuid, read back from the row just
        ' inserted. Code that joins children to families by either column therefore finds this
        ' family.
        gblDBConnector.ExecuteNonQuery("Insert Into Children (ChildrenGuid, FamilyID, FamilyGuid, FirstName, Surname, CRN, DOB, Visible) Values ('" & Guid.NewGuid().ToString() & "', " & familyId & ", '" & CStr(gblDBConnector.GetSQLValue("Select FamilyGuid From Families Where ID = " & familyId)) & "', 'Bea', 'Ash', '301234567K', #2016-03-04#, True)")
        childId = CInt(gblDBConnector.GetSQLValue("Select Max(ID) From Children"))
        ' The handler is attached before Start, so the first tick already answers dialogs. The
        ' timer then runs until Dispose.
        AddHandler closer.Tick, AddressOf AnswerMessages
        closer.Start()
    End Sub

    ''' <summary>
    ''' The answering timer is disposed first, so it cannot tick while forms close. Every form still
    ''' open is then closed. ToList takes a copy, because closing a form removes it from
    ''' Application.OpenForms, and changing a collection while enumerating it throws.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
    End Sub

    ''' <summary>
    ''' Confirms each enrolment, and answers each message box Yes (or OK) and keeps its text.
    ''' </summary>
    Private Sub AnswerMessages(sender As Object, e As EventArgs)
        ' ToList copies the list first, because clicking OK may close the confirm form and so
        ' change OpenForms during the loop.
        For Each confirm In Application.OpenForms.OfType(Of frmEnrolmentsConfirm)().ToList()
            confirm.butOK.PerformClick()
        Next
        ' AnswerMessageBoxes is given the button captions to press, Yes then OK. The texts it
        ' returns are appended, so a test can inspect every box raised since it began.
        messages.AddRange(TestDatabase.AnswerMessageBoxes("Yes", "OK"))
    End Sub

    ''' <summary>
    ''' Clicks a report form's Print button and prints the report it shows; gives the printed text.
    ''' </summary>
    Private Shared Function Printed(print As Button) As String
        ' Each call prints into a new folder under the temp path. The folder can then hold only
        ' this print's file, which the Single at the end relies on.
        Dim printer = Path.Combine(Path.GetTempPath(), "evnefen-tests", Guid.NewGuid().ToString("N"))
        ' The print is expected to land under the Default subfolder of the folder this variable
        ' names. The variable is set before the click and cleared in Finally.
        Environment.SetEnvironmentVariable("PRINTER_FOLDER", printer)
        ' The timer that TestDatabase.PrintingViewers returns runs while the report is printed. It
        ' is disposed in Finally whether or not the print succeeds.
        Dim timer = TestDatabase.PrintingViewers()
        Try
            print.PerformClick()
            ' Directory.Exists is checked first because Directory.GetFiles throws
            ' DirectoryNotFoundException on a folder that does not exist yet. The wait ends once
            ' at least one file is present.
            TestDatabase.Pump(Function() Directory.Exists(Path.Combine(printer, "Default")) AndAlso Directory.GetFiles(Path.Combine(printer, "Default")).Any())
        Finally
            ' Disposing the timer and clearing the variable in Finally means a failed click or
            ' wait leaves no timer running and no folder set for the next print.
            timer.Dispose()
            Environment.SetEnvironmentVariable("PRINTER_FOLDER", Nothing)
        End Try
        ' Single throws if the print wrote more than one file, so the text returned is that of
        ' exactly one printed document.
        Return File.ReadAllText(Directory.GetFiles(Path.Combine(printer, "Default")).Single())
    End Function

    ''' <summary>
    ''' An IS case of the child's enrolment with a payment type, and 7.5 hours of its support in
    ''' the child's sessions of the week.
    ''' </summary>
    Private Sub AddISCase(caseId As String, yearWeek As String)
        ' The case is tied to enrolment E1 and to this test's approval, which are the values the
        ' IS forms filter by.
        gblDBConnector.ExecuteNonQuery($"Insert Into ISCase (ISCaseID, EnrolmentID, Status, CareProvision, CCBApprovalID) Values ('{caseId}', 'E1', 'Active', 'Face-to-Face', '{approvalId}')")
        ' A weekly support of 10 hours for the case's IDF payment type. The claim made later must
        ' stay within this support.
        gblDBConnector.ExecuteNonQuery($"Insert Into ISCasePaymentType (ISCaseID, FACSIAEnrolmentID, PaymentType, Period, Hours) Values ('{caseId}', 'E1', 'IDF Subsidy-Centre Based Care', 'Weekly', '010:00')")
        ' A fee line of the child in the given week that carries the case ID and 7.5 hours. The
        ' Create ISS Claim form derives its claimed hours from this line: 7.5 hours shows as
        ' "007:30", the three-digit hours and minutes format used throughout.
        gblDBConnector.ExecuteNonQuery($"Insert Into Transactions (ChildID, FamilyID, YearWeek, EntryType, ISCaseID, Hours) Values ({childId}, {familyId}, '{yearWeek}', {CInt(EntryTypes.Fees)}, '{caseId}', 7.5)")
    End Sub

    ''' <summary>
    ''' Creates the claim of the case's hours of the week through the Create ISS Claim form.
    ''' </summary>
    Private Shared Sub CreateClaim(caseId As String, yearWeek As String)
        ' Using disposes the form, so each claim opens a new window.
        Using create As New frmCreateClaim
            create.Show()
            ' The case is picked first and the week typed second. The assertion after shows the
            ' form has then derived the 7.5 hours from the case's fee line in that week.
            create.cmbCase.SelectedItem = caseId
            create.txtYearWeek.Text = yearWeek
            Assert.Equal("007:30", create.txtHoursClaimed.Text)
            create.butCreate.PerformClick()
            ' A status starting "Claim C" shows the create call returned. The clearing numbers
            ' that the remittance test queries also start with "C".
            Assert.StartsWith("Claim C", create.lblStatus.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The child's informal enrolment made in CCMS (from 8 January 2018); gives its enrolment ID.
    ''' </summary>
    Private Function CreateEnrolment() As String
        ' Makes the enrolment through the same routine the Enrolments form uses. The child's and
        ' guardian's birth dates match the rows inserted in the constructor. If the call fails,
        ' gblEnrolmentReturnMessage becomes the assertion's message, so the service's reason is
        ' shown.
        Assert.True(EnrolmentsCreate_Informal("Informal", #3/4/2016#, #6/5/1985#, #1/8/2018#, approvalId, "LDC", "N", childId,
                                              "KM-" & childId, "KM-" & familyId, "04", False, Nothing, False, Nothing), gblEnrolmentReturnMessage)
        ' The routine stores the ID that CCMS assigned in CCMSEnrolments. It is read back by
        ' child, so callers can send attendances against it.
        Return CStr(gblDBConnector.GetSQLValue($"Select FaCSIAEnrolmentID From CCMSEnrolments Where ChildID = {childId}"))
    End Function

    ''' <summary>
    ''' A day of care on the Monday of the week (8:00 to 18:00, a fee of 95) sent to CCMS as the
    ''' child's attendance of that week.
    ''' </summary>
    Private Sub SendAttendance(enrolmentId As String, yearWeek As String)
        ' Every date in the attendance is taken from this Monday, so the row, the week ending and
        ' the year-week all agree.
        Dim monday = clsYearWeekDates.GetMondayDateFromYW(yearWeek)
        ' The local day of care matching what is sent below: 10 hours, 8:00 to 18:00, with a fee
        ' of 95. Local reports and the synchronise step can then join CCMS's attendance to a real
        ' transaction.
        gblDBConnector.ExecuteNonQuery($"Insert Into Transactions (ChildID, FamilyID, YearWeek, EntryType, TOC, EnrolmentID, TransDate, Arrival, Departure, Hours, Amount, Absent, Jet) " &
                                       $"Values ({childId}, {familyId}, '{yearWeek}', 2, 0, '{enrolmentId}', #{monday:yyyy-MM-dd}#, #08:00:00#, #18:00:00#, 10, 95, False, False)")
        ' The week ending is Monday plus six days, the Sunday of that week. Fees of 95 and
        ' "010:00" hours repeat the transaction above, so CCMS's payment of the week comes to 95,
        ' which later tests assert.
        Dim output = Attendances_Send(approvalId, enrolmentId, "", "BATCH1", monday.AddDays(6).ToString("yyyy-MM-dd"), 95, 95, 95, "010:00", "", "", 0, 0, "000:00", 0, 0, 1, "050:00",
                                      childId, familyId, yearWeek, 0)
        ' Single fails if CCMS returned no received attendance or more than one, and the one
        ' returned must carry the message OK.
        Assert.Equal("OK", output.ListOfReceivedAttendances.Single().ReturnMessage)
    End Sub

    ''' <summary>
    ''' A long day care class with a morning session (8:00 to 13:00, 5 hours, 60), joined by ID and by
    ''' guid as the old session windows join them; gives the session's ID.
    ''' </summary>
    Private Shared Function AddSession() As Integer
        ' A new Guid links the session to its class by guid. The class ID read next links it by ID
        ' as well.
        Dim classGuid = Guid.NewGuid().ToString()
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, TypeOfCare, Visible) Values ('{classGuid}', 'LDC', 'Long Day', 1, 0, True)")
        ' On a new database, Max(ID) right after the insert is the class just added.
        Dim classId = CInt(gblDBConnector.GetSQLValue("Select Max(ID) From Classifications"))
        ' A 5-hour morning session costing 60. The Bookings grids list it by class code ("LDC -
        ' Morning"), while the week entry grid lists it by class name ("Long Day - Morning"), as
        ' the tests pick it.
        gblDBConnector.ExecuteNonQuery($"Insert Into Sessions (SessionsGuid, ClassID, ClassGuid, Name, Hours, Cost, Start, Finish, Visible) Values ('{Guid.NewGuid()}', {classId}, '{classGuid}', 'Morning', 5, 60, #08:00:00#, #13:00:00#, True)")
        ' Callers compare this ID with Bookings.SessionID and Transactions.EntryID. One test also
        ' uses ID + 1 as a session that does not exist.
        Return CInt(gblDBConnector.GetSQLValue("Select Max(ID) From Sessions"))
    End Function

    ''' <summary>The Bookings window opens on week 1810 for the test's child.</summary>
    Private Sub ChooseTheChildOnWeek1810()
        ' Both globals must be set before frmBooking is created, because the window takes its
        ' current week and its child from them when it opens.
        clsCentreDetails.CentreYearWeek = "1810"
        gblChildGuid = Guid.Parse(CStr(gblDBConnector.GetSQLValue($"Select ChildrenGuid From Children Where ID = {childId}")))
    End Sub

    ''' <summary>
    ''' Drives the Bookings window the way a user would. A Tuesday template is saved and booked into
    ''' the current week, a clicked week and a weekly range. A Thursday row is added by hand, the
    ''' Global window books another week, and the window closes with two weeks selected. At the end
    ''' each of the three weeks must hold exactly one Tuesday booking.
    ''' </summary>
    <Fact>
    Public Sub OldBookingsTemplateIsSavedAndBooksAWeek()
        Dim sessionId = AddSession()
        ChooseTheChildOnWeek1810()
        ' Set only by the watch's tick. It is checked twice so a hang fails the test with a
        ' message rather than timing it out.
        Dim hung As Boolean
        ' The window is opened as an MDI child of a 1400 by 1000 container, so it has the room it
        ' is laid out for. The watch fires once after 45 seconds.
        Using mdi As New Form With {.IsMdiContainer = True, .ClientSize = New Drawing.Size(1400, 1000)}, watch As New Windows.Forms.Timer With {.Interval = 45000}
            mdi.Show()
            Dim booking As New frmBooking With {.MdiParent = mdi}
            ' A summary grid repainted without end keeps DoEvents from returning: a watch hides it after 45 s,
            ' so the test fails instead of hanging.
            AddHandler watch.Tick, Sub()
                                       ' Hiding the grid ends the endless repaint that kept
                                       ' DoEvents from returning. The flag records that this was
                                       ' needed.
                                       hung = True
                                       watch.Stop()
                                       booking.grdSummary.Visible = False
                                   End Sub
            ' The watch starts before Show, because the repaint can already begin when the window
            ' is first shown.
            watch.Start()
            booking.Show()
            ' The window as the program shows it: the summary grid at its designer's height.
            booking.Height -= booking.grdSummary.Height - 332
            ' A template row is inserted, then given its day and then its session, and saved. The
            ' assertion then finds the session in Bookings as an hourly ('Hrs') row.
            booking.btnTemplateInsert.PerformClick()
            Pick(Cells(booking.grdTemplate), 0, "DayOfWeekNo", "Tuesday")
            Pick(Cells(booking.grdTemplate), 0, "SessionID", "LDC - Morning")
            booking.butSaveTemplate.PerformClick()
            Assert.Equal(sessionId, CInt(gblDBConnector.GetSQLValue($"Select SessionID From Bookings Where ChildID = {childId} And SessionType = 'Hrs'")))
            ' Checked after the template save, the step most likely to set off the repaint.
            Assert.False(hung, "The summary grid was repainted without end.")
            ' Update pressed with the window as it opened books the centre's current week, the summary's selected row.
            booking.btnUpdateBookingsFromTemplate.PerformClick()
            ' Only 1810 has been booked so far, so the first row returned is that week's.
            Assert.Equal("1810", gblDBConnector.GetSQLValue($"Select YearWeek From Transactions Where ChildID = {childId}"))

            ' The week clicked in the summary is booked from the template and shown with its hours;
            ' another week clicked and back, it is booked again from the template once.
            Dim summary = Cells(booking.grdSummary)
            ' Maps a year-week to its row in the summary. String interpolation turns an empty cell
            ' into "", and Single fails if the week is listed twice or not at all.
            Dim week = Function(yearWeek As String) summary.Rows.Cast(Of DataGridViewRow).Single(Function(r) $"{r.Cells("YearWeek").Value}" = yearWeek).Index
            Click(summary, week("1812"), "YearWeek")
            booking.btnUpdateBookingsFromTemplate.PerformClick()
            ' The booking grid now holds one row, the template's session, with the session's 5
            ' hours.
            Assert.Equal(5D, booking.grdBooking.GetRows().Single().Cells("Hours").Value)
            ' A row inserted after the Tuesday's, its session picked and then its Thursday, is saved with its day.
            Dim thursday = clsYearWeekDates.GetMondayDateFromYW("1812").AddDays(3)
            booking.btnBookingInsert.PerformClick()
            Pick(Cells(booking.grdBooking), 0, "EntryID", "LDC - Morning")
            ' In "dd\/MM\/yyyy" the backslash makes each slash literal, so the text does not
            ' follow the culture's date separator.
            Pick(Cells(booking.grdBooking), 0, "TransDate", thursday.ToString("dd\/MM\/yyyy"))
            booking.btnSave.PerformClick()
            ' No message box was raised by the save.
            Assert.Empty(messages)
            ' The days are numbered with Tuesday as 3, so Thursday is 5. The value is compared as
            ' text so an empty DayOfWeekNo shows as "" in the failure.
            Assert.Equal("5", $"{gblDBConnector.GetSQLValue($"Select DayOfWeekNo From Transactions Where ChildID = {childId} And TransDate = #{thursday:yyyy-MM-dd}#")}")
            ' Clicking another week and back reloads 1812, so the next update starts from what was
            ' saved.
            Click(summary, week("1811"), "YearWeek")
            Click(summary, week("1812"), "YearWeek")
            ' With the summary sorted by its Thursday, which the update empties, the week clicked is the one booked.
            Click(summary, -1, "Thu")
            booking.btnUpdateBookingsFromTemplate.PerformClick()
            Assert.Empty(messages)

            ' The Global button's window lists the child with the template's hours of its day and books
            ' the next week from the template.
            Using update As New frmGlobalBookingsUpdate2
                update.Show()
                Assert.Equal(5D, update.grdChildren.GetRows().Single().Cells("TueHours").Value)
                update.butSelectAll.PerformClick()
                update.txtFromWeek.Text = "1811"
                update.txtToWeek.Text = "1811"
                update.butUpdate.PerformClick()
            End Using
            ' The remaining steps run with the summary grid no longer watched.
            watch.Stop()

            ' A range of one week, 1810, which is already booked. The final count checks that
            ' booking it again adds no second row.
            booking.chkUseWeeklyRange.Checked = True
            booking.txtStartWeek.Text = "1810"
            booking.txtEndWeek.Text = "1810"
            booking.btnUpdateBookingsFromTemplate.PerformClick()
            ' Back on the weeks' first page, two weeks selected as a click and a Shift-click on the next
            ' week do: the window closes without an exception (one in its closing would end the program).
            booking.Button2.PerformClick()
            booking.btnReverse.PerformClick()
            Click(summary, week("1811"), "YearWeek")
            ' Setting Selected without clearing the first selection leaves two weeks selected, as
            ' a Shift-click would.
            summary.Rows(week("1812")).Selected = True
            Assert.Equal(2, booking.grdSummary.SelectedItems.Count)
            Dim thrown As Exception = Nothing
            ' The handler keeps any exception raised while the window closes, instead of letting
            ' the application's default handling act on it. It is removed straight after, so later
            ' code in the run does not keep it.
            Dim keep As Threading.ThreadExceptionEventHandler = Sub(s, e) thrown = e.Exception
            AddHandler Application.ThreadException, keep
            booking.Close()
            RemoveHandler Application.ThreadException, keep
            ' The exception's text becomes the failure message.
            Assert.True(thrown Is Nothing, $"{thrown}")
        End Using
        ' Checked after the Using block, so a hang during the Global update or the final steps is
        ' also reported.
        Assert.False(hung, "An update did not end while the summary grid was shown.")
        ' Each week holds exactly one transaction, and that row is the template session's hourly
        ' booking dated Monday plus one day, the Tuesday.
        For Each yearWeek In {"1810", "1811", "1812"}
            Assert.Equal(1, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From Transactions Where ChildID = {childId} And YearWeek = '{yearWeek}'")))
            Assert.Equal(clsYearWeekDates.GetMondayDateFromYW(yearWeek).AddDays(1), CDate(gblDBConnector.GetSQLValue($"Select TransDate From Transactions Where ChildID = {childId} And YearWeek = '{yearWeek}' And EntryID = {sessionId} And SessionType = 'Hrs'")))
        Next
    End Sub

    ''' <summary>
    ''' Two receipts and a refund are set up for week 1810. Printing a receipt must give one row
    ''' with its number, date, amount and payment type. Deleting a receipt moves it to
    ''' DeletedReceipts with today's change date. The refund must still be there after it is
    ''' printed, and Delete must then remove it the same way.
    ''' </summary>
    <Fact>
    Public Sub OldReceiptsViewerPrintsDeletesAndReprintsTheRefund()
        ' Receipts 101 and 102 and refund 7 of week 1810 as a converted database holds them: each head's
        ' line in Transactions (EntryType 1 or 3, EntryID the head's ID).
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, Visible) Values ('{Guid.NewGuid()}', 'CASH', 'Cash', {CInt(TypeOfClassification.PaymentType)}, True)")
        ' The new payment type's ID, stored as each head's payment or refund type.
        Dim cash = CInt(gblDBConnector.GetSQLValue("Select Max(ID) From Classifications"))
        ' Each tuple holds the head table, its number, date and type column names, the number, the
        ' amount, and the entry type of its Transactions line.
        For Each head In {("Receipt", "ReceiptNo, ReceiptDate, PaymentType", 101, 60, EntryTypes.Payment), ("Receipt", "ReceiptNo, ReceiptDate, PaymentType", 102, 25, EntryTypes.Payment),
                          ("Refunds", "RefundNo, RefundDate, RefundType", 7, 10, EntryTypes.PaymentRefund)}
            ' The columns named in Item2 take the number, date and cash type. Family, amount,
            ' description and week follow in the order of the column list.
            gblDBConnector.ExecuteNonQuery($"Insert Into {head.Item1} ({head.Item2}, FamilyID, TotalAmount, Description, YearWeek) Values ({head.Item3}, #2018-03-05#, {cash}, {familyId}, {head.Item4}, 'Cash', '1810')")
            ' EntryID is the Max(ID) of the head table just inserted, which links this line to its
            ' head as the viewer expects.
            gblDBConnector.ExecuteNonQuery($"Insert Into Transactions (ChildID, FamilyID, YearWeek, EntryType, EntryID, TransDate, Amount, Description) " &
                                           $"Values ({childId}, {familyId}, '1810', {CInt(head.Item5)}, {gblDBConnector.GetSQLValue($"Select Max(ID) From {head.Item1}")}, #2018-03-05#, {head.Item4}, 'Cash')")
        Next
        ' The viewer as the Receipts button of Accounts > CCMS (Old) opens it, one head clicked in the upper grid.
        Dim opened = Function(number As Integer)
                         ' Each call opens a new viewer on the child's week 1810 and leaves it
                         ' open. The test's Dispose closes any still showing.
                         Dim viewer As New frmDataEntryReceiptsViewer(childId, "1810", familyId, 0, 0)
                         viewer.Show()
                         Dim header = Cells(viewer.grdHeader)
                         ' Single finds the head's row by its number, and the click selects it in
                         ' the upper grid before any button is pressed.
                         Click(header, header.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells("Number").Value) = number).Index, "Number")
                         Return viewer
                     End Function
        ' The one row of a printed document's Receipts table, its cells trimmed.
        Dim printedRow = Function(text As String)
                             ' Split on both CRLF and LF, so the parsing holds whichever line
                             ' ending the printed text uses.
                             Dim lines = text.Split({vbCrLf, vbLf}, StringSplitOptions.None)
                             ' The data row is three lines below the table's "Receipts (1 rows)"
                             ' heading. Its cells are split on the pipe character and trimmed.
                             Return lines(Array.IndexOf(lines, "Receipts (1 rows)") + 3).Split("|"c).Select(Function(c) c.Trim())
                         End Function
        Assert.Equal({"101", "5/03/2018", "60", "Ash Ann", "Ash  Bea", "Cash", "60", ""}, printedRow(Printed(opened(101).butPrint)))
        ' Opens receipt 102 in a new viewer and deletes it there. Receipt 101's viewer stays open.
        opened(102).btnDelete.PerformClick()
        Assert.Equal(0, CInt(gblDBConnector.GetSQLValue("Select Count(*) From Receipt Where ReceiptNo = 102")))
        ' The deleted receipt is kept in DeletedReceipts, stamped with today as its change date.
        Assert.Equal(Today, CDate(gblDBConnector.GetSQLValue("Select ChgDate From DeletedReceipts Where ReceiptNo = 102")))
        Assert.Equal({"7", "5/03/2018", "10", "Ash Ann", "Ash  Bea", "Cash", "10", ""}, printedRow(Printed(opened(7).butPrint)))
        ' Printing the refund left it in place.
        Assert.Equal(1, CInt(gblDBConnector.GetSQLValue("Select Count(*) From Refunds Where RefundNo = 7")))
        ' Delete deletes it.
        opened(7).btnDelete.PerformClick()
        ' The refund was the only row in Refunds, so the whole table must be empty.
        Assert.Equal(0, CInt(gblDBConnector.GetSQLValue("Select Count(*) From Refunds")))
        Assert.Equal(Today, CDate(gblDBConnector.GetSQLValue("Select ChgDate From DeletedRefunds")))
    End Sub

    ''' <summary>
    ''' A session typed into the week entry window is saved as an hourly transaction on the date
    ''' typed. It also gets the day number that the Bookings window needs, so a save there raises no
    ''' message.
    ''' </summary>
    <Fact>
    Public Sub OldSessionIsInsertedIntoTheWeek()
        Dim sessionId = AddSession()
        ' The week entry window for the test's child, week 1810 and long day care.
        Using week As New frmDataEntryWeek(childId, "1810", TypeOfCare.LongDayCare)
            week.Show()
            week.btnInsert.PerformClick()
            ' Pick chooses the session from the cell's list. The date is then typed as text, as a
            ' user would.
            Pick(Cells(week.GridEX1), 0, "EntryID", "Long Day - Morning")
            Type(Cells(week.GridEX1), 0, "TransDate", "06/03/2018")
            ' OK saves the inserted row to Transactions.
            week.btnOk.PerformClick()
        End Using
        Assert.Equal(#3/6/2018#, CDate(gblDBConnector.GetSQLValue($"Select TransDate From Transactions Where ChildID = {childId} And YearWeek = '1810' And EntryID = {sessionId} And SessionType = 'Hrs'")))
        ' The row has its day (Tuesday is 3 as the window's CCMS import numbers days), and the Bookings window
        ' saves that week.
        Assert.Equal("3", $"{gblDBConnector.GetSQLValue($"Select DayOfWeekNo From Transactions Where ChildID = {childId} And YearWeek = '1810'")}")
        ' The globals are set only now, after the week window has closed, because frmBooking reads
        ' them when it is created.
        ChooseTheChildOnWeek1810()
        Using booking As New frmBooking
            booking.Show()
            booking.btnSave.PerformClick()
        End Using
        ' No box was raised by opening the Bookings window or by its save.
        Assert.Empty(messages)
    End Sub

    ''' <summary>The Bookings window: a row inserted and saved before its session is picked does not stop the save.</summary>
    <Fact>
    Public Sub OldBookingRowSavedBeforeItsSessionIsPickedLeavesTheWindowWorking()
        ' Adds the session so the booking grid has one to list, although the row saved here never
        ' picks it.
        AddSession()
        ChooseTheChildOnWeek1810()
        Using booking As New frmBooking
            booking.Show()
            booking.btnBookingInsert.PerformClick()
            ' The empty inserted row is saved as it stands, and the window must raise no message.
            booking.btnSave.PerformClick()
        End Using
        Assert.Empty(messages)
    End Sub

    ''' <summary>The Bookings window: a booking typed into the week is saved by the template's Save.</summary>
    <Fact>
    Public Sub OldBookingTypedIntoTheWeekIsSavedByTheTemplatesSave()
        ' A session must exist for the row's session list.
        AddSession()
        ChooseTheChildOnWeek1810()
        Using booking As New frmBooking
            booking.Show()
            booking.btnBookingInsert.PerformClick()
            Pick(Cells(booking.grdBooking), 0, "EntryID", "LDC - Morning")
            ' Monday plus one day is the Tuesday of week 1810.
            Pick(Cells(booking.grdBooking), 0, "TransDate", clsYearWeekDates.GetMondayDateFromYW("1810").AddDays(1).ToString("dd\/MM\/yyyy"))
            booking.butSaveTemplate.PerformClick()
            ' Exactly one transaction in the week, so the template's Save both kept the typed row
            ' and did not add a second.
            Assert.Equal(1, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From Transactions Where ChildID = {childId} And YearWeek = '1810'")))
        End Using
    End Sub

    ''' <summary>The Bookings window: a booking of a session no longer listed is saved without the hours of the one before it.</summary>
    <Fact>
    Public Sub OldBookingOfAnUnlistedSessionIsSavedWithoutAnotherSessionsHours()
        ' Only one session exists. The rows below refer to it and to ID + 1, which no session has.
        Dim sessionId = AddSession()
        ChooseTheChildOnWeek1810()
        For Each entry In {(sessionId, 6), (sessionId + 1, 7)}
            ' The rows fall on day 6 and day 7 of the month, with DayOfWeekNo 6 − 3 = 3 and 7 − 3
            ' = 4. FeeGenerated is False on both, and neither row has hours yet.
            gblDBConnector.ExecuteNonQuery($"Insert Into Transactions (ChildID, FamilyID, YearWeek, EntryType, EntryID, TransDate, DayOfWeekNo, FeeGenerated) Values ({childId}, {familyId}, '1810', 2, {entry.Item1}, #2018-03-0{entry.Item2}#, {entry.Item2 - 3}, False)")
        Next
        Using booking As New frmBooking
            booking.Show()
            ' Saving fills in the hours of each row from its session.
            booking.btnSave.PerformClick()
        End Using
        ' The listed session's row gets that session's 5 hours.
        Assert.Equal(5D, CDec(gblDBConnector.GetSQLValue($"Select Hours From Transactions Where EntryID = {sessionId}")))
        ' The row of the missing session keeps no hours, rather than taking the 5 from the row
        ' before it.
        Assert.True(IsDBNull(gblDBConnector.GetSQLValue($"Select Hours From Transactions Where EntryID = {sessionId + 1}")))
    End Sub

    ''' <summary>Delete All on a week with two booked days takes the fee off both.</summary>
    <Fact>
    Public Sub OldWeekDeleteAllTakesTheFeeOffEveryDay()
        ' A session must exist for the week grid's list.
        AddSession()
        For Each day In {"06/03/2018", "07/03/2018"}
            ' Each day is added in a separately opened window, so the second window also lists the
            ' first day's saved row.
            Using week As New frmDataEntryWeek(childId, "1810", TypeOfCare.LongDayCare)
                week.Show()
                week.btnInsert.PerformClick()
                ' The new row is found as the first one with an empty date, because the window
                ' also lists the days saved before.
                Dim added = Cells(week.GridEX1).Rows.Cast(Of DataGridViewRow).First(Function(r) $"{r.Cells("TransDate").Value}" = "").Index
                Pick(Cells(week.GridEX1), added, "EntryID", "Long Day - Morning")
                Type(Cells(week.GridEX1), added, "TransDate", day)
                week.btnOk.PerformClick()
            End Using
        Next
        Using week As New frmDataEntryWeek(childId, "1810", TypeOfCare.LongDayCare)
            week.Show()
            ' Delete All on the week that now holds both days.
            week.btnDeleteAll.PerformClick()
        End Using
        ' No fee-generated transaction of the child is left on either day.
        Assert.Equal(0, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From Transactions Where ChildID = {childId} And EntryType = 2 And FeeGenerated = True")))
        Assert.Empty(messages)
    End Sub

    ''' <summary>
    ''' The family is registered with the payment service's demo client and flagged for direct
    ''' debit. The week's balance of 95 is uploaded through the upload window. The service must then
    ''' report a payment of 95 under the reference stored locally.
    ''' </summary>
    <Fact>
    Public Sub EziDebitUploadSendsTheChildsBalance()
        ' A new key for each run, so the customer added below is new in the demo service.
        clsCentreDetails.EziDigitalKey = "ccms-" & Guid.NewGuid().ToString("N")
        ' The customer's reference is "KM-" followed by the family ID. The service returns its own
        ' CustomerRef, which the family row stores next.
        Dim customer = New EziPaymentsV3_5DemoNonPCI.NonPCIService().AddCustomer(clsCentreDetails.EziDigitalKey, "KM-" & familyId, "", "Ash", "Ann", "", "", "", "", "",
                                                                                    "ann@mail.test", "", "2018-01-01", "NO", "NO", "NO", "test")
        gblDBConnector.ExecuteNonQuery($"Update Families Set EziDebit = True, EZIReference = '{customer.Data.CustomerRef}' Where ID = {familyId}")
        ' The week's amount due of 95 is the balance the upload window sends.
        gblDBConnector.ExecuteNonQuery($"Insert Into CCBSummary (ChildID, FamilyID, YearWeek, AmountDue) Values ({childId}, {familyId}, '1810', 95)")
        Using mdi As New Form With {.IsMdiContainer = True, .ClientSize = New Drawing.Size(1400, 1000)}
            mdi.Show()
            Dim upload As New frmEziUploadPayment With {.MdiParent = mdi}
            upload.Show()
            ' Waits until the upload button is enabled, which shows the window has finished
            ' loading its list.
            TestDatabase.Pump(Function() upload.btnUpload.Enabled)
            ' Select is pressed before Upload, so the child's row is included in the upload.
            upload.butSelect.PerformClick()
            upload.btnUpload.PerformClick()
        End Using
        ' The upload stored its payment with status UPLOADED. Its reference is the key used to
        ' query the service next.
        Dim reference = CStr(gblDBConnector.GetSQLValue($"Select EziPaymentReference From EziPayment Where ChildID = {childId} And FamilyID = {familyId} And EziKMStatus = 'UPLOADED'"))
        ' The service's record of that payment holds the 95 from the summary.
        Assert.Equal(95D, CDec(EziGetPaymentDetailsV3_5(reference).Rows(0)("PaymentAmount")))
    End Sub

    ''' <summary>
    ''' The estimator's inputs are a 50 per cent rate, 50 nominated and weekly hours, and a fee of
    ''' 400 for week 1810. It must give the subsidy and the gap left of the fee.
    ''' </summary>
    <Fact>
    Public Sub CcbEstimateIsTheSubsidyOnTheNominatedHours()
        Using estimator As New frmCCBEstimator
            estimator.Show()
            estimator.txtYearWeek.Text = "1810"
            estimator.txtCCBPercentage.Text = "50"
            estimator.txtNominatedHours.Text = "50"
            estimator.txtWeeklyHours.Text = "50"
            estimator.txtWeeklyFee.Text = "400"
            estimator.butEstimate.PerformClick()
            ' 4.30 an hour for 50 hours at 50 per cent, no part-time loading from 38 hours.
            Assert.Equal("107.50", estimator.txtCCBAmount.Text)
            ' The gap is the fee less the estimate: 400 − 107.50 = 292.50.
            Assert.Equal("292.50", estimator.txtGapFee.Text)
        End Using
    End Sub

    ''' <summary>
    ''' Covers a legacy IS claim from start to end. The case appears in the viewer with its payment
    ''' type, a claim of its 7.5 hours is made, and the query window shows and cancels that claim.
    ''' Cancellation must reach both the grid and the database.
    ''' </summary>
    <Fact>
    Public Sub IssClaimIsCreatedQueriedAndCancelled()
        ' A new case ID per test, so claims the service holds for earlier cases never match.
        Dim caseId = "IS" & Guid.NewGuid().ToString("N").Substring(0, 8)
        AddISCase(caseId, "1810")
        Using viewer As New frmISSViewer
            viewer.Show()
            ' On a new database the test's case is the only one, so it is row 0.
            Assert.Equal(caseId, viewer.dgvCases.Rows(0).Cells("ISCaseID").Value)
            Assert.Equal("IDF Subsidy-Centre Based Care", viewer.dgvPaymentTypes.Rows(0).Cells("PaymentType").Value)
        End Using
        CreateClaim(caseId, "1810")
        ' The claim made through the form is recorded locally as Processed.
        Assert.Equal("Processed", gblDBConnector.GetSQLValue($"Select ISCaseClaimStatus From ISCaseClaim Where ISCaseID = '{caseId}'"))

        Using query As New frmQryISS
            query.Show()
            query.txtCaseID.Text = caseId
            query.txtYearWeek.Text = "1810"
            query.butQuery.PerformClick()
            ' Single fails unless the query returned exactly one claim, the one just made.
            Dim claim = CType(query.dgvClaims.Rows.Cast(Of DataGridViewRow)().Single().DataBoundItem, DataRowView)
            Assert.Equal("007:30", claim("HoursClaimed"))
            query.butCancelClaim.PerformClick()
            ' The grid's own row changes to Cancelled after the button press, before any new
            ' query.
            Assert.Equal("Cancelled", CType(query.dgvClaims.Rows(0).DataBoundItem, DataRowView)("ISCaseClaimStatus"))
        End Using
        ' The cancellation is also written to ISCaseClaim.
        Assert.Equal("Cancelled", gblDBConnector.GetSQLValue($"Select ISCaseClaimStatus From ISCaseClaim Where ISCaseID = '{caseId}'"))

        ' Innovative solutions claims: CCMS holds none for the approval.
        Using innovation As New frmQryISInovationCases
            innovation.Show()
            innovation.butQuery.PerformClick()
            Assert.Equal("0 case claim(s), 0 payment(s)", innovation.lblStatus.Text)
        End Using
    End Sub

    ''' <summary>
    ''' A claim on the week 1811 case is looked up by today's clearing number in the legacy
    ''' remittance window. A claim made through the v2 API client is then looked up in the v2
    ''' window. Each must show a payment of the claimed hours at the same IS hourly rate.
    ''' </summary>
    <Fact>
    Public Sub RemittanceListsThePaymentsOfTheClearingNumber()
        Dim caseId = "IS" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' Uses week 1811, apart from the 1810 claim of the other IS test.
        AddISCase(caseId, "1811")
        CreateClaim(caseId, "1811")
        Using remittance As New frmRemittance
            remittance.Show()
            ' The clearing number is "C" followed by today's date as yyyyMMdd, the day the claim
            ' above was made.
            remittance.cmbClearingNumber.Text = "C" & Today.ToString("yyyyMMdd")
            remittance.butQuery.PerformClick()
            ' Only rows of this test's case are kept, since the same clearing number can also list
            ' other cases' payments.
            Dim payments = CType(remittance.dgvPayments.DataSource, DataTable).Rows.Cast(Of DataRow)().Where(Function(r) $"{r("CaseId")}" = caseId).ToList()
            ' 7.5 hours at the stand-in's IS hourly rate of 23.44.
            Assert.Equal(175.8D, CDec(Assert.Single(payments)("GSTExclusiveAmount")))
        End Using

        ' The CCMS v2 remittance service pays the service's IS case claim it received.
        clsCentreDetails.CCSServiceID = "190-" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' Registered again after the service ID changes, before the API client below is built from
        ' ServiceProvider.ServiceSettings.
        Bootstrap.RegisterDependencyInjection()
        ' TestDatabase.Pump waits on the claim task. The claim has 4 hours and a week ending
        ' today, under the service ID just set.
        TestDatabase.Pump(New CCSServiceProxy.CCMS.CCMSApiClient(CCSServiceProxy.ServiceProvider.ServiceSettings).CreateISCaseClaim(New CCSServiceProxy.CCMS.Entities.ISCaseClaim.CreateISCaseClaimInput With {
            .NewISCaseClaim = New CCSServiceProxy.CCMS.Entities.ISCaseClaim.NewISCaseClaim With {.ApprovalId = clsCentreDetails.CCSServiceID, .ISCaseId = caseId, .WeekEnding = Today, .HoursClaimed = "004:00"}}))
        Using remittance As New frmRemittancev2
            remittance.Show()
            remittance.txtClearingNumber.Text = "C" & Today.ToString("yyyyMMdd")
            remittance.butQuery.PerformClick()
            ' The query completes later, so the test waits for the status label to be set before
            ' reading it.
            TestDatabase.Pump(Function() remittance.lblStatus.Text <> "")
            ' One payment: the 4-hour claim, 4 × 23.44 = 93.76 GST exclusive, as checked next.
            Assert.Equal("1 payment(s)", remittance.lblStatus.Text)
            ' 4 hours at the stand-in's IS hourly rate.
            Assert.Equal(93.76D, CType(remittance.dgvPayments.DataSource, List(Of CCSServiceProxy.CCMS.Entities.Payment.Payment)).Single().GSTExclusiveAmount)
        End Using
    End Sub

    ''' <summary>
    ''' A case whose support and care hours are set up in CCMS is taken through every step. It is
    ''' downloaded and validated, an educator is named, its 4 IS hours are claimed, and the claim is
    ''' queried. The case viewer must then show the enrolment and the 5 care hours.
    ''' </summary>
    <Fact>
    Public Sub InclusionSupportCaseMadeInCcmsIsValidatedClaimedQueriedAndViewed()
        ' New service and case IDs, so the service holds only this test's case for them.
        Dim serviceId = "190-" & Guid.NewGuid().ToString("N").Substring(0, 8), caseId = "IS" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim enrolmentId = "E9" & Guid.NewGuid().ToString("N").Substring(0, 8), enrolmentGuid = Guid.NewGuid().ToString()
        clsCentreDetails.CCSServiceID = serviceId
        Bootstrap.RegisterDependencyInjection()
        ' The Monday of last week and its year-week, so the week is complete and falls inside the
        ' case's dates.
        Dim monday = clsYearWeekDates.GetMondayDateFromDate(Today).AddDays(-7), yearWeek = clsYearWeekDates.GetYWFromDate(monday)
        Dim childGuid = CStr(gblDBConnector.GetSQLValue($"Select ChildrenGuid From Children Where ID = {childId}"))
        ' Links the enrolment ID named in the case to the child, through the enrolment Guid.
        gblDBConnector.ExecuteNonQuery($"Insert Into CCSEnrolments (CCSEnrolmentsGuid, EnrolmentGuid, childGuid, enrolmentID) Values ('{Guid.NewGuid()}', '{enrolmentGuid}', '{childGuid}', '{enrolmentId}')")
        ' Last Monday's session has 4 IS hours, under the enrolment Guid above. These hours become
        ' the "004:00" claim checked later.
        gblDBConnector.ExecuteNonQuery($"Insert Into AccountTransactions (AccountTransactionsGUID, ChildGUID, YearWeek, TransDate, EntryType, Amount, SessionHours, SessionName, TypeOfCare, EnrolmentGuid, ISHours)
                                         Values ('{Guid.NewGuid()}', '{childGuid}', '{yearWeek}', #{monday:yyyy-MM-dd}#, 2, 100, 10, 'Full Day', 0, '{enrolmentGuid}', 4)")
        ' A user flagged as an inclusion support educator and given a CCS personnel ID. The
        ' validation window offers this user as the educator.
        gblDBConnector.ExecuteNonQuery("Insert Into UserDetails (Firstname, Surname, Login, Password1, Supervisor, InclusionSupportEducator, CCSPersonnelId) Values ('Kim', 'Helper', 'kim', 'pw', False, True, '4000000099')")
        ' The inclusion agency's case for the service and the child's enrolment, made in CCMS.
        Dim isCase = $"{{""ApprovalId"": ""{serviceId}"", ""ISCaseId"": ""{caseId}"", ""StartDate"": ""{monday.AddDays(-70):yyyy-MM-dd}"", ""EndDate"": ""{monday.AddDays(70):yyyy-MM-dd}"", " &
                     $"""CaseServiceType"": ""CBDC"", ""Status"": ""Approved"", ""CareProvision"": ""Shared"", ""ListOfISEnrolments"": [{{""EnrolmentId"": ""{enrolmentId}""}}], " &
                     $"""ListOfSupportHours"": [{{""PaymentType"": ""IDF Subsidy-Centre Based Care"", ""Period"": ""Weekly"", ""Hours"": ""010:00""}}], " &
                     $"""ListOfCareHours"": [{{""DayOfCare"": ""Monday"", ""PaymentType"": ""Standard"", ""DayHours"": ""5""}}]}}"
        ' The case runs from 70 days before to 70 days after the Monday, with weekly support of 10
        ' hours and 5 care hours on Mondays. Doubled braces in the interpolated string are literal
        ' braces in the JSON. The body is sent as UTF-8 JSON.
        Using http As New Net.Http.HttpClient(), body As New Net.Http.StringContent(isCase, Text.Encoding.UTF8, "application/json")
            ' A relative Uri that starts with "/" replaces any path of the endpoint's base URL.
            ' EnsureSuccessStatusCode throws unless the post succeeded, so the test stops before
            ' the forms run.
            TestDatabase.Pump(http.PostAsync(New Uri(New Uri(Global.EVNEFEN.My.MySettings.Default.KM_CCS_CCMSRestEndpointUrl), "/standin/iscases"), body)).EnsureSuccessStatusCode()
        End Using

        Using validation As New frmCCMSInclusionSupportValidation
            validation.Show()
            validation.btnDownloadCases.PerformClick()
            ' Waits until pnTop is enabled again before reading the status.
            TestDatabase.Pump(Function() validation.pnTop.Enabled)
            Assert.Equal("1 IS case enrolment(s) held.", validation.lblStatus.Text)
            validation.txtYearWeek.Text = yearWeek
            ' Validate runs on the typed week. Naming the educator then covers the session's IS
            ' hours, so the single session counts as valid.
            validation.btnValidate.PerformClick()
            validation.cboEducator.Text = "Kim Helper"
            validation.btnNameEducator.PerformClick()
            Assert.Equal("1 of 1 session(s) with IS hours are valid.", validation.lblStatus.Text)
        End Using
        Using upload As New frmCreateClaimv2
            upload.Show()
            upload.txtYearWeek.Text = yearWeek
            upload.btnList.PerformClick()
            upload.btnUpload.PerformClick()
            ' The upload runs in the background, so the test waits for pnTop before reading the
            ' result.
            TestDatabase.Pump(Function() upload.pnTop.Enabled)
            Assert.Equal("1 of 1 claim(s) made.", upload.lblStatus.Text)
        End Using
        Using query As New frmQryISSv2
            query.Show()
            query.cboCaseId.Text = caseId
            ' The claim's week ending is the Sunday, Monday plus six days.
            query.dtpWeekEnding.Value = monday.AddDays(6)
            query.btnQuery.PerformClick()
            ' Both conditions are needed: the panel is enabled again, and the grid has been given
            ' its table.
            TestDatabase.Pump(Function() query.pnTop.Enabled AndAlso query.grdClaims.DataSource IsNot Nothing)
            ' The claim carries the session's 4 IS hours.
            Assert.Equal("004:00", CType(query.grdClaims.DataSource, DataTable).Rows.Cast(Of DataRow).Single()("HoursClaimed"))
        End Using
        Using cases As New frmISCasesViewer
            cases.Show()
            Assert.Equal(enrolmentId, CType(cases.grdCases.DataSource, DataTable).Rows.Cast(Of DataRow).Single()("EnrolmentID"))
            ' "5" is the Monday care hours sent in the case.
            Assert.Equal("5", CType(cases.grdCareHours.DataSource, DataTable).Rows.Cast(Of DataRow).Single()("DayHours"))
        End Using
    End Sub

    ''' <summary>
    ''' The enrolment and attendance reports are printed after one synchronise, and the session
    ''' report after a session row is added. The payments report is printed next, then the IS claim
    ''' report after a claim on week 1812. Each printed text must carry the IDs, names or amounts
    ''' just created.
    ''' </summary>
    <Fact>
    Public Sub CcmsReportsPrintTheEnrolmentsSessionsAndPayments()
        ' The year-week of the day a week ago, so the attendance covers a finished week.
        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        Dim enrolmentId = CreateEnrolment()
        SendAttendance(enrolmentId, yearWeek)
        ' Brings the week's CCMS data into the local tables that the reports read.
        Call New SyncronizeCCMS().Syncronize(yearWeek, yearWeek)
        Using report As New frmCCMSEnrollments
            report.Show()
            ' The text of the report is read only after it has been printed to a file.
            Dim text = Printed(report.btnReport)
            Assert.Contains(enrolmentId, text)
            Assert.Contains("Ash Bea", text)
        End Using
        Using report As New frmCCMSEnrolmentsContactDet
            report.Show()
            Assert.Contains("Ann Ash", Printed(report.btnReport))
        End Using
        ' A session of the attendance on its Monday, as CCMS lists it.
        Dim attendanceId = CStr(gblDBConnector.GetSQLValue($"Select FaCSIAAttendanceID From CCMSAttendance Where FaCSIAEnrolmentID = '{enrolmentId}'"))
        ' A session of 10 hours on the week's Monday, for the session type report to list.
        gblDBConnector.ExecuteNonQuery($"Insert Into CCMSSessions (AttendanceID, SessionDate, SessionType, SessionHours) Values ('{attendanceId}', #{clsYearWeekDates.GetMondayDateFromYW(yearWeek):yyyy-MM-dd}#, 'Hrs', '010:00')")
        Using report As New frmCCMSSessionTypeReport
            report.Show()
            report.txtYearWeek.Text = yearWeek
            Dim text = Printed(report.btnReport)
            Assert.Contains("Ash Bea", text)
            Assert.Contains("010:00", text)
        End Using
        Using report As New frmCCMSPayments
            report.Show()
            report.txtYearWeek.Text = yearWeek
            Dim text = Printed(report.btnReport)
            Assert.Contains(enrolmentId, text)
            ' 95 is the fee, and so the payment, of the attendance sent.
            Assert.Contains("95", text)
        End Using

        Dim caseId = "IS" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' A separate IS case on week 1812, used only by the last report.
        AddISCase(caseId, "1812")
        CreateClaim(caseId, "1812")
        Using report As New frmISSReportSelection
            report.Show()
            report.txtYearWeek.Text = "1812"
            Dim text = Printed(report.btnReport)
            Assert.Contains(caseId, text)
            ' The claim's 7.5 hours at 23.44 come to 175.8, as in the remittance test.
            Assert.Contains("175.8", text)
        End Using
    End Sub

    ''' <summary>
    ''' CCMS's payment of 95 for the attendance is downloaded, and the child's week then shows it
    ''' after a synchronise.
    ''' </summary>
    <Fact>
    Public Sub PaymentsAreDownloadedAndWrittenIntoTheAccounts()
        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        SendAttendance(CreateEnrolment(), yearWeek)
        ' The child's account week, with its fee of 95 and nothing paid yet.
        gblDBConnector.ExecuteNonQuery($"Insert Into CCBSummary (ChildID, FamilyID, YearWeek, WeeklyFee, AmountDue) Values ({childId}, {familyId}, '{yearWeek}', 95, 95)")
        Using mdi As New Form With {.IsMdiContainer = True}
            mdi.Show()
            Dim payments As New frmQueryPaymentsCCBApprovals With {.MdiParent = mdi}
            payments.Show()
            payments.txtYearWeek.Text = yearWeek
            payments.butDownloadPayments.PerformClick()
            ' The downloaded payments of the approval add up to the 95 fee sent.
            Assert.Equal(95D, DecCheck(gblDBConnector.GetSQLValue($"Select Sum(GSTExclusiveAmount) From CCMSPayments Where CCBApprovalId = '{approvalId}'")))
        End Using
        ' Syncronize Accounts: the week's enrolments, attendances and payments, then the accounts.
        Call New SyncronizeCCMS().Syncronize(yearWeek, yearWeek)
        ' The single summary row inserted above for the child's week.
        Dim week = gblDBConnector.GetDataTable($"Select * From CCBSummary Where ChildID = {childId} And YearWeek = '{yearWeek}'").Rows(0)
        ' The synchronise step fills the week's CCB amount from the payment and marks it received.
        Assert.Equal(95D, DecCheck(week("CCBAmount")))
        Assert.True(BoolCheck(week("CCMSPaymentReceived")))
        ' The payment is posted to the child's transactions, stamped with the time it was (Jet's Now).
        Assert.Equal(95D, DecCheck(gblDBConnector.GetSQLValue($"Select Sum(Amount) From Transactions Where ChildID = {childId} And EntryType = {CInt(EntryTypes.CCB)} And ChgDate Is Not Null")))
        ' and the payments are stamped as transferred (an update over the joined tables).
        Assert.Equal(Today, CDate(gblDBConnector.GetSQLValue($"Select Max(CCMSPaymentsLastTransfered) From CCMSPayments Where CCBApprovalId = '{approvalId}'")))
    End Sub

    ''' <summary>
    ''' A payment line is stored a second time, with the same PaymentLineItemID as one already
    ''' downloaded. The next synchronise must leave only one row with that ID.
    ''' </summary>
    <Fact>
    Public Sub APaymentStoredTwiceIsKeptOnceWhenSynchronised()
        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        SendAttendance(CreateEnrolment(), yearWeek)
        Call New SyncronizeCCMS().Syncronize(yearWeek, yearWeek)
        ' The ID of a payment line downloaded by the first synchronise.
        Dim item = CStr(gblDBConnector.GetSQLValue($"Select Max(PaymentLineItemID) From CCMSPayments Where CCBApprovalId = '{approvalId}'"))
        ' A second row with the same line item ID and the same 95.
        gblDBConnector.ExecuteNonQuery($"Insert Into CCMSPayments (PaymentLineItemID, CCBApprovalId, GSTExclusiveAmount) Values ('{item}', '{approvalId}', 95)")
        Call New SyncronizeCCMS().Syncronize(yearWeek, yearWeek)
        ' Exactly one row with that line item ID remains after the second synchronise.
        Assert.Equal(1, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From CCMSPayments Where PaymentLineItemID = '{item}'")))
    End Sub

    ''' <summary>A pupil free day additional absence is split into sessions with no attended hours and its reason.</summary>
    <Fact>
    Public Sub PupilFreeDayAdditionalAbsenceSessionsAreAbsent()
        ' "Where 1 = 0" returns CCMSSessions with its columns but no rows, an empty table for
        ' GetSessions to add to. An extra decimal SessionHoursNum column is added, and the table
        ' is named so the DataSet holds it under CCMSSessions.
        Dim ds As New DataSet, sessions = gblDBConnector.GetDataTable("Select * From CCMSSessions Where 1 = 0"), day As New DataTable
        sessions.TableName = "CCMSSessions"
        sessions.Columns.Add("SessionHoursNum", GetType(Decimal))
        ds.Tables.Add(sessions)
        ' The columns of one day, typed Object, so the row can hold Nothing where a field is
        ' absent.
        For Each c In {"SessionType", "AbsComments", "TransDate", "Arrival", "Departure", "Amount", "AttendedHours", "Hours", "ISCaseId", "JET", "PreSchoolHours"}
            day.Columns.Add(c, GetType(Object))
        Next
        ' A day from 8:00 to 16:00 with 8 hours and 80, but typed as a pupil free day additional
        ' absence, with "Sick" as its comment.
        day.Rows.Add("Pupil Free Day Add Absence", "Sick", #3/4/2024#, #3/4/2024 8:00 AM#, #3/4/2024 4:00 PM#, 80, Nothing, 8, Nothing, False, Nothing)
        ' The first session made from the day, for long day care.
        Dim session = CType(New SessionCreatorLDC(ds).GetSessions(day.Rows(0), "LDC")(0), DataRow)
        ' The session has "000:00" attended hours despite its 8 hours on the day, and the day's
        ' comment becomes its additional absence reason.
        Assert.Equal("000:00 Sick", $"{session("AttendedHours")} {session("AdditionalAbsenceReason")}")
    End Sub

    ''' <summary>
    ''' Sending attendances is refused when support has expired. Before any record goes to CCMS a
    ''' "System currently not registered" box must be raised, and nothing may be shown as being
    ''' processed.
    ''' </summary>
    <Fact>
    Public Sub AttendanceUploadIsRefusedOnceSupportHasExpired()
        ' The maker's admin server gives the support expiry date; its stand-in refuses (expired).
        Dim fetch = New AdminApiClient(Global.EVNEFEN.My.MySettings.Default.KM_AdminUrl).FetchCentreDetails(clsCentreDetails.CentreGUID)
        ' Messages are pumped while waiting, instead of blocking on Result. A task whose
        ' continuation needs the UI thread could otherwise never complete.
        While Not fetch.IsCompleted
            Application.DoEvents()
        End While
        ' Value is read because the admin server gives a date for this centre.
        clsCentreDetails.SupportExpiryDate = fetch.Result.Centre.SupportExpiryDate.Value
        ' The date is before today, so support has expired.
        Assert.True(clsCentreDetails.SupportExpiryDate < Today)

        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        Using mdi As New Form With {.IsMdiContainer = True}
            mdi.Show()
            Dim upload As New frmCreateAttendance With {.MdiParent = mdi}
            upload.Show()
            upload.txtYearWeek.Text = yearWeek
            upload.butSendRecords.PerformClick()
            ' The whole list of answered boxes is given as the failure message, so an unexpected
            ' box's text is visible.
            Assert.True(messages.Any(Function(m) m.Contains("System currently not registered")), String.Join(Environment.NewLine, messages))
            ' The processing label stays empty, so no record was started.
            Assert.Equal("", upload.lblCurrentlyProcessing.Text)
        End Using
    End Sub

    ''' <summary>
    ''' An informal enrolment is uploaded and then listed as current. It is queried by its ID, given
    ''' an end date and cancelled. After each step the query window is run again and must show the
    ''' change.
    ''' </summary>
    <Fact>
    Public Sub EnrolmentIsCreatedQueriedUpdatedAndCancelled()
        ' The container is closed at the end rather than by Using, so the query window stays open
        ' across the update and cancel steps.
        Dim mdi As New Form With {.IsMdiContainer = True, .ClientSize = New Drawing.Size(1400, 1000)}
        mdi.Show()
        Dim enrolments As New frmEnrolments With {.MdiParent = mdi}
        enrolments.Show()
        enrolments.cbTypeOfRegistration.SelectedItem = "Informal"
        enrolments.dgvEnrolments.ClearSelection()
        ' Only the first row is selected, so only this child is uploaded. The confirm window the
        ' upload opens is answered by AnswerMessages.
        enrolments.dgvEnrolments.Rows(0).Selected = True
        enrolments.butUploadEnrolments.PerformClick()
        enrolments.Close()
        Dim enrolmentId = CStr(gblDBConnector.GetSQLValue($"Select FaCSIAEnrolmentID From CCMSEnrolments Where ChildID = {childId}"))
        ' IDs that CCMS assigns to enrolments start with "E".
        Assert.StartsWith("E", enrolmentId)
        ' With no end date the enrolment stays in the list of current enrolments.
        Dim current As New frmEnrolments With {.MdiParent = mdi}
        current.Show()
        ' The new enrolment is the first listed.
        Assert.Equal(enrolmentId, current.dgvEnrolments.Rows(0).Cells("EnrolmentID").Value)
        current.Close()

        Dim query As New frmEnrolmentsQuery With {.MdiParent = mdi}
        query.Show()
        query.txtEnrolmentID.Text = enrolmentId
        query.butQuery.PerformClick()
        Dim found = CType(query.dgvEnrolments.DataSource, DataTable).Rows.Cast(Of DataRow)().Single()
        Assert.Equal("Informal", found("Type"))
        ' The query shows no end date as an empty text.
        Assert.Equal("", found("EndDate"))

        Dim update As New frmUpdateEnrolments With {.MdiParent = mdi}
        update.Show()
        update.cbTypeOfRegistration.SelectedItem = "Informal"
        ' Refresh fills the list of informal enrolments, and the first item is selected.
        update.butRefresh.PerformClick()
        update.lvEnrolments.Items(0).Selected = True
        ' A ListView raises Click only for mouse clicks, not when an item is selected in code. The
        ' form's private handler is therefore called through reflection, and it loads the selected
        ' enrolment's details.
        update.GetType().GetMethod("lvEnrolments_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(update, {update.lvEnrolments, EventArgs.Empty})
        ' The start date loaded into the form matches the one stored for the enrolment.
        Assert.Equal(CDate(gblDBConnector.GetSQLValue($"Select StartDate From CCMSEnrolments Where FaCSIAEnrolmentID = '{enrolmentId}'")), update.dtpEnrolmentStartDate.Value)
        update.chkUpdateEndDate.Checked = True
        update.dtpEnrolmentEndDate.Value = #6/29/2018#
        ' The end date is sent only with chkUpdateEndDate checked.
        update.btnUpdateFaCSIAEnrolment.PerformClick()
        ' The same query window is run again and shows the new end date.
        query.butQuery.PerformClick()
        Assert.Equal("29/06/2018", CType(query.dgvEnrolments.DataSource, DataTable).Rows(0)("EndDate"))

        Dim cancel As New frmEnrolmentsCancel With {.MdiParent = mdi}
        cancel.Show()
        cancel.cbTypeOfRegistration.SelectedItem = "Informal"
        cancel.butRefresh.PerformClick()
        cancel.lvEnrolments.Items(0).Selected = True
        ' Cancels the enrolment selected in the refreshed list.
        cancel.btnCancelFaCSIAEnrolment.PerformClick()
        query.butQuery.PerformClick()
        ' The query now shows the enrolment as Cancelled.
        Assert.Equal("Cancelled", CType(query.dgvEnrolments.DataSource, DataTable).Rows(0)("Status"))
        mdi.Close()
    End Sub

    ''' <summary>
    ''' The attendance sent for the child's enrolment is synchronised from the query window. The
    ''' list must show it under the enrolment, and its attendance ID must reach the week's summary.
    ''' Its 10 hours must reach the sessions table.
    ''' </summary>
    <Fact>
    Public Sub CcmsAttendanceIsQueriedAndSynchronised()
        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        Dim enrolmentId = CreateEnrolment()
        SendAttendance(enrolmentId, yearWeek)
        ' The summary row of the week, into which the synchronise writes the attendance ID.
        gblDBConnector.ExecuteNonQuery($"Insert Into CCBSummary (ChildID, FamilyID, YearWeek, WeeklyFee) Values ({childId}, {familyId}, '{yearWeek}', 95)")
        Using mdi As New Form With {.IsMdiContainer = True}
            mdi.Show()
            Dim attendance As New frmQueryAttendance With {.MdiParent = mdi}
            attendance.Show()
            attendance.txtYearWeek.Text = yearWeek
            attendance.butSynchronizeWithFaHSCIA.PerformClick()
            ' Single fails unless exactly one attendance is listed for the week.
            Dim shown = attendance.lvAttendanceDetails.Items.Cast(Of ListViewItem)().Single()
            ' In the list, sub-item 3 is the enrolment ID and sub-item 4 is the attendance ID.
            Assert.Equal(enrolmentId, shown.SubItems(3).Text)
            Dim attendanceId = shown.SubItems(4).Text
            Assert.Equal(attendanceId, gblDBConnector.GetSQLValue($"Select AttendanceID From CCBSummary Where ChildID = {childId} And YearWeek = '{yearWeek}'"))
            ' The attendance's 10 hours are stored as its session hours.
            Assert.Equal("010:00", gblDBConnector.GetSQLValue($"Select SessionHours From CCMSSessions Where AttendanceID = '{attendanceId}'"))
        End Using
    End Sub

    ''' <summary>
    ''' A fee header is put into CCMS, synchronised into the fees window and uploaded with a contact
    ''' person picked by name. CCMS's current header must then carry that person's ID and the fee.
    ''' </summary>
    <Fact>
    Public Sub FeesAreDownloadedAndUploadedWithTheContactPerson()
        ' The approval's key person as Users' Synchronise stores it, and the fees CCMS holds.
        gblDBConnector.ExecuteNonQuery($"Insert Into Approvals_Users (CCBApprovalID, CCMSPersonnelId, Firstname, Lastname, IsCurrent, IsKeyPersonnel) Values ('{approvalId}', 'S77', 'Kim', 'Lee', True, True)")
        ' Specified fields are set to True, because the XML serialiser leaves a value-type field
        ' out of the request when its Specified flag is False.
        Dim service As New CCBApprovalInterface.FaCSIACCBApprovalInterface With {.Url = gblFaCSIA_URL}
        service.UpdateFees(New CCBApprovalInterface.UpdateFees_Input With {.CCBApprovalId = approvalId, .UpdateFeeHeader = New CCBApprovalInterface.UpdateFeeHeader With {
            .DoE = #7/1/2018#, .DoESpecified = True, .TransportService = "N", .EducationalPrograms = "Y", .ExcursionIncursion = "N", .ListOfUpdateFees = {New CCBApprovalInterface.UpdateFees With {.AgeGroup = "0-2 years", .Period = "Weekly", .RateMin = 95, .RateMax = 95}}}})
        Using fees As New frmCCBApprovalsFees
            fees.Show()
            ' Sync brings the fee header and the approval's users into the window.
            fees.ButSync.PerformClick()
            ' FindStringExact gives the index of the person's display name, or -1 if it is not
            ' listed, which would leave no person selected.
            fees.cmbMyChildContactPersonnelId.SelectedIndex = fees.cmbMyChildContactPersonnelId.FindStringExact("Kim Lee")
            fees.butUpload.PerformClick()
        End Using
        ' The approval is read back from CCMS, and the fee header marked current ("Y") is taken.
        Dim header = service.QueryCCBApproval(New CCBApprovalInterface.QueryCCBApproval_Input With {.CCBApprovalId = approvalId}).Approval.ListOfFeeHeaders.Single(Function(h) h.Current = "Y")
        ' The contact ID, age group and rate are compared as one string, so a failure shows all
        ' three at once.
        Assert.Equal("S77 0-2 years 95", $"{header.MyChildContactPersonnelId} {header.ListOfFees.Single().AgeGroup} {header.ListOfFees.Single().RateMin}")
    End Sub

    ''' <summary>
    ''' An adjustment belongs to an enrolment of no local child. Picking a child must not list it.
    ''' </summary>
    <Fact>
    Public Sub EntitlementAdjustmentsOfAnEnrolmentWithNoChildAreLeftOutWhenAChildIsPicked()
        ' The adjustment's enrolment ID matches no row of CCMSEnrolments.
        gblDBConnector.ExecuteNonQuery("Insert Into EntitlementAdjustments (EntitlementAdjustmentID, FaCSIAEnrolmentId) Values ('J1', 'E-UNKNOWN')")
        Using adjustments As New frmEntitlementAdjustmentsQuery
            adjustments.Show()
            ' A child entry is picked, at index 1.
            adjustments.cmbChildren.SelectedIndex = 1
            adjustments.butRefresh.PerformClick()
            ' Select with no filter returns every row, so the grid's table must hold none.
            Assert.Empty(DirectCast(adjustments.DataGridView1.DataSource, DataTable).Select())
        End Using
    End Sub

    ''' <summary>
    ''' An amount passed is typed into the week's attendance row and uploaded. CCMS must then hold
    ''' it for the approval.
    ''' </summary>
    <Fact>
    Public Sub EntitlementAdjustmentSendsTheAmountPassedOfTheRow()
        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        ' The local enrolment and the attendance of the week the form lists, ending on its Sunday.
        TestDatabase.Insert("CCMSEnrolments", "FaCSIAEnrolmentID", "E1", "ChildID", childId, "CCBApprovalId", approvalId)
        TestDatabase.Insert("CCMSAttendance", "FaCSIAEnrolmentID", "E1", "FaCSIAAttendanceID", "A1", "WeekEnding", clsYearWeekDates.GetMondayDateFromYW(yearWeek).AddDays(6))
        ' An authorised, current user for the approval, with the signed-in user's first and last
        ' names. If turns a name of Nothing into "".
        TestDatabase.Insert("Approvals_Users", "CCBApprovalID", approvalId, "Firstname", If(clsCentreDetails.KMLoginFirstName, ""), "Lastname", If(clsCentreDetails.KMLoginLastName, ""),
                            "IsCurrent", True, "IsAuthorisedPerson", True, "IsKeyPersonnel", False, "AuthorisationStatus", "Authorised", "SPPersonnelId", "S1")
        Using create As New frmEntitlementAdjustmentsCreate
            create.Show()
            create.txtYearWeek.Text = yearWeek
            create.cmdGetRecords.PerformClick()
            ' 25 is written straight into the cell of the first attendance row.
            create.dgvAttendances.Rows(0).Cells("AmountPassed").Value = 25
            create.dgvAttendances.CurrentCell = create.dgvAttendances.Rows(0).Cells("Child")
            create.butUpLoad.PerformClick()
        End Using
        Dim service As New CCMSCPOFRInterface.FaCSIAEntlAdjustCPOFR With {.Url = gblFaCSIA_URL}
        ' The 25 typed as AmountPassed comes back from CCMS's query as AmountNotPassedOn, the only
        ' adjustment of the approval.
        Assert.Equal(25D, service.QueryEntlAdjust(New CCMSCPOFRInterface.QueryEntlAdjust_Input With {.CCBApprovalId = approvalId}).ListOfCPOFRs_Query.Single().AmountNotPassedOn)
    End Sub

    ''' <summary>
    ''' The template books Tuesdays. Over weeks 1811 to 1813, the Global update must leave the weeks
    ''' holding a generated fee untouched. The week whose only booking has no generated fee must be
    ''' rebooked from the template, so each week still holds one row.
    ''' </summary>
    <Fact>
    Public Sub GlobalBookingsUpdateBooksTheWeeksWithoutGeneratedFeesAndLeavesTheOthers()
        Dim sessionId = AddSession()
        ' The template: the session on day 3, hourly.
        gblDBConnector.ExecuteNonQuery($"Insert Into Bookings (ChildID, DayOfWeekNo, SessionID, TypeOfCare, SessionType, Jet) Values ({childId}, 3, {sessionId}, 0, 'Hrs', False)")
        ' Weeks 1811 and 1813 hold a generated fee on their Monday; week 1812 an old booking on its Monday.
        For Each week In {("1811", True), ("1812", False), ("1813", True)}
            ' One Monday row per week, DayOfWeekNo 2, fee 60. FeeGenerated is set only for 1811
            ' and 1813.
            gblDBConnector.ExecuteNonQuery($"Insert Into Transactions (ChildID, FamilyID, YearWeek, EntryType, EntryID, TransDate, DayOfWeekNo, Amount, FeeGenerated) " &
                                           $"Values ({childId}, {familyId}, '{week.Item1}', {CInt(EntryTypes.Fees)}, {sessionId}, #{clsYearWeekDates.GetMondayDateFromYW(week.Item1):yyyy-MM-dd}#, 2, 60, {week.Item2})")
        Next
        Using update As New frmGlobalBookingsUpdate2
            update.Show()
            update.butSelectAll.PerformClick()
            update.txtFromWeek.Text = "1811"
            update.txtToWeek.Text = "1813"
            ' Updates all children over 1811 to 1813.
            update.butUpdate.PerformClick()
        End Using
        ' The generated weeks keep their one fee; week 1812 is booked again from the template, on its Tuesday.
        For Each week In {("1811", "2"), ("1812", "3"), ("1813", "2")}
            ' 1811 and 1813 still hold their Monday (2). 1812 holds the template's Tuesday (3).
            Assert.Equal(week.Item2, $"{gblDBConnector.GetSQLValue($"Select DayOfWeekNo From Transactions Where ChildID = {childId} And YearWeek = '{week.Item1}'")}")
            ' One row per week, so the old 1812 booking was replaced and not added to.
            Assert.Equal(1, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From Transactions Where ChildID = {childId} And YearWeek = '{week.Item1}'")))
        Next
    End Sub

    ''' <summary>An enrolment message and an attendance message whose source ID is the same as the enrolment's ID.</summary>
    <Fact>
    Public Sub RetrievedMessagesShowTheChildOfEnrolmentMessagesOnly()
        ' An enrolment of the test's child, with the child's name stored on it.
        TestDatabase.Insert("CCMSEnrolments", "FaCSIAEnrolmentID", "E1", "ChildID", childId, "ChildFirstName", "Bea", "ChildLastName", "Ash")
        TestDatabase.Insert("CCMSMessages", "MessageID", "M1", "Source", "Enrolment", "SourceID", "E1", "Type", "Info", "Generated", Today)
        ' An attendance message with the same source ID as the enrolment message above.
        TestDatabase.Insert("CCMSMessages", "MessageID", "M2", "Source", "Attendance", "SourceID", "E1", "Type", "Info", "Generated", Today)
        Using mdi As New Form With {.IsMdiContainer = True}
            mdi.Show()
            Dim retrieve As New frmRetrieveMessages With {.MdiParent = mdi}
            retrieve.Show()
            ' Maps each listed message ID (sub-item 2) to its trimmed child column (sub-item 6).
            ' ToDictionary throws if a message is listed twice.
            Dim childOf = retrieve.lvMessages.Items.Cast(Of ListViewItem)().ToDictionary(Function(i) i.SubItems(2).Text, Function(i) i.SubItems(6).Text.Trim())
            ' Only the enrolment message shows the child. The attendance message's column is
            ' empty, although its source ID matches the enrolment.
            Assert.Equal({"Bea Ash", ""}, {childOf("M1"), childOf("M2")})
        End Using
    End Sub

    ''' <summary>
    ''' CCMS v2 Retrieve Messages, for the last week and with no dates: the service's 31 messages,
    ''' more than a page of 30, are all received.
    ''' </summary>
    <Fact>
    Public Sub V2MessagesOfMoreThanAPageAreAllReceived()
        ' Each way of retrieving runs as its own pass, with a new service ID. Each pass's 31
        ' messages are then the only ones the service holds for that ID.
        For Each retrieve In {Sub(f As frmRetrieveMessagesv2) f.btnLastWeek.PerformClick(), Sub(f As frmRetrieveMessagesv2) f.butRetrieveMessages.PerformClick()}
            clsCentreDetails.CCSServiceID = "190-" & Guid.NewGuid().ToString("N").Substring(0, 8)
            ' Registered again so the API client built next uses the new service ID.
            Bootstrap.RegisterDependencyInjection()
            ' 31 claims, one message each, so the messages fill one page of 30 and spill onto a
            ' second.
            For claim = 1 To 31
                TestDatabase.Pump(New CCSServiceProxy.CCMS.CCMSApiClient(CCSServiceProxy.ServiceProvider.ServiceSettings).CreateISCaseClaim(New CCSServiceProxy.CCMS.Entities.ISCaseClaim.CreateISCaseClaimInput With {
                    .NewISCaseClaim = New CCSServiceProxy.CCMS.Entities.ISCaseClaim.NewISCaseClaim With {.ApprovalId = clsCentreDetails.CCSServiceID, .ISCaseId = "IS1", .HoursClaimed = "001:00"}}))
                ' The stand-in times each message to the second, so at most 20 share one.
                Threading.Thread.Sleep(50)
            Next
            ' Cleared so that Single below sees only this pass's message box.
            messages.Clear()
            Using form As New frmRetrieveMessagesv2
                form.Show()
                retrieve(form)
                ' The retrieval ends with a box, answered by the closer timer, so the wait lasts
                ' until a text is recorded.
                TestDatabase.Pump(Function() messages.Any())
            End Using
            ' One box reports all 31 messages received.
            Assert.Contains("31 New Messages", Assert.Single(messages))
        Next
    End Sub

    ''' <summary>Vacancies: a week uploaded a second time keeps its seven days in the database.</summary>
    <Fact>
    Public Sub VacanciesOfAWeekUploadedTwiceKeepTheWeeksDays()
        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        Dim stored As New List(Of Integer)
        ' The closer timer answers only message boxes and enrolment confirms. This timer closes
        ' each visible vacancy return window, which would otherwise hold up the upload.
        Dim shut As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler shut.Tick, Sub()
                                  For Each shown In Application.OpenForms.OfType(Of frmDisplayVacanciesReturnMessage)().Where(Function(f) f.Visible).ToList()
                                      shown.Close()
                                  Next
                              End Sub
        shut.Start()
        Using vacancies As New frmVaccancies
            vacancies.Show()
            vacancies.txtWeekNo.Text = yearWeek
            For upload = 1 To 2
                vacancies.btnUpload.PerformClick()
                ' The count of the approval's vacancy rows for the week, read after each upload.
                stored.Add(CInt(gblDBConnector.GetSQLValue($"Select Count(*) From Vacancy Where ApprovalID = '{approvalId}' And YearWeek = '{yearWeek}'")))
            Next
        End Using
        ' Disposed so it does not keep ticking after the test.
        shut.Dispose()
        ' Seven rows after the first upload, and still seven after the second.
        Assert.Equal({7, 7}, stored)
    End Sub

    ''' <summary>A CCR payment of the week is taken off the child's amount due, as the CCB payment is.</summary>
    <Fact>
    Public Sub ACcrPaymentIsTakenOffTheWeeksAmountDue()
        ' A CCR payment line of 20 is added to the week that CCMS paid 95, and the accounts are
        ' synchronised again.
        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        SendAttendance(CreateEnrolment(), yearWeek)
        ' The surcharge, excursion and credit columns are set to 0, with the fee and amount due
        ' both at 95.
        gblDBConnector.ExecuteNonQuery($"Insert Into CCBSummary (ChildID, FamilyID, YearWeek, WeeklyFee, Surcharges, Excursions, Credits, AmountDue) Values ({childId}, {familyId}, '{yearWeek}', 95, 0, 0, 0, 95)")
        Call New SyncronizeCCMS().Syncronize(yearWeek, yearWeek)
        ' The first payment stored by the synchronise. Its enrolment and attendance tie the CCR
        ' line below to the same week.
        Dim paid = gblDBConnector.GetDataTable($"Select * From CCMSPayments Where CCBApprovalId = '{approvalId}'").Rows(0)
        ' The line item ID "CCR-" with the child ID cannot clash with the IDs CCMS assigned.
        TestDatabase.Insert("CCMSPayments", "PaymentLineItemID", "CCR-" & childId, "CCBApprovalId", approvalId, "EnrolmentID", paid("EnrolmentID"), "AttendanceID", paid("AttendanceID"),
                            "PaymentType", "CCR Payment", "GSTExclusiveAmount", 20D)
        Call New SyncronizeCCMS().Syncronize(yearWeek, yearWeek)
        Dim week = gblDBConnector.GetDataTable($"Select * From CCBSummary Where ChildID = {childId} And YearWeek = '{yearWeek}'").Rows(0)
        ' The amount due is 95 − 95 CCB − 20 CCR = −20, with CCB 95 and CCR 20 recorded on the
        ' week.
        Assert.Equal({95D, 20D, -20D}, {DecCheck(week("CCBAmount")), DecCheck(week("CCRAmount")), DecCheck(week("AmountDue"))})
    End Sub

    ''' <summary>
    ''' The centre type is changed and refreshed, then the same hours are estimated with a fee of
    ''' 400.01 and CCR. Only 37.5 of the 50 hours count, and the CCR is rounded up.
    ''' </summary>
    <Fact>
    Public Sub CcbEstimateOfAFamilyDayCareCentreCountsAtMost37AndAHalfHoursAndRaisesTheRebateToTheNextCent()
        gblDBConnector.ExecuteNonQuery("Update CentreDetails Set TypeOfCentre = 4")
        Assert.True(clsCentreDetails.RefreshCentreDetails())
        Using estimator As New frmCCBEstimator
            estimator.Show()
            estimator.txtYearWeek.Text = "1810"
            estimator.txtCCBPercentage.Text = "50"
            estimator.txtNominatedHours.Text = "50"
            estimator.txtWeeklyHours.Text = "50"
            estimator.txtWeeklyFee.Text = "400.01"
            estimator.chkEstimateCCR.Checked = True
            ' 37.5 × 4.30 × 1.3333 × 0.5 = 107.497…, shown as 107.50. The gap is 400.01 − 107.50 =
            ' 292.51.
            estimator.butEstimate.PerformClick()
            ' 4.30 an hour with family day care's 1.3333 for 37.5 of the 50 hours, at 50 per cent.
            Assert.Equal("107.50", estimator.txtCCBAmount.Text)
            ' The rebate on the gap of 292.51 is 124.31675, raised to the next cent.
            Assert.Equal("124.32", estimator.txtCCRAmount.Text)
        End Using
    End Sub

    ''' <summary>
    ''' An attendance is synchronised into the week, then cancelled in CCMS. The next synchronise
    ''' must clear the week's attendance ID.
    ''' </summary>
    <Fact>
    Public Sub BatchSynchronisedAfterItsAttendanceWasCancelledClearsTheWeek()
        Dim yearWeek = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        Dim enrolmentId = CreateEnrolment()
        SendAttendance(enrolmentId, yearWeek)
        gblDBConnector.ExecuteNonQuery($"Insert Into CCBSummary (ChildID, FamilyID, YearWeek, WeeklyFee) Values ({childId}, {familyId}, '{yearWeek}', 95)")
        Dim generator As New AttendanceGenerator()
        ' An empty return means the synchronise raised no error.
        Assert.Equal("", generator.Attendances_Synchronize(generator.AttendanceDataSet, "", approvalId))
        Dim attendanceId = $"{gblDBConnector.GetSQLValue($"Select FaCSIAAttendanceID From CCMSAttendance Where FaCSIAEnrolmentID = '{enrolmentId}'")}"
        ' The first synchronise wrote CCMS's attendance ID into the summary row inserted above.
        Assert.Equal(attendanceId, $"{gblDBConnector.GetSQLValue($"Select AttendanceID From CCBSummary Where ChildID = {childId} And YearWeek = '{yearWeek}'")}")

        Assert.True(Attendances_Cancel(approvalId, enrolmentId, attendanceId))
        Assert.Equal("", generator.Attendances_Synchronize(generator.AttendanceDataSet, "", approvalId))
        ' String interpolation turns an empty or DBNull value into "". The cancelled attendance no
        ' longer appears against the week.
        Assert.Equal("", $"{gblDBConnector.GetSQLValue($"Select AttendanceID From CCBSummary Where ChildID = {childId} And YearWeek = '{yearWeek}'")}")
    End Sub

    ''' <summary>
    ''' The user authorised for the centre's approval and holding only a row neither current nor
    ''' authorised for another: the other approval gives the warning, not the first one's details.
    ''' </summary>
    <Fact>
    Public Sub AnApprovalTheUserIsNotAuthorisedForGivesTheWarningAfterOneTheUserIsAuthorisedFor()
        ' The first row is current and authorised for the test's approval (S1). The second is
        ' neither current nor authorised, and is for "OTHER" (S2). Both rows use the signed-in
        ' user's names.
        For Each row In {(approvalId, True, "Authorised", "S1"), ("OTHER", False, "Pending", "S2")}
            TestDatabase.Insert("Approvals_Users", "CCBApprovalID", row.Item1, "Firstname", If(clsCentreDetails.KMLoginFirstName, ""), "Lastname", If(clsCentreDetails.KMLoginLastName, ""),
                                "IsCurrent", row.Item2, "IsAuthorisedPerson", True, "IsKeyPersonnel", False, "AuthorisationStatus", row.Item3, "SPPersonnelId", row.Item4)
        Next
        Dim warning As String = Nothing
        ' Sets the authorised person's details from the first approval.
        SetAuthorisedPersonDetails(approvalId, warning)
        Assert.Equal((True, "S1"), (clsCentreDetails.AuthorisedIsAuthorised, clsCentreDetails.AuthorisedPersonnelID))
        ' The warning is both returned and put in the output argument.
        Assert.Equal("Current User not Authorised Yet", SetAuthorisedPersonDetails("OTHER", warning))
        ' The flag from the first approval is reset to False and not kept.
        Assert.Equal(("Current User not Authorised Yet", False), (warning, clsCentreDetails.AuthorisedIsAuthorised))
    End Sub

    ''' <summary>
    ''' User Profiles: two staff named Ann S., sent to CCMS with no provider personnel ID by the
    ''' authorised user, are both kept there, as Synchronise All shows.
    ''' </summary>
    <Fact>
    Public Sub TwoStaffOfOneFirstNameAndInitialSentToCcmsAreBothKept()
        ' The signed-in user, authorised for the approval, who sends the staff to CCMS.
        TestDatabase.Insert("Approvals_Users", "CCBApprovalID", approvalId, "Firstname", If(clsCentreDetails.KMLoginFirstName, ""), "Lastname", If(clsCentreDetails.KMLoginLastName, ""),
                            "IsCurrent", True, "IsAuthorisedPerson", True, "IsKeyPersonnel", False, "AuthorisationStatus", "Authorised", "SPPersonnelId", "S1")
        For Each surname In {"Smith", "Stone"}
            ' Two users who share a first name and a surname initial, with no CCMS personnel ID.
            TestDatabase.Insert("UserDetails", "Firstname", "Ann", "Surname", surname, "Login", surname, "Password1", "pw")
        Next
        Using users As New frmUsers
            users.Show()
            users.tabUsers.SelectedTab = users.tabCCMSDetails
            For Each surname In {"Smith", "Stone"}
                ' Each user's row is found by surname, through its bound DataRowView.
                users.dgvUsers.Rows.Cast(Of DataGridViewRow)().Single(Function(r) $"{CType(r.DataBoundItem, DataRowView)("Surname")}" = surname).Selected = True
                ' Each user is given the same date of engagement and start date before being sent.
                users.txtDOE.Text = "01/01/2019" : users.txtStartDate.Text = "01/01/2019"
                users.butUpdateCCMS.PerformClick()
            Next
            ' Synchronise All reloads the approval's users from CCMS into Approvals_Users.
            users.butSynchronizeAll.PerformClick()
        End Using
        ' Both staff are listed under the approval.
        Assert.Equal(2, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From Approvals_Users Where CCBApprovalID = '{approvalId}' And Firstname = 'Ann'")))
    End Sub

    ''' <summary>The age the rolls and reports show: a child six days short of three is 2Y 11M.</summary>
    <Fact>
    Public Sub AChildDaysShortOfThreeIsTwoYearsElevenMonthsOld()
        ' Two years and eleven whole months have passed, and the twelfth month is six days short,
        ' so it is not counted.
        Assert.Equal("2Y 11M", CalcAge(#3/20/2016#, #3/14/2019#))
    End Sub

End Class
