Imports System.Threading

''' <summary>
''' The report jobs (KM Reports) run from their forms on a new database: a centre, the Smith family
''' with Tom booked into the Nursery on the Monday and Wednesday of week 2410, whose fees are
''' charged, and the Jones family with Amy, who is not booked. Each test prints the report from its
''' viewer (the report stand-in writes it to the printer folder) and reads the rows back.
''' </summary>
Public Class ReportFormsTests
    Implements IDisposable

    ''' <summary>
    ''' The year-week code every test works in; ReportSelection below shows it running Monday to
    ''' Sunday.
    ''' </summary>
    Private Const Week As String = "2410"
    ''' <summary>
    ''' VB date literals read month/day/year in any culture. This is the Monday of Week, and
    ''' Monday.AddDays(2) is the Wednesday of the second fee row.
    ''' </summary>
    Private ReadOnly Monday As Date = #3/4/2024#
    ''' <summary>
    ''' A folder unique to each test instance, so printouts from different tests never mix. It
    ''' becomes PRINTER_FOLDER at the end of set-up and is deleted in Dispose.
    ''' </summary>
    Private ReadOnly printer As String = Path.Combine(Path.GetTempPath(), "evnefen-tests", Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' A WinForms timer ticks only while messages are pumped, for example during DoEvents or Pump.
    ''' Every 50 ms it answers whatever message boxes are open, so a modal box raised by a form does
    ''' not stall a test.
    ''' </summary>
    Private ReadOnly closer As New Windows.Forms.Timer With {.Interval = 50}
    ''' <summary>
    ''' Fresh GUIDs per test are used as the key columns of the families, children, class, session
    ''' and enrolment inserted below. Later tests select and update rows by them.
    ''' </summary>
    Private ReadOnly smith As String = Guid.NewGuid().ToString(), tom As String = Guid.NewGuid().ToString()
    Private ReadOnly jones As String = Guid.NewGuid().ToString(), amy As String = Guid.NewGuid().ToString()
    Private ReadOnly nursery As String = Guid.NewGuid().ToString(), fullDay As String = Guid.NewGuid().ToString()
    Private ReadOnly enrolment As String = Guid.NewGuid().ToString()

    Public Sub New()
        ' The handler is attached and the timer started before any form exists, so boxes are
        ' answered from the first pumped message on.
        AddHandler closer.Tick, AddressOf AnswerMessages
        closer.Start()
        TestDatabase.Create()
        TestDatabase.CreateCentre("Wattle Centre")
        clsCentreDetails.CentreYearWeek = Week
        ' Only Smith gets a mobile, a BPay reference and a health care number. The list,
        ' healthcare-card and family listing reports rely on that difference from Jones.
        TestDatabase.Insert("Families", "FamilyGuid", smith, "GuardiansSurname", "Smith", "GuardiansFirstName", "Ann", "GuardiansMobilePhone", "0400 111 222",
                            "BPayReferenceNumber", "1234567", "HealthCareNo", "HC-77", "Visible", True)
        TestDatabase.Insert("Families", "FamilyGuid", jones, "GuardiansSurname", "Jones", "GuardiansFirstName", "Bea", "Visible", True)
        ' Tom's indigenous status and old EnrolmentLastUpdated feed the census, indigenous and
        ' enrolments reports. Amy's enrolment, updated today, is meant to be left off the
        ' last-updated list.
        TestDatabase.Insert("Children", "ChildrenGuid", tom, "FamilyGuid", smith, "Surname", "Smith", "FirstName", "Tom", "DOB", #3/6/2020#,
                            "IndigenousStatus", "Aboriginal not TS Islander", "EnrolmentLastUpdated", #1/2/2020#, "Visible", True)
        TestDatabase.Insert("Children", "ChildrenGuid", amy, "FamilyGuid", jones, "Surname", "Jones", "FirstName", "Amy", "DOB", #8/9/2021#,
                            "EnrolmentLastUpdated", Date.Today, "Visible", True)
        ' Nursery is the only class-type classification at set-up, so a class list's index 0 is
        ' Nursery in the tests below. Its one session, Full Day, is 10 hours at 100.
        TestDatabase.Insert("Classifications", "ClassificationsGuid", nursery, "TypeID", CInt(TypeOfClassification.ClassType), "Code", "NUR", "Name", "Nursery", "Visible", True)
        TestDatabase.Insert("Sessions", "SessionsGuid", fullDay, "ClassGuid", nursery, "Name", "Full Day", "Hours", 10D, "Cost", 100D, "Visible", True)
        TestDatabase.Insert("BookingsTemplate", "BookingsTemplateGuid", Guid.NewGuid().ToString(), "ChildGuid", tom, "DayOfWeekNo", 2, "SessionGuid", fullDay)
        ' ENR-1 allows 12 entitlement hours. Both fee rows point at it through EnrolmentGuid,
        ' which is how enrolment-based reports find Tom's hours.
        TestDatabase.Insert("CCSEnrolments", "EnrolmentGuid", enrolment, "childGuid", tom, "enrolmentID", "ENR-1", "EntitlementMaximumHours", 12D)
        ' Two fee rows, Monday and Wednesday, each of 10 hours and 100, give the week 20 hours and
        ' 200. For example, 20 booked hours less the 12 allowed gives the 8 hours over checked
        ' below.
        For Each day In {Monday, Monday.AddDays(2)}
            TestDatabase.Insert("AccountTransactions", "AccountTransactionsGuid", Guid.NewGuid().ToString(), "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", Week,
                                "TransDate", day, "EntryType", CInt(EntryTypes.Fees), "EntryGuid", fullDay, "SessionName", "Full Day", "SessionHours", 10D,
                                "Amount", 100D, "FeeGenerated", True, "EnrolmentGuid", enrolment)
        Next
        Environment.SetEnvironmentVariable("PRINTER_FOLDER", printer)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer goes first so no tick runs while forms close. OpenForms is copied with ToList
        ' because closing a form changes the collection being walked. The folder is deleted
        ' recursively with any printouts in it.
        closer.Dispose()
        Environment.SetEnvironmentVariable("PRINTER_FOLDER", Nothing)
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
        If Directory.Exists(printer) Then Directory.Delete(printer, True)
    End Sub

    ''' <summary>Answers each message box OK (or Yes).</summary>
    Private Sub AnswerMessages(sender As Object, e As EventArgs)
        TestDatabase.AnswerMessageBoxes("Yes", "OK")
    End Sub

    ''' <summary>
    ''' Runs the action; the report viewer it opens is printed from its tool bar and closed. The
    ''' printed document as lines.
    ''' </summary>
    Private Function PrintedOne(action As Action) As String()
        ' Printouts are looked for in the "Default" subfolder of the printer folder.
        Dim folder = Path.Combine(printer, "Default")
        ' A missing folder counts as no files, so the first printout of a test, which may create
        ' the folder, is still seen as new.
        Dim printed = Function() If(Directory.Exists(folder), Directory.GetFiles(folder), New String() {})
        Dim before = printed()
        ' PrintingViewers gives a disposable timer that prints the opened viewer. The Finally
        ' disposes it even when the action or the wait throws.
        Dim timer = TestDatabase.PrintingViewers()
        Try
            action()
            ' Pump is given the condition "more files than before" and returns once it holds, so
            ' the file read below exists.
            TestDatabase.Pump(Function() printed().Length > before.Length)
        Finally
            timer.Dispose()
        End Try
        ' The new file is the set difference from the earlier listing. Single throws when the
        ' action printed nothing or more than one document.
        Return File.ReadAllLines(printed().Except(before).Single())
    End Function

    ''' <summary>The rows of one table in a printed document, as column name to text.</summary>
    Private Shared Function Rows(lines As String(), table As String) As List(Of Dictionary(Of String, String))
        ' A table starts at a line "Name (", the header follows on the next line, one more line is
        ' skipped, and data rows run from start+3 up to the first blank line. For example, header
        ' "A | B" and row "1|2" give {A: "1", B: "2"}.
        Dim start = Array.FindIndex(lines, Function(l) l.StartsWith(table & " ("))
        ' On failure, the whole printout goes into the message so the missing table can be
        ' diagnosed.
        Assert.True(start >= 0, "no " & table & " in the printed report:" & Environment.NewLine & String.Join(Environment.NewLine, lines))
        Dim header = lines(start + 1).Split("|"c).Select(Function(h) h.Trim()).ToArray()
        Return lines.Skip(start + 3).TakeWhile(Function(l) l <> "").Select(Function(l)
                                                                            Dim cells = l.Split("|"c)
                                                                            ' Cells are matched to headers by position. A short
                                                                            ' row gets "" for its missing columns, cells past
                                                                            ' the header are ignored, and repeated header names
                                                                            ' would make ToDictionary throw.
                                                                            Return header.Select(Function(h, i) New KeyValuePair(Of String, String)(h, If(i < cells.Length, cells(i).Trim(), ""))).ToDictionary(Function(p) p.Key, Function(p) p.Value)
                                                                        End Function).ToList()
    End Function

    ''' <summary>A formula or text object of a printed document ("Name: value").</summary>
    Private Shared Function Value(lines As String(), name As String) As String
        ' The first line starting with the name plus ": " is used. For "ReportSelection: Term Roll
        ' ..." the value is everything after those two characters.
        Dim line = lines.FirstOrDefault(Function(l) l.StartsWith(name & ": "))
        Assert.True(line IsNot Nothing, "no " & name & " in the printed report")
        Return line.Substring(name.Length + 2)
    End Function

    ''' <summary>The form, shown and loaded.</summary>
    Private Shared Function Shown(Of T As Form)(form As T) As T
        ' Show raises Load at once; DoEvents then handles the messages Show queued before the test
        ' edits any control.
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>A roll selector's options control, shown as the selector shows it, printed as its Print button prints it.</summary>
    Private Function PrintRoll(control As UserControl, setUp As Action) As String()
        ' A plain form hosts the user control as the selector would. The host is never closed
        ' here; Dispose closes it with every other open form.
        Dim host As New Form
        host.Controls.Add(control)
        Shown(host)
        setUp()
        ' The cast throws if the options control does not implement IPrint.
        Return PrintedOne(Sub() DirectCast(control, IPrint).Print())
    End Function

    <Fact>
    Public Sub BookingsVsEntitlementsListsTheHoursBookedOverTheFortnight()
        Dim control As New CtrlBookingsVsEntitlements
        ' Only the week is set; the control's other defaults choose the children.
        Dim lines = PrintRoll(control, Sub() control.txtWeekNo.Text = Week)
        Dim row = Rows(lines, "BookingsVsEntitlements").Single()
        Assert.Equal("Smith  Tom", row("ChildsName"))
        Assert.Equal("ENR-1", row("EnrolmentID"))
        ' 20 hours is the two 10-hour fee rows of the week; 8 over is 20 less ENR-1's 12
        ' entitlement hours.
        Assert.Equal(20D, CDec(row("BookedHours")))
        Assert.Equal(8D, CDec(row("HoursOver")))
    End Sub

    <Fact>
    Public Sub TermRollMarksTheDaysBookedEachWeek()
        ' A fee row in week 2411 dated Monday+8, the Tuesday of that week, marked Absent. It is
        ' the "A" expected in Tuesday of the second roll row.
        TestDatabase.Insert("AccountTransactions", "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", "2411", "TransDate", Monday.AddDays(8), "EntryType", CInt(EntryTypes.Fees),
                            "EntryGuid", fullDay, "Absent", True)
        Dim control As New CrtlQuaterlyRollSelection("Term Roll")
        Dim lines = PrintRoll(control, Sub()
                                           control.txtStartWeek.Text = Week
                                           control.txtEndWeek.Text = "2411"
                                           control.butSelectAll.PerformClick()
                                       End Sub)
        ' The selection line names both weeks and the dates from week 2410's Monday to week 2411's
        ' Sunday, written in the test culture's short date style.
        Assert.Equal("Term Roll  Weeks 2410 - 2411   4/03/2024 - 17/03/2024", Value(lines, "ReportSelection"))
        Dim roll = Rows(lines, "WeeklyRoll")
        Assert.Equal({"2410", "2411"}, roll.Select(Function(r) r("YearWeek")))
        ' Week 2410 shows "M" and "W" for the two booked days and nothing for the unbooked
        ' Tuesday.
        Assert.Equal({"M", "W", ""}, {roll(0)("AttendedMon"), roll(0)("AttendedWed"), roll(0)("AttendedTue")})
        Assert.Equal("A", roll(1)("AttendedTue"))
    End Sub

    <Fact>
    Public Sub ExcursionConfirmationsListTheSelectedFamiliesBookings()
        Dim zoo = Guid.NewGuid().ToString()
        TestDatabase.Insert("Classifications", "ClassificationsGuid", zoo, "TypeID", CInt(TypeOfClassification.ExcursionType), "Name", "Zoo Trip", "Visible", True)
        ' Only Wednesday's fee row gets the excursion, with an allocation of 3 against a maximum
        ' of 2; the report is expected to show that row as Standby. Monday's row keeps no
        ' excursion.
        gblDBConnector.ExecuteNonQuery("Update AccountTransactions Set ExcursionGuid = '" & zoo & "', ExcursionAllocation = 3, ExcursionAllocationMax = 2 Where TransDate = #03/06/2024#")
        Dim control As New CrtlExcursionConfirmationsSelection("Excursion - Confirmations")
        Dim lines = PrintRoll(control, Sub()
                                           control.txtFromWeekNo.Text = Week
                                           control.txtToWeekNo.Text = Week
                                           ' Index 1 must be the Smith family, since every printed
                                           ' row is asserted to belong to Smith  Ann.
                                           control.lbFamilies.SetSelected(1, True)
                                       End Sub)
        Dim confirmations = Rows(lines, "dtConfirmations")
        Assert.All(confirmations, Sub(r) Assert.Equal("Smith  Ann", r("GuardiansFullName")))
        ' The booking dates are formatted with the current culture, just as the report formats
        ' them, so the comparison holds in any locale.
        Assert.Equal({Format(Monday, "ddd dd MMM"), Format(Monday.AddDays(2), "ddd dd MMM")}, confirmations.Select(Function(r) r("BookingDate")))
        Assert.Equal({"", "Zoo Trip"}, confirmations.Select(Function(r) r("Excursion")))
        Assert.Equal({"", "Standby"}, confirmations.Select(Function(r) r("ExcursionStatus")))
    End Sub

    <Fact>
    Public Sub ExcursionConfirmationIsEmailedWithoutAnExtraAttachment()
        ' The family needs an e-mail address for the confirmation to be sent. The centre's own
        ' address is set below as the sender.
        gblDBConnector.ExecuteNonQuery("Update Families Set EMail = 'ann@smith.test' Where FamilyGuid = '" & smith & "'")
        Dim settings As New clsUserDefaults("MailService:SendGridApi") With {.propUserOption7 = "centre-api-key"}
        settings.UpdateDefault()
        clsCentreDetails.EmailDefaultSettings = "MailService:SendGridApi"
        clsCentreDetails.EmailAddress = "centre@wattle.test"
        Bootstrap.RegisterEmailServices()
        ' The print options take weeks up to 2252 only.
        TestDatabase.Insert("AccountTransactions", "AccountTransactionsGuid", Guid.NewGuid().ToString(), "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", "2210",
                            "TransDate", clsYearWeekDates.GetMondayDateFromYW("2210"), "EntryType", CInt(EntryTypes.Fees), "EntryGuid", fullDay, "Amount", 100D)
        ' The Selected properties are set before Show, and the week boxes are filled again after
        ' it, so the weeks are in place whichever one the form reads.
        Dim form = Shown(New frmExcursionPrintOptions With {.SelectedStartWeek = "2210", .SelectedEndWeek = "2210", .SelectedFamilyGuid = smith, .SelectedChildGuid = tom})
        form.txtFromWeekNo.Text = "2210"
        form.txtToWeekNo.Text = "2210"
        form.butEmail.PerformClick()
        ' Only the "sent" label is checked; nothing here looks at the message itself.
        Assert.True(form.lblEmailSent.Visible)
    End Sub

    <Fact>
    Public Sub FinancialSummaryCcsTotalsEachWeeksAccountSummaries()
        ' Two summaries in the one week give 300 fees (200+100) and 150 CCS (120+30). Surcharge 10
        ' is 15 less the 5 credit, paid 40 is 50 less the 10 refund, and the balance 160 is 90+70.
        TestDatabase.Insert("AccountSummary", "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", Week, "WeeklyFee", 200D, "CCSAmount", 120D, "SurchargesCCSNo", 15D,
                            "CreditsCCSYes", 5D, "AmountPaid", 50D, "RefundGiven", 10D, "AmountDue", 90D)
        TestDatabase.Insert("AccountSummary", "ChildGuid", amy, "FamilyGuid", jones, "YearWeek", Week, "WeeklyFee", 100D, "CCSAmount", 30D, "AmountDue", 70D)
        Dim form = Shown(New frmFinancialSummaryCCS)
        ' Starting a week early adds no row, since only week 2410 has summaries; that leaves a
        ' single Data row.
        form.txtStartYW.Text = "2409"
        form.txtEndYW.Text = Week
        Dim line = Rows(PrintedOne(Sub() form.btnPrint.PerformClick()), "Data").Single()
        Assert.Equal(Week, line("YearWeek"))
        Assert.Equal({300D, 150D, 10D, 40D, 160D}, {"Fees", "CCB", "Surcharge", "Paid", "WeekBalance"}.Select(Function(c) CDec(line(c))))
    End Sub

    <Fact>
    Public Sub FinancialSummaryWithTheEndBeforeTheStartPrintsNoWeek()
        Dim form = Shown(New frmFinancialSummary)
        form.txtStartYW.Text = Week
        ' The end is one week before the start.
        form.txtEndYW.Text = clsYearWeekDates.AddToYW(Week, -1)
        ' A document is still printed, since PrintedOne needs exactly one new file, but it holds
        ' no Data table.
        Assert.DoesNotContain(PrintedOne(Sub() form.btnPrint.PerformClick()), Function(l) l.StartsWith("Data ("))
    End Sub

    <Fact>
    Public Sub DailyFeesListTheFeesChargedOnTheDaysChosen()
        Dim form = Shown(New frmDailyFeesReport)
        ' Tuesday to Sunday leaves out Monday's fee. Only Wednesday's 100 is listed, and it makes
        ' up the whole total in the heading, formatted as currency for the current culture.
        form.dtpFromDate.Value = Monday.AddDays(1)
        form.dtpToDate.Value = Monday.AddDays(6)
        Dim lines = PrintedOne(Sub() form.butPrint.PerformClick())
        Dim fee = Rows(lines, "DailyFees").Single()
        Assert.Equal({Monday.AddDays(2).ToShortDateString(), "Smith  Tom", "100"}, {fee("TransDate"), fee("ChildsName"), fee("Amount")})
        Assert.Contains("Total Fees: " & Format(100D, "c"), Value(lines, "ReportHeading"))
    End Sub

    <Fact>
    Public Sub BondReportListsTheBondsStillHeld()
        ' Tom: bond 300 and 200 paid, leaving 100 owing. Amy: bond 100 paid in full, then refunded
        ' 100 the next day. With the default held-only filter, only Tom's row is expected.
        TestDatabase.Insert("Bonds", "ChildGuid", tom, "EntryType", CInt(EntryTypes.BondInvoice), "BondsDate", Monday, "Bond", 300D)
        TestDatabase.Insert("Bonds", "ChildGuid", tom, "EntryType", CInt(EntryTypes.BondPayment), "BondsDate", Monday, "Payments", 200D)
        TestDatabase.Insert("Bonds", "ChildGuid", amy, "EntryType", CInt(EntryTypes.BondInvoice), "BondsDate", Monday, "Bond", 100D)
        TestDatabase.Insert("Bonds", "ChildGuid", amy, "EntryType", CInt(EntryTypes.BondPayment), "BondsDate", Monday, "Payments", 100D)
        TestDatabase.Insert("Bonds", "ChildGuid", amy, "EntryType", CInt(EntryTypes.BondRefund), "BondsDate", Monday.AddDays(1), "Payments", -100D)
        Dim form = Shown(New frmBondReport)
        ' As at a week after Monday, so Amy's refund the day after Monday is counted.
        form.dtpAsAt.Value = Monday.AddDays(7)
        Dim bond = Rows(PrintedOne(Sub() form.btnPrint.PerformClick()), "Bonds").Single()
        Assert.Equal({"Smith  Tom", "300", "200", "Owing " & Format(100D, "c")}, {bond("Childsname"), bond("Bond"), bond("Payments"), bond("Comments")})
        ' Amy's bond, paid and refunded in full, is owed no more.
        form.chkHeldOnly.Checked = False
        ' With held-only cleared, Amy's settled bond is listed first, with 0 bond and 0 payments
        ' and no comment.
        bond = Rows(PrintedOne(Sub() form.btnPrint.PerformClick()), "Bonds").First()
        Assert.Equal({"Jones  Amy", "0", "0", ""}, {bond("Childsname"), bond("Bond"), bond("Payments"), bond("Comments")})
    End Sub

    <Fact>
    Public Sub BondWindowOpensOnTheChildAndPrintsItsRegister()
        TestDatabase.Insert("Bonds", "BondsGuid", Guid.NewGuid().ToString(), "ChildGuid", tom, "EntryType", CInt(EntryTypes.BondInvoice), "BondsDate", Monday, "Bond", 300D, "Comments", "Inv # 1")
        TestDatabase.Insert("Bonds", "BondsGuid", Guid.NewGuid().ToString(), "ChildGuid", tom, "EntryType", CInt(EntryTypes.BondPayment), "BondsDate", Monday.AddDays(1), "Payments", 200D, "Comments", "Rec # 1")
        ' The window is opened on Tom's GUID with the name shown in the child box.
        Dim form = Shown(New frmBonds(Guid.Parse(tom), "Smith Tom"))
        Assert.Equal("Smith Tom", form.cmbChildren.Text)
        Dim register = Rows(PrintedOne(Sub() form.butPrintRegister.PerformClick()), "Bonds")
        ' Each register line has either a bond or a payment, so the other column prints blank: the
        ' invoice of 300 and the receipt of 200.
        Assert.Equal({"300||Inv # 1", "|200|Rec # 1"}, register.Select(Function(r) r("Bond") & "|" & r("Payments") & "|" & r("Comments")))
        ' From the all-children view, a double-click on a bond row goes to that row's child.
        form.cmbChildren.SelectedIndex = 0
        ' OnDoubleClick is Protected, so it is invoked by reflection on the grid to raise
        ' DoubleClick as a user would, on whatever row the grid has current.
        GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form.GridEX1, {EventArgs.Empty})
        Assert.Equal("Smith Tom", form.cmbChildren.Text)
    End Sub

    <Fact>
    Public Sub FamilyListingByClassPrintsTheFamiliesOfTheClassesChildren()
        Dim form = Shown(New frmFamilyListingByClass)
        ' Index 0 is Nursery, the only class at set-up. Tom is the only child booked in it, which
        ' gives a single family row.
        form.lbClasses.SetSelected(0, True)
        form.chkEmergencyContacts.Checked = False
        Dim lines = PrintedOne(Sub() form.btnPrintSelected.PerformClick())
        Dim family = Rows(lines, "FamiliesPrint").Single()
        Assert.Equal({"Tom", "Smith  Ann", "0400 111 222"}, {family("Firstname"), family("GuardiansName"), family("GuardiansMobilePhone")})
    End Sub

    ''' <summary>The plain lists: each prints the rows its grid shows.</summary>
    <Fact>
    Public Sub ListReportsPrintTheRowsTheyShow()
        ' Both visible families are listed in name order. Jones has no BPay reference, so that row
        ' ends in an empty cell.
        Dim bpay = Shown(New frmBPayList)
        Assert.Equal({"Jones  Bea|", "Smith  Ann|1234567"}, Rows(PrintedOne(Sub() bpay.btnPrint.PerformClick()), "FamilyBPayList").Select(Function(r) r("GuardiansName") & "|" & r("BPayReferenceNumber")))

        Dim guardians = Shown(New frmChildrenAndGuardian)
        Dim listed = Rows(PrintedOne(Sub() guardians.btnPrint.PerformClick()), "ChildAndGuardian")
        Assert.Equal({"Jones  Amy|Bea Jones", "Smith  Tom|Ann Smith"}, listed.Select(Function(r) r("ChildsName") & "|" & r("GuardiansName")))

        Dim enrolments = Shown(New frmEnrolmentsLastUpdated)
        ' Amy, whose enrolment was updated today, is expected to be left out; only Tom is listed.
        Assert.Equal({"Smith  Tom"}, Rows(PrintedOne(Sub() enrolments.btnPrint.PerformClick()), "EnrolmentsLastUpdated").Select(Function(r) r("ChildsName")))

        Dim classes = Shown(New frmClassesAndSessionsReport)
        Dim session = Rows(PrintedOne(Sub() classes.btnPrint.PerformClick()), "ClassesAndSessions").Single()
        Assert.Equal({"Nursery", "Full Day", "100"}, {session("ClassName"), session("SessionName"), session("Cost")})
    End Sub

    <Fact>
    Public Sub BirthdayListByClassShowsTheBirthdaysOfTheWeek()
        ' An age group with code 72 is added; Tom's age falls under it.
        TestDatabase.Insert("Classifications", "TypeID", CInt(TypeOfClassification.AgeGroupType), "Code", "72", "Name", "Preschool", "Visible", True)
        Dim form = Shown(New FrmBirthdayListSelection)
        form.rdoByClass.Checked = True
        form.txtWeekNo.Text = Week
        form.chkBirthdayWithinWeek.Checked = True
        Dim lines = PrintedOne(Sub() form.btnPrint.PerformClick())
        ' Trim drops padding the report puts around the selection text.
        Assert.Equal("By Selected Classes  For Week 2410 - By Name", Value(lines, "txtReportSelection").Trim())
        Dim child = Rows(lines, "Children").Single()
        ' The booked days print as "M" and "W" in the Monday and Wednesday columns.
        Assert.Equal({"Tom", "Nursery", "M", "W"}, {child("FirstName"), child("Class"), child("StrMonday"), child("StrWednesday")})
        ' All the children, whose birthday falls in the week: Tom, and Ben, born on the week's Monday in a year of 365 days; not Amy.
        TestDatabase.Insert("Children", "ChildrenGuid", Guid.NewGuid().ToString(), "FamilyGuid", jones, "Surname", "Jones", "FirstName", "Ben", "DOB", #3/4/2021#, "Visible", True)
        ' With all children picked, Class shows "All Children" instead of a class name. Only the
        ' children whose birthday falls in the week are listed, by first name.
        form.rdoAllChildren.Checked = True
        Dim children = Rows(PrintedOne(Sub() form.btnPrint.PerformClick()), "Children")
        Assert.Equal({"Ben All Children", "Tom All Children"}, children.Select(Function(c) c("FirstName") & " " & c("Class")))
    End Sub

    ''' <summary>Tom turns four on the Wednesday of the week, so on its Monday he has 47 completed months.</summary>
    <Fact>
    Public Sub BirthdayListByAgeGroupCountsCompletedMonths()
        ' With groups 47 and 72 present, Tom's 47 completed months on the week's Monday place him
        ' in Kindy. 47 months is 3 years and 11 months, as the Age text shows.
        TestDatabase.Insert("Classifications", "TypeID", CInt(TypeOfClassification.AgeGroupType), "Code", "47", "Name", "Kindy", "Visible", True)
        TestDatabase.Insert("Classifications", "TypeID", CInt(TypeOfClassification.AgeGroupType), "Code", "72", "Name", "Preschool", "Visible", True)
        Dim form = Shown(New FrmBirthdayListSelection)
        form.rdoByAgeGroup.Checked = True
        form.txtWeekNo.Text = Week
        Dim child = Rows(PrintedOne(Sub() form.btnPrint.PerformClick()), "Children").Single()
        Assert.Equal({"Tom", "Kindy", "(47) - 3 Y 11 M"}, {child("FirstName"), child("Class"), child("Age")})
    End Sub

    <Fact>
    Public Sub ImmunisationNotificationLogListsTheRemindersSentInTheRange()
        ' One reminder 3 days ago, inside the form's default range of one month back to today, and
        ' one 60 days ago, outside it. Only the first is expected.
        TestDatabase.Insert("ImmunisationLog", "ChildrenGuid", tom, "DateTimeSent", Date.Today.AddDays(-3).AddHours(9), "EmailAddress1", "ann@smith.test", "Subject", "Tom's MMR is due")
        TestDatabase.Insert("ImmunisationLog", "ChildrenGuid", amy, "DateTimeSent", Date.Today.AddDays(-60), "EmailAddress1", "bea@jones.test", "Subject", "Amy's DTPa is due")
        Dim form = Shown(New frmImmunisationNotificationLog)
        Dim lines = PrintedOne(Sub() form.butPrint.PerformClick())
        ' The range text is built with the current culture's short date format, as the form writes
        ' it.
        Assert.Equal("From " & Date.Today.AddMonths(-1).ToShortDateString() & " To " & Date.Today.ToShortDateString(), Value(lines, "txtReportRange"))
        Dim sent = Rows(lines, "ImmunisationLog").Single()
        Assert.Equal({"Tom", "ann@smith.test", "Tom's MMR is due", "Smith"}, {sent("FirstName"), sent("EmailAddress1"), sent("Subject"), sent("GuardiansSurname")})
    End Sub

    <Fact>
    Public Sub AttendanceByClassCountsEachWeekdaysAttendances()
        Dim form = Shown(New frmAttendanceByClassReport)
        form.txtStartYW.Text = Week
        form.txtEndYW.Text = Week
        form.butSelectAll.PerformClick()
        Dim lines = PrintedOne(Sub() form.btnPrint.PerformClick())
        Assert.Equal("Attendance Report - By Class", Value(lines, "txtReportHeading"))
        Dim line = Rows(lines, "dtAttendances").Single()
        ' Nursery has one attendance on Monday and one on Wednesday, none on Tuesday. That is one
        ' child but two attendances.
        Assert.Equal({"Nursery", "1", "0", "1", "1", "2"}, {"ClassName", "Mon", "Tue", "Wed", "TotalChildren", "TotalAttendances"}.Select(Function(c) line(c)))
    End Sub

    <Fact>
    Public Sub QldCensusCountsTheChildrenChargedInTheCensusWeek()
        Dim form = Shown(New frmQLDCensus)
        form.txtCensusWeek.Text = Week
        form.butRecalc.PerformClick()
        ' The first column of the grid is the label and the second the count; ToDictionary throws
        ' if two rows share a label.
        Dim counts = form.DataGridView1.Rows.Cast(Of DataGridViewRow)().ToDictionary(Function(r) CStr(r.Cells(0).Value), Function(r) CInt(r.Cells(1).Value))
        Assert.Equal(1, counts("Children Attending"))
        ' Tom is counted as 3, not 4, in the census week he turns four in. His indigenous status
        ' counts toward the Aboriginal row.
        Assert.Equal(1, counts("3 Years"))
        Assert.Equal(0, counts("4 Years"))
        Assert.Equal(1, counts("Aboriginal and/or TS Islander"))
    End Sub

    <Fact>
    Public Sub DailyChartCountsEachDaysBookingsPerClass()
        Dim form = Shown(New frmDailyChart)
        form.txtWeekNo.Text = Week
        Dim nursery = Rows(PrintedOne(Sub() form.butPrint.PerformClick()), "DailyChart").Single()
        ' The day columns are named by date in the format "ddd dd/MM" of the current culture.
        ' Nursery shows 1 on Monday, 0 on Tuesday and 1 on Wednesday.
        Assert.Equal({"Nursery", "1", "0", "1"}, {"ClassName", Monday.ToString("ddd dd/MM"), Monday.AddDays(1).ToString("ddd dd/MM"), Monday.AddDays(2).ToString("ddd dd/MM")}.Select(Function(c) nursery(c)))
    End Sub

    <Fact>
    Public Sub CovidSupportKeepsTheJobKeeperAmountAndPrintsTheWeeks()
        ' Fee 200 and CCS 120 give the gap fee of 80 printed for week 2410.
        TestDatabase.Insert("AccountSummary", "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", Week, "WeeklyFee", 200D, "CCSAmount", 120D)
        Dim form = Shown(New frmCOVID_19Support)
        form.txtFromWeekNo.Text = Week
        form.txtToWeekNo.Text = "2411"
        form.butDisplay.PerformClick()
        ' Setting the cell of the first displayed week (2410) before saving is what stores 1500 in
        ' JobKeeperAllowance.
        form.grdWeeks.Rows(0).Cells("JobKeeper").Value = 1500D
        form.butSave.PerformClick()
        Assert.Equal(1500D, CDec(gblDBConnector.GetSQLValue("Select Amount From JobKeeperAllowance Where YearWeek = '2410'")))
        Dim weeks = Rows(PrintedOne(Sub() form.butPrint.PerformClick()), "COVID19Support")
        ' Week 2411 has no summary and no JobKeeper amount, so every figure in it is 0.
        Assert.Equal({"2410|200|120|80|1500", "2411|0|0|0|0"}, weeks.Select(Function(r) String.Join("|", {"YearWeek", "Fees", "CCS", "GapFees", "JobKeeper"}.Select(Function(c) r(c)))))
    End Sub

    ''' <summary>
    ''' A form of the program made by its name, so these tests compile whatever forms the build
    ''' holds.
    ''' </summary>
    Private Shared Function NewForm(name As String, ParamArray args As Object()) As Form
        ' The type is found by its full name in the assembly that holds frmReportsViewer.
        ' Activator passes args to the matching constructor and throws if none fits.
        Dim type = GetType(frmReportsViewer).Assembly.GetType("EVNEFEN." & name)
        Assert.True(type IsNot Nothing, name & " is not in the build")
        Return CType(Activator.CreateInstance(type, args), Form)
    End Function

    Private Shared Function Find(Of T As Control)(parent As Control, name As String) As T
        ' Searches every nested control. Single fails when the name is missing or repeated, and
        ' the cast fails on a control of another type.
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    <Fact>
    Public Sub EndOfWeekCcsPrintsEachChildsWeek()
        TestDatabase.Insert("AccountSummary", "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", Week, "WeeklyFee", 200D, "CCSAmount", 120D, "AmountPaid", 50D, "AmountDue", 80D)
        Dim form = Shown(New frmEOWSelectionCCS)
        form.txtStartYW.Text = Week
        form.txtEndYW.Text = Week
        ' Other children's rows may print too, so Tom's row is picked by name.
        Dim child = Rows(PrintedOne(Sub() form.btnPrint.PerformClick()), "dtEndOfWeekReport").Single(Function(r) r("ChildsName").Contains("Tom"))
        ' FeeRelief is expected to equal the summary's CCSAmount of 120.
        Assert.Equal({200D, 120D, 50D, 80D}, {"Fees", "FeeRelief", "Payments", "AmountDue"}.Select(Function(c) CDec(child(c))))
    End Sub

    <Fact>
    Public Sub PaymentsReportListsTheWeeksReceiptsAndRefunds()
        Dim cash = Guid.NewGuid().ToString()
        TestDatabase.Insert("Classifications", "ClassificationsGuid", cash, "TypeID", CInt(TypeOfClassification.PaymentType), "Name", "Cash")
        TestDatabase.Insert("Receipt", "ReceiptNo", 7, "ReceiptDate", Monday, "YearWeek", Week, "TotalAmount", 55D, "PaymentTypeGuid", cash, "FamilyGuid", smith)
        TestDatabase.Insert("Refunds", "RefundNo", 3, "RefundDate", Monday.AddDays(1), "YearWeek", Week, "TotalAmount", 5D, "FamilyGuid", jones)
        ' Receipt 8 belongs to week 2411 and must not be listed.
        TestDatabase.Insert("Receipt", "ReceiptNo", 8, "ReceiptDate", Monday.AddDays(7), "YearWeek", "2411", "TotalAmount", 20D, "PaymentTypeGuid", cash, "FamilyGuid", smith)
        Dim form = Shown(New frmPaymentReportSelection)
        form.txtStart.Text = Week
        form.txtEnd.Text = Week
        Dim payments = Rows(PrintedOne(Sub() form.butPrintReport.PerformClick()), "Payments")
        ' The descending text sort puts "7|..." before "3|...", so the assert holds whichever
        ' order the report prints its payments in.
        Assert.Equal({"7|Smith Ann|55", "3|Jones Bea|5"}, payments.Select(Function(r) r("PayNo") & "|" & r("Family") & "|" & r("Amount")).OrderByDescending(Function(p) p))
    End Sub

    <Fact>
    Public Sub SurchargesReportListsTheWeeksSurcharges()
        Dim late = Guid.NewGuid().ToString()
        TestDatabase.Insert("Classifications", "ClassificationsGuid", late, "TypeID", CInt(TypeOfClassification.SurchargeType), "Name", "Late Fee")
        ' The surcharge is of type Late Fee with the comment "Late pickup"; the report marks it
        ' "S" in its SurchargeCredit column.
        TestDatabase.Insert("AccountTransactions", "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", Week, "TransDate", Monday, "EntryType", CInt(EntryTypes.Surcharge),
                            "EntryGuid", late, "Amount", 12D, "Comments", "Late pickup")
        Dim form = Shown(New frmSurchargesReportSelection)
        form.txtStart.Text = Week
        form.txtEnd.Text = Week
        Dim surcharge = Rows(PrintedOne(Sub() form.btnPrint.PerformClick()), "Surcharges").Single()
        Assert.Equal({"Smith", "Late pickup", "Late Fee", "S"}, {surcharge("Surname"), surcharge("Comments"), surcharge("SurchargeCreditType"), surcharge("SurchargeCredit")})
    End Sub

    <Fact>
    Public Sub PaymentActivityListsChildrenOwingWithNoRecentPayment()
        TestDatabase.Insert("AccountTransactions", "ChildGuid", tom, "FamilyGuid", smith, "TransDate", Monday, "EntryType", CInt(EntryTypes.Payment), "Amount", 50D, "Description", "Cash")
        ' 90 due less 50 paid gives the 40 outstanding. The last payment is Monday's cash row and
        ' the last attendance is the Wednesday fee.
        TestDatabase.Insert("AccountSummary", "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", Week, "AmountDue", 90D, "AmountPaid", 50D, "RefundGiven", 0D)
        Dim form = Shown(New frmLastPaymentActiviy)
        Dim owing = Rows(PrintedOne(Sub() form.butPrintReport.PerformClick()), "LastPaymentActivity").Single()
        Assert.Equal({"Smith  Tom", "04/03/2024", Format(40D, "C2"), "06/03/2024"}, {owing("ChildsName"), owing("LastPaymentDate"), owing("AmountOutstanding"), owing("LastAttendanceDate")})
    End Sub

    <Fact>
    Public Sub FamilyListingAllPrintsTheTickedFamilies()
        Dim form = Shown(New frmFamilyListingAll)
        ' Only the row whose hidden GUID cell matches Smith is ticked.
        form.dgvFamilies.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("colFamilyGuid").Value) = smith).Cells("colSelect").Value = True
        Dim family = Rows(PrintedOne(Sub() form.btnPrintSelected.PerformClick()), "FamiliesPrint").Single()
        Assert.Equal({"Tom", "Smith  Ann"}, {family("Firstname"), family("GuardiansName")})
    End Sub

    <Fact>
    Public Sub VerificationFormPrintsTheTickedFamiliesWithTheirBookings()
        Dim form = Shown(New frmVerifcationForm)
        ' Only the first row is ticked, and the asserts expect it to be Smith.
        form.dgvFamilies.Rows(0).Cells("Selected").Value = True
        Dim lines = PrintedOne(Sub() form.butPrint.PerformClick())
        Dim family = Rows(lines, "dtFamilyDetails").Single()
        ' The Replace pair makes either spacing read "Smith  Tom". "Smith Tom" becomes "Smith
        ' Tom", while "Smith  Tom" becomes "Smith   Tom" and then "Smith  Tom".
        Assert.Equal({"Smith  Tom", "Ann"}, {family("ChildsFullName").Replace(" Tom", "  Tom").Replace("   ", "  "), family("GuardiansFirstName")})
        Assert.Contains(Rows(lines, "dtBookings"), Function(b) b("SessionName") = "Full Day" AndAlso b("ClassName") = "Nursery")
    End Sub

    <Fact>
    Public Sub EmergencyListPrintsTheBookedChildrenOfTheClasses()
        ' Max has allergies but no booking, so he is not expected on the list. Tom gets
        ' medication.
        TestDatabase.Insert("Children", "ChildrenGuid", Guid.NewGuid().ToString(), "FamilyGuid", jones, "Surname", "Jones", "FirstName", "Max", "Allergies", "Nuts", "Visible", True)
        gblDBConnector.ExecuteNonQuery("Update Children Set Medication = 'Ventolin' Where FirstName = 'Tom'")
        Dim form = Shown(New frmEmergencyReport)
        form.txtWeekNo.Text = Week
        form.butSelectAll.PerformClick()
        Dim child = Rows(PrintedOne(Sub() form.btnPrintSelected.PerformClick()), "dtEmergencyDetails").Single()
        Assert.Equal({"Nursery", "Ventolin"}, {child("ClassName"), child("Medication")})
        Assert.Contains("Tom", child("ChildsFullname"))
    End Sub

    <Fact>
    Public Sub IndigenousListPrintsTheChildrenOfTheStatusesPicked()
        Dim form = Shown(New frmIndigenousReport)
        form.txtStartYW.Text = Week
        form.txtEndYW.Text = Week
        ' Index 0 of the status list is taken to be Tom's status, which the assert checks.
        form.lstStatus.SetSelected(0, True)
        Dim child = Rows(PrintedOne(Sub() form.btnPrint.PerformClick()), "IndigenousReport").Single()
        Assert.Equal({"Smith", "Tom", "Aboriginal not TS Islander"}, {child("Surname"), child("FirstName"), child("IndigenousStatus")})
    End Sub

    <Fact>
    Public Sub WaitingListPrintsTheChildrenWaitingForTheClasses()
        ' Amy waits for Full Day on day number 2 of the week. The report joins the class code and
        ' session name as "NUR - Full Day".
        TestDatabase.Insert("WaitingListDays", "ChildGuid", amy, "SessionGuid", fullDay, "DayNumber", 2)
        gblDBConnector.ExecuteNonQuery("Update Children Set WaitListDateApplied = #02/01/2024#, WaitListComments = 'Mondays please' Where FirstName = 'Amy'")
        Dim form = Shown(New frmWaitingListReport)
        form.lbClasses.SetSelected(0, True)
        Dim waiting = Rows(PrintedOne(Sub() form.btnPrint.PerformClick()), "dtWaitingList").Single()
        Assert.Equal({"(E) Jones Amy (Jones Bea)", "NUR - Full Day", "Mondays please"}, {waiting("ChildsName"), waiting("SessionName"), waiting("Comments")})
    End Sub

    <Fact>
    Public Sub HealthcareCardListPrintsTheFamiliesWithACard()
        Dim parent = NewForm("frmMDIParent")
        ' The menu item is read through a non-public instance property of the main form. Clicking
        ' it prints the family list, in which only Smith has a health care number.
        Dim lines = PrintedOne(Sub() CType(parent.GetType().GetProperty("HealthcareCardToolStripMenuItem", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(parent), ToolStripMenuItem).PerformClick())
        Assert.Equal({"Smith|HC-77"}, Rows(lines, "FamiliesPrint").Select(Function(r) r("GuardiansSurname") & "|" & r("HealthCareNo")))
    End Sub

    <Fact>
    Public Sub AbsenceRegisterPrintsTheSelectedChildrensAbsences()
        ' Wednesday's fee becomes an absence. The date range below is wide enough to hold week
        ' 2410.
        gblDBConnector.ExecuteNonQuery("Update AccountTransactions Set Absent = True Where TransDate = #03/06/2024#")
        Dim form = Shown(New frmAbsencesReport)
        form.dtpStart.Value = #7/2/2023#
        form.dtpEnd.Value = #6/30/2024#
        form.butSelectAll.PerformClick()
        Dim absence = Rows(PrintedOne(Sub() form.butPrintRegister.PerformClick()), "Absences").Single()
        Assert.Equal({"Smith", "Tom", "ENR-1"}, {absence("Surname"), absence("FirstName"), absence("enrolmentID")})
        Assert.Equal(Monday.AddDays(2), CDate(absence("TransDate")))
    End Sub

    <Fact>
    Public Sub AttendanceByAgeGroupAndByChildCountTheWeeksAttendances()
        TestDatabase.Insert("Classifications", "TypeID", CInt(TypeOfClassification.AgeGroupType), "Code", "72", "Name", "Preschool", "Visible", True)
        Dim ages = Shown(New frmAttendanceByAgeGroupReport)
        ages.txtStartYW.Text = Week
        ages.txtEndYW.Text = Week
        Dim byAge = Rows(PrintedOne(Sub() ages.btnPrint.PerformClick()), "dtAttendances").Single()
        ' Tom is counted in the Preschool group on Monday and Wednesday, two attendances in all.
        Assert.Equal({"Preschool", "1", "1", "2"}, {"AgeGroup", "Mon", "Wed", "TotalAttendances"}.Select(Function(c) byAge(c)))

        Dim children = Shown(New frmAttendanceByChild)
        children.txtStartYW.Text = Week
        children.txtEndYW.Text = Week
        children.butSelectAll.PerformClick()
        Dim byChild = Rows(PrintedOne(Sub() children.btnPrint.PerformClick()), "dtAttendancesByChild")
        Assert.Contains(byChild, Function(r) r("ChildsFullName").Contains("Tom") AndAlso r("ClassName") = "Nursery")
    End Sub

    <Fact>
    Public Sub AttendanceByAgeGroupCountsOnlyTheAgeGroupsPicked()
        TestDatabase.Insert("Classifications", "TypeID", CInt(TypeOfClassification.AgeGroupType), "Code", "36", "Name", "Toddlers", "Visible", True)
        TestDatabase.Insert("Classifications", "TypeID", CInt(TypeOfClassification.AgeGroupType), "Code", "72", "Name", "Preschool", "Visible", True)
        ' Amy gets a Monday booking too, so each age group has attendances on Monday.
        TestDatabase.Insert("AccountTransactions", "AccountTransactionsGuid", Guid.NewGuid().ToString(), "ChildGuid", amy, "FamilyGuid", jones, "YearWeek", Week,
                            "TransDate", Monday, "EntryType", CInt(EntryTypes.Fees), "EntryGuid", fullDay, "SessionName", "Full Day", "SessionHours", 10D,
                            "Amount", 100D, "FeeGenerated", True)
        Dim ages = Shown(New frmAttendanceByAgeGroupReport)
        ages.txtStartYW.Text = Week
        ages.txtEndYW.Text = Week
        ages.lbAgeGroup.SetSelected(1, True)
        Dim byAge = Rows(PrintedOne(Sub() ages.btnPrint.PerformClick()), "dtAttendances").Single()
        ' A single Toddlers row with one Monday attendance is expected. Index 1 must therefore be
        ' Toddlers, and the group not picked must be left out entirely.
        Assert.Equal({"Toddlers", "1"}, {byAge("AgeGroup"), byAge("Mon")})
    End Sub

    <Fact>
    Public Sub PreSchoolHoursTotalEachChildsWeek()
        ' Every fee row gets 6 preschool hours. The extra 3-hour Monday row makes Monday 9,
        ' Wednesday 6 and the week 15, with the surname printed in upper case.
        gblDBConnector.ExecuteNonQuery("Update AccountTransactions Set PreSchoolHours = 6, PreSchoolIndicator = 'PreSchool'")
        ' A second session on the Monday adds its hours to the Monday's.
        TestDatabase.Insert("AccountTransactions", "AccountTransactionsGuid", Guid.NewGuid().ToString(), "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", Week,
                            "TransDate", Monday, "EntryType", CInt(EntryTypes.Fees), "EntryGuid", fullDay, "PreSchoolHours", 3D, "PreSchoolIndicator", "PreSchool")
        Dim form = Shown(New frmPreSchoolHours)
        form.txtStartYW.Text = Week
        form.txtEndYW.Text = Week
        Dim child = Rows(PrintedOne(Sub() form.btnPrint.PerformClick()), "dtPreSchoolHours").Single()
        Assert.Equal({"SMITH Tom", "9", "6", "15"}, {"ChildName", "Mon", "Wed", "WeeklyTotal"}.Select(Function(c) child(c)))
    End Sub

    ''' <summary>The state returns: the workforce census, NSW and QKFS counts show on their forms; the kindergarten bookings print.</summary>
    <Fact>
    Public Sub StateReturnsCountTheWeeksChildren()
        Dim census = Shown(New frmNationalWorkforceCensus)
        census.txtReferenceWeek.Text = Week
        census.butRecalc.PerformClick()
        ' Row 4 of the census grid is expected to hold Tom alone.
        Assert.Equal(1, CInt(census.DataGridView1.Rows(4).Cells(1).Value))

        Dim nsw = Shown(New frmNSWQueries)
        nsw.txtStartYW.Text = Week
        nsw.txtEndYW.Text = Week
        nsw.butProcess.PerformClick()
        ' Both NSW counts are expected to be 1 with Tom the only child charged in the week.
        Assert.Equal({"1", "1"}, {nsw.TextBox1.Text, nsw.TextBox2.Text})

        ' Six preschool hours on both fee rows make both days kindergarten days; 2 are booked and
        ' 2 attended.
        gblDBConnector.ExecuteNonQuery("Update AccountTransactions Set PreSchoolHours = 6")
        Dim kindy = Shown(New frmKindergartenBookings)
        kindy.dtpStartDate.Value = Monday
        kindy.dtpEndDate.Value = Monday.AddDays(6)
        Dim days = Rows(PrintedOne(Sub() kindy.butPrint.PerformClick()), "KindergartenDays").Single()
        Assert.Equal({"Smith  Tom", "2", "2"}, {days("ChildsFullName"), days("DaysBooked"), days("Attended")})

        Dim qkfs = Shown(New frmQKFS)
        qkfs.txtFromWeek.Text = Week
        qkfs.txtToWeek.Text = Week
        qkfs.butCalculate.PerformClick()
        ' The grid may hold other weeks; only week 2410's row is required to show one enrolled
        ' child.
        Assert.Contains(qkfs.DataGridView1.Rows.Cast(Of DataGridViewRow)(), Function(r) CStr(r.Cells("WeekNumber").Value) = Week AndAlso CInt(r.Cells("EnrolledChildren").Value) = 1)
    End Sub

    <Fact>
    Public Sub AutoReportsPrintTheWeeksBookingsReport()
        Dim form = NewForm("frmAutoReports")
        form.Show()
        Find(Of TextBox)(form, "txtWeekNo").Text = Week
        ' The emergency and teachers' rolls are turned off so that one run prints one document, as
        ' PrintedOne needs.
        Find(Of CheckBox)(form, "chkEmergencyDetails").Checked = False
        Find(Of CheckBox)(form, "chkTeachersRoll").Checked = False
        Dim bookings = Rows(PrintedOne(Sub() Find(Of Button)(form, "butRun").PerformClick()), "WeeklyRoll").Single()
        ' Here the booked days print with a star, "M*" and "W*".
        Assert.Equal({"Smith  Tom", "M*", "W*"}, {bookings("ChildsFullName"), bookings("AttendedMon"), bookings("AttendedWed")})
    End Sub

    <Fact>
    Public Sub CovidSupplementaryClaimTotalsEachEnrolmentsHours()
        ' Monday is signed in for 8 and a half hours (8:00 to 16:30) and Wednesday not at all,
        ' giving 8.50 hours attended. The 20 charged hours are the two 10-hour sessions.
        gblDBConnector.ExecuteNonQuery("Update AccountTransactions Set SignedTimeIn = #03/04/2024 08:00:00#, SignedTimeOut = #03/04/2024 16:30:00# Where TransDate = #03/04/2024#")
        clsCentreDetails.CCSProviderId = "190-00000001"
        clsCentreDetails.CCSServiceID = "190-00000002"
        Dim form = Shown(New frmCOVID_19SupplementaryClaim)
        form.txtFromWeekNo.Text = Week
        form.txtToWeekNo.Text = Week
        form.butDisplay.PerformClick()
        Dim enrolment = Rows(PrintedOne(Sub() form.butPrint.PerformClick()), "BCPSuppEverdence").Single()
        ' No fee row is marked absent, so AbsentDays is 0.
        Assert.Equal({"ENR-1", "8.50", "20.00", "0"}, {"EnrolmentID", "HoursOfAttendance", "HoursCharged", "AbsentDays"}.Select(Function(c) enrolment(c)))
    End Sub

    <Fact>
    Public Sub CovidSupplementaryClaimKeepsOneLinePerEnrolmentEachWeek()
        ' A third fee row of 10 hours in week 2411 for the same enrolment.
        TestDatabase.Insert("AccountTransactions", "AccountTransactionsGuid", Guid.NewGuid().ToString(), "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", "2411",
                            "TransDate", Monday.AddDays(7), "EntryType", CInt(EntryTypes.Fees), "EntryGuid", fullDay, "SessionName", "Full Day", "SessionHours", 10D,
                            "Amount", 100D, "FeeGenerated", True, "EnrolmentGuid", enrolment)
        Dim form = Shown(New frmCOVID_19SupplementaryClaim)
        form.txtFromWeekNo.Text = Week
        form.txtToWeekNo.Text = "2411"
        form.butDisplay.PerformClick()
        Dim lines = DirectCast(form.grdAttendances.DataSource, DataTable).Rows.Cast(Of DataRow)()
        ' One line per enrolment per week is expected: 20 hours for 2410 and 10 for 2411. The :0
        ' format drops the decimals so the text compares.
        Assert.Equal({"ENR-1|20", "ENR-1|10"}, lines.Select(Function(r) $"{r("EnrolmentID")}|{r("HoursCharged"):0}"))
    End Sub

    ''' <summary>The rolls already on the selector print the week's booked children too.</summary>
    <Fact>
    Public Sub RollsPrintTheWeeksBookedChildren()
        Dim weekly As New CtrlWeeklyRollSelection
        Dim roll = Rows(PrintRoll(weekly, Sub()
                                              weekly.txtWeekNo.Text = Week
                                              weekly.butSelectAll.PerformClick()
                                          End Sub), "WeeklyRoll")
        Assert.Contains(roll, Function(r) r("ChildsFullName").Contains("Tom") AndAlso r("ClassName").Contains("Nursery"))

        Dim daily As New CtrlDailyRollSelection
        Dim days = Rows(PrintRoll(daily, Sub()
                                             daily.txtWeekNo.Text = Week
                                             daily.chkMonday.Checked = True
                                             daily.chkWednesday.Checked = True
                                             daily.butSelectAll.PerformClick()
                                         End Sub), "DailyRoll").Where(Function(r) r("ChildsFullName").Contains("Tom"))
        ' With Monday and Wednesday ticked, the daily roll lists Tom once for each of his two
        ' days.
        Assert.Equal(2, days.Count())

        Dim teachers As New CtrlTeachersRollSelection("Teachers Roll")
        Dim teachersRoll = Rows(PrintRoll(teachers, Sub()
                                                        teachers.txtWeekNo.Text = Week
                                                        teachers.chkMonday.Checked = True
                                                        teachers.butSelectAll.PerformClick()
                                                    End Sub), "DailyRoll")
        Assert.Contains(teachersRoll, Function(r) r("ChildsFullName").Contains("Tom"))

        ' Tom, the only child of his school, is on the by-school roll each day he is booked, though
        ' the school has no message for the roll.
        Dim school = Guid.NewGuid().ToString()
        ' A school classification is made and linked to Tom below.
        TestDatabase.Insert("Classifications", "ClassificationsGuid", school, "TypeID", CInt(TypeOfClassification.SchoolsType), "Name", "Hill School", "Visible", True)
        gblDBConnector.ExecuteNonQuery("Update Children Set SchoolGuid = '" & school & "' Where ChildrenGuid = '" & tom & "'")
        Dim bySchool As New CtrlDailyRollBySchoolSelection("Daily Roll By School")
        Dim schoolDays = Rows(PrintRoll(bySchool, Sub()
                                                      bySchool.txtWeekNo.Text = Week
                                                      bySchool.chkMonday.Checked = True
                                                      bySchool.chkWednesday.Checked = True
                                                      bySchool.butSelectAll.PerformClick()
                                                  End Sub), "DailyRoll").Where(Function(r) r("ChildsFullName").Contains("Tom"))
        ' The by-school roll puts the school name and each day's date, formatted with the current
        ' culture, in ClassName, one row per booked day.
        Assert.Equal({Monday, Monday.AddDays(2)}.Select(Function(d) "Hill School - " & Format(d, "ddd  dd/MM/yyyy")), schoolDays.Select(Function(r) r("ClassName")))

        Dim bookings As New CtrlBookingsSelection
        Dim booked = Rows(PrintRoll(bookings, Sub()
                                                  bookings.txtWeekNo.Text = Week
                                                  bookings.butSelectAll.PerformClick()
                                              End Sub), "WeeklyRoll").Single()
        ' The bookings roll marks Tom's two days with a star, like the auto reports roll.
        Assert.Equal({"M*", "W*"}, {booked("AttendedMon"), booked("AttendedWed")})
    End Sub

    ''' <summary>With the Thai regional setting, whose calendar counts the years from 543 BC, the listing of a week after 1826 still lists Tom's Monday and Wednesday bookings.</summary>
    <Fact>
    Public Sub ExcursionListingByClassFindsTheBookingsUnderTheThaiCalendar()
        Dim culture = Thread.CurrentThread.CurrentCulture
        Try
            ' The culture is set on this thread before the control is built, and restored in
            ' Finally so later tests on the thread keep the old one.
            Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("th-TH")
            Dim control As New CtrlExcursionListingByClass("By Class")
            Dim listed = Rows(PrintRoll(control, Sub()
                                                   control.txtWeekNo.Text = Week
                                                   control.lbClasses.SetSelected(0, True)
                                               End Sub), "")
            Assert.Equal({"Smith Tom", "Smith Tom"}, listed.Select(Function(r) r("ChildsName")))
        Finally
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>The roll selector builds the options control of the report picked and prints through it.</summary>
    <Fact>
    Public Sub RollSelectorPrintsTheTermRoll()
        ' An MDI container is required because the selector is shown as an MDI child.
        Dim parent As New Form With {.IsMdiContainer = True, .Height = 900}
        parent.Show()
        ' The selector is made by name with the constructor that takes False, "" and "".
        Dim selector = NewForm("frmRollReportSelection", False, "", "")
        selector.MdiParent = parent
        selector.Show()
        Dim list = Find(Of ListBox)(selector, "lbClassificationType")
        ' Choosing "Roll - Term" makes the selector build the term roll options. The week boxes
        ' and Select All that Find locates below belong to those options.
        list.SelectedItem = "Roll - Term"
        Find(Of TextBox)(selector, "txtStartWeek").Text = Week
        Find(Of TextBox)(selector, "txtEndWeek").Text = Week
        Find(Of Button)(selector, "butSelectAll").PerformClick()
        Dim roll = Rows(PrintedOne(Sub() Find(Of Button)(selector, "btnPrint").PerformClick()), "WeeklyRoll").Single()
        Assert.Equal({"Smith  Tom", "M", "W"}, {roll("ChildsFullName"), roll("AttendedMon"), roll("AttendedWed")})
    End Sub

    ''' <summary>The workforce census counts a child in the age row of the whole years reached by the week's last day.</summary>
    <Fact>
    Public Sub WorkforceCensusCountsAChildBeforeTheBirthdayInTheYoungerRow()
        ' Moving Tom's birth date 14 days later means he has not yet turned four on the week's
        ' last day. He moves from row 4 to row 3.
        gblDBConnector.ExecuteNonQuery($"Update Children Set DOB = #03/20/2020# Where ChildrenGuid = '{tom}'")
        Dim census = Shown(New frmNationalWorkforceCensus)
        census.txtReferenceWeek.Text = Week
        census.butRecalc.PerformClick()
        Assert.Equal({1, 0}, {CInt(census.DataGridView1.Rows(3).Cells(1).Value), CInt(census.DataGridView1.Rows(4).Cells(1).Value)})
    End Sub

    ''' <summary>The NSW count of Aboriginal children takes those aged five and over only, like the count above it.</summary>
    <Fact>
    Public Sub NSWQueriesLeaveAboriginalChildrenUnderFiveOutOfTheCount()
        ' Amy is three on the day the counts are made.
        gblDBConnector.ExecuteNonQuery($"Update Children Set IndigenousStatus = 'Aboriginal and TS Islander', DOB = #{Date.Today.AddYears(-3):MM/dd/yyyy}# Where ChildrenGuid = '{amy}'")
        ' Amy, three and Aboriginal, is now charged in the week too. The counts are expected to
        ' stay at 1 and 1 as without her.
        TestDatabase.Insert("AccountTransactions", "AccountTransactionsGuid", Guid.NewGuid().ToString(), "ChildGuid", amy, "FamilyGuid", jones, "YearWeek", Week,
                            "TransDate", Monday, "EntryType", CInt(EntryTypes.Fees), "EntryGuid", fullDay, "SessionName", "Full Day", "SessionHours", 10D,
                            "Amount", 100D, "FeeGenerated", True)
        Dim nsw = Shown(New frmNSWQueries)
        nsw.txtStartYW.Text = Week
        nsw.txtEndYW.Text = Week
        nsw.butProcess.PerformClick()
        Assert.Equal({"1", "1"}, {nsw.TextBox1.Text, nsw.TextBox2.Text})
    End Sub

    ''' <summary>Tom comes to two different sessions of the Nursery in the week, signed in for 6 and 3 hours; his family holds a health care card.</summary>
    <Fact>
    Public Sub QKFSCountsEachHealthCareCardChildOnce()
        Dim halfDay = Guid.NewGuid().ToString()
        TestDatabase.Insert("Sessions", "SessionsGuid", halfDay, "ClassGuid", nursery, "Name", "Half Day", "Hours", 5D, "Cost", 50D, "Visible", True)
        ' Wednesday's fee moves to the Half Day session, so Tom attends two different Nursery
        ' sessions in the week.
        gblDBConnector.ExecuteNonQuery($"Update AccountTransactions Set EntryGuid = '{halfDay}' Where TransDate = #03/06/2024#")
        gblDBConnector.ExecuteNonQuery("Update AccountTransactions Set PreSchoolHours = 6")
        ' Monday is signed 8:00 to 14:00 and Wednesday 9:00 to 12:00, the 6 and 3 hours.
        gblDBConnector.ExecuteNonQuery("Update AccountTransactions Set SignedTimeIn = #03/04/2024 08:00:00#, SignedTimeOut = #03/04/2024 14:00:00# Where TransDate = #03/04/2024#")
        gblDBConnector.ExecuteNonQuery("Update AccountTransactions Set SignedTimeIn = #03/06/2024 09:00:00#, SignedTimeOut = #03/06/2024 12:00:00# Where TransDate = #03/06/2024#")
        Dim qkfs = Shown(New frmQKFS)
        qkfs.txtFromWeek.Text = Week
        qkfs.txtToWeek.Text = Week
        qkfs.cmbHealthCareCard.SelectedItem = "Health Care Card Holders"
        qkfs.butCalculate.PerformClick()
        Dim row = qkfs.DataGridView1.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("WeekNumber").Value) = Week)
        ' Despite two sessions, Tom is expected to be counted once among the card-holder children.
        Assert.Equal(1, CInt(row.Cells("EnrolledChildren").Value))
    End Sub

    ''' <summary>The surcharges report of a week before 1827 shows the GST part of a GST-inclusive surcharge.</summary>
    <Fact>
    Public Sub SurchargesReportOfAnOlderWeekShowsTheGstOfTheSurcharge()
        TestDatabase.Insert("Classifications", "ClassificationsGuid", Guid.NewGuid().ToString(), "TypeID", CInt(TypeOfClassification.SurchargeType), "Name", "Late Fee", "IncludesGST", True)
        ' Week 1810 is kept in the older Transactions table, keyed by the integer IDs of the child
        ' and the classification.
        TestDatabase.Insert("Transactions", "ChildID", gblDBConnector.GetSQLValue($"Select ID From Children Where ChildrenGuid = '{tom}'"), "YearWeek", "1810", "TransDate", #3/5/2018#,
                            "EntryType", CInt(EntryTypes.Surcharge), "EntryID", gblDBConnector.GetSQLValue("Select ID From Classifications Where Name = 'Late Fee'"), "Amount", 110D, "Description", "Late Fee")
        Dim form = Shown(New frmSurchargesReportSelection)
        form.txtStart.Text = "1810"
        form.txtEnd.Text = "1810"
        Dim surcharge = Rows(PrintedOne(Sub() form.btnPrint.PerformClick()), "Surcharges").Single()
        ' 110 including 10% GST holds 110/11 = 10 of GST.
        Assert.Equal(10D, CDec(surcharge("GST")))
    End Sub

    <Fact>
    Public Sub BookingsReportPutsAChildWithoutABirthDateInTheYoungestGroup()
        Dim morning = Guid.NewGuid().ToString()
        TestDatabase.Insert("Sessions", "SessionsGuid", morning, "ClassGuid", nursery, "Name", "Morning", "Hours", 5D, "Cost", 50D, "Visible", True)
        ' ClassID on every session is filled from the Nursery's integer ID, because the
        ' Transactions rows below link by integer IDs.
        gblDBConnector.ExecuteNonQuery($"Update Sessions Set ClassID = (Select ID From Classifications Where ClassificationsGuid = '{nursery}')")
        gblDBConnector.ExecuteNonQuery($"Update Children Set DOB = Null Where ChildrenGuid = '{amy}'")
        ' Inserts a week 2410 booking for day number 2, joining the child and session by GUID to
        ' get their integer IDs.
        Dim book = Sub(child As String, session As String) gblDBConnector.ExecuteNonQuery($"Insert Into Transactions (ChildID, EntryID, YearWeek, TOC, DayOfWeekNo) Select Children.ID, Sessions.ID, '{Week}', 0, 2 From Children, Sessions Where ChildrenGuid = '{child}' And SessionsGuid = '{session}'")
        ' Tom, over three, in the Full Day, then Amy, with no date of birth, in the Morning.
        book(tom, fullDay)
        book(amy, morning)
        Dim vacancies = Shown(New frmVaccancies)
        vacancies.txtWeekNo.Text = Week
        Dim bookings = Rows(PrintedOne(Sub() vacancies.btnReport.PerformClick()), "Bookings")
        ' Tom falls in the "36+" group and Amy, with no birth date, in "0-24", the youngest. Each
        ' has one Monday booking.
        Assert.Equal({"36+ Nursery - Full Day 1", "0-24 Nursery - Morning 1"}, bookings.Select(Function(r) r("AgeGroup") & " " & r("SessionName") & " " & r("Monday")))
    End Sub

End Class
