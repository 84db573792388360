Imports System.Threading

''' <summary>
''' The report jobs (KM Reports) run from their forms on a new database: a centre, the Smith family
''' with Tom booked into the Nursery on the Monday and Wednesday of week 2410, whose fees are
''' charged, and the Jones family with Amy, who is not booked. Each test prints the report from its
''' viewer (the report stand-in writes it to the printer folder) and reads the rows back.
''' </summary>
Public Class ReportFormsTests
    Implements IDisposable

    Private Const Week As String = "2410"
    Private ReadOnly Monday As Date = #3/4/2024#
    Private ReadOnly printer As String = Path.Combine(Path.GetTempPath(), "evnefen-tests", Guid.NewGuid().ToString("N"))
    Private ReadOnly messages As New List(Of String)
    Private ReadOnly closer As New Windows.Forms.Timer With {.Interval = 50}
    Private ReadOnly smith As String = Guid.NewGuid().ToString(), tom As String = Guid.NewGuid().ToString()
    Private ReadOnly jones As String = Guid.NewGuid().ToString(), amy As String = Guid.NewGuid().ToString()
    Private ReadOnly nursery As String = Guid.NewGuid().ToString(), fullDay As String = Guid.NewGuid().ToString()
    Private ReadOnly enrolment As String = Guid.NewGuid().ToString()

    Public Sub New()
        TestDatabase.Create()
        Insert("CentreDetails", "Name", "Wattle Centre", "YearWeek", Week, "TypeOfCentre", CInt(TypeOfCentre.LongDayCare))
        clsCentreDetails.RefreshCentreDetails()
        Insert("Families", "FamilyGuid", smith, "GuardiansSurname", "Smith", "GuardiansFirstName", "Ann", "GuardiansMobilePhone", "0400 111 222",
               "BPayReferenceNumber", "1234567", "HealthCareNo", "HC-77", "Visible", True)
        Insert("Families", "FamilyGuid", jones, "GuardiansSurname", "Jones", "GuardiansFirstName", "Bea", "Visible", True)
        Insert("Children", "ChildrenGuid", tom, "FamilyGuid", smith, "Surname", "Smith", "FirstName", "Tom", "DOB", #3/6/2020#,
               "IndigenousStatus", "Aboriginal not TS Islander", "EnrolmentLastUpdated", #1/2/2020#, "Visible", True)
        Insert("Children", "ChildrenGuid", amy, "FamilyGuid", jones, "Surname", "Jones", "FirstName", "Amy", "DOB", #8/9/2021#,
               "EnrolmentLastUpdated", Date.Today, "Visible", True)
        Insert("Classifications", "ClassificationsGuid", nursery, "TypeID", CInt(TypeOfClassification.ClassType), "Code", "NUR", "Name", "Nursery", "Visible", True)
        Insert("Sessions", "SessionsGuid", fullDay, "ClassGuid", nursery, "Name", "Full Day", "Hours", 10D, "Cost", 100D, "Visible", True)
        Insert("BookingsTemplate", "BookingsTemplateGuid", Guid.NewGuid().ToString(), "ChildGuid", tom, "DayOfWeekNo", 2, "SessionGuid", fullDay)
        Insert("CCSEnrolments", "EnrolmentGuid", enrolment, "childGuid", tom, "enrolmentID", "ENR-1", "EntitlementMaximumHours", 12D)
        For Each day In {Monday, Monday.AddDays(2)}
            Insert("AccountTransactions", "AccountTransactionsGuid", Guid.NewGuid().ToString(), "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", Week,
                   "TransDate", day, "EntryType", CInt(EntryTypes.Fees), "EntryGuid", fullDay, "SessionName", "Full Day", "SessionHours", 10D,
                   "Amount", 100D, "FeeGenerated", True, "EnrolmentGuid", enrolment)
        Next
        Environment.SetEnvironmentVariable("PRINTER_FOLDER", printer)
        AddHandler closer.Tick, AddressOf AnswerMessages
        closer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        closer.Dispose()
        Environment.SetEnvironmentVariable("PRINTER_FOLDER", Nothing)
        For Each form In Application.OpenForms.Cast(Of Form)().ToList()
            form.Close()
        Next
    End Sub

    Private Shared Sub Insert(table As String, ParamArray values As Object())
        Dim cmd = gblDBConnector.GetCommand()
        Dim names = Enumerable.Range(0, values.Length \ 2).Select(Function(i) CStr(values(2 * i))).ToArray()
        cmd.CommandText = "Insert Into " & table & " (" & String.Join(", ", names) & ") Values (" & String.Join(", ", names.Select(Function(n) "?")) & ")"
        For i = 0 To names.Length - 1
            cmd.Parameters.Add(gblDBConnector.GetParameter(names(i), values(2 * i + 1)))
        Next
        gblDBConnector.ExecuteNonQuery(cmd, Nothing)
    End Sub

    ''' <summary>Answers each message box OK (or Yes) and keeps its caption.</summary>
    Private Sub AnswerMessages(sender As Object, e As EventArgs)
        For Each box In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            messages.Add(box.Text)
            Dim buttons = box.Controls.OfType(Of Button)().ToList()
            Dim answer = If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes"), If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK"), buttons.First()))
            answer.PerformClick()
        Next
    End Sub

    Private Shared Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim until = Date.Now.AddSeconds(seconds)
        While Not condition()
            If Date.Now > until Then Throw New TimeoutException()
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Runs the action; each report viewer it opens is printed from its tool bar and closed. The
    ''' printed documents, in order, as lines.
    ''' </summary>
    Private Function Printed(action As Action, Optional reports As Integer = 1) As List(Of String())
        Dim folder = Path.Combine(printer, "Default")
        Dim count = Function() If(Directory.Exists(folder), Directory.GetFiles(folder).Length, 0)
        Dim before = count()
        Dim timer As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each viewer In Application.OpenForms.OfType(Of frmReportsViewer)().Where(Function(v) v.Visible).ToList()
                                       viewer.crViewer.Controls.OfType(Of ToolStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Print").PerformClick()
                                       viewer.Close()
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
            WaitFor(Function() count() >= before + reports)
        Finally
            timer.Dispose()
        End Try
        Return Directory.GetFiles(folder).OrderBy(Function(f) File.GetCreationTimeUtc(f)).ThenBy(Function(f) f).Skip(before).Select(Function(f) File.ReadAllLines(f)).ToList()
    End Function

    Private Function PrintedOne(action As Action) As String()
        Return Printed(action).Single()
    End Function

    ''' <summary>The rows of one table in a printed document, as column name to text.</summary>
    Private Shared Function Rows(lines As String(), table As String) As List(Of Dictionary(Of String, String))
        Dim start = Array.FindIndex(lines, Function(l) l.StartsWith(table & " ("))
        Assert.True(start >= 0, "no " & table & " in the printed report:" & Environment.NewLine & String.Join(Environment.NewLine, lines))
        Dim header = lines(start + 1).Split({" | "}, StringSplitOptions.None).Select(Function(h) h.Trim()).ToArray()
        Return lines.Skip(start + 3).TakeWhile(Function(l) l <> "").Select(Function(l)
                                                                            Dim cells = l.Split({" | "}, StringSplitOptions.None)
                                                                            Return header.Select(Function(h, i) New KeyValuePair(Of String, String)(h, If(i < cells.Length, cells(i).Trim(), ""))).ToDictionary(Function(p) p.Key, Function(p) p.Value)
                                                                        End Function).ToList()
    End Function

    ''' <summary>A formula or text object of a printed document ("Name: value").</summary>
    Private Shared Function Value(lines As String(), name As String) As String
        Dim line = lines.FirstOrDefault(Function(l) l.StartsWith(name & ": "))
        Assert.True(line IsNot Nothing, "no " & name & " in the printed report")
        Return line.Substring(name.Length + 2)
    End Function

    ''' <summary>Shows the form and runs the action on it once it is loaded.</summary>
    Private Shared Function Shown(Of T As Form)(form As T) As T
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>A roll selector's options control, shown as the selector shows it, printed as its Print button prints it.</summary>
    Private Function PrintRoll(control As UserControl, setUp As Action) As String()
        Dim host As New Form
        host.Controls.Add(control)
        Shown(host)
        setUp()
        Return PrintedOne(Sub() DirectCast(control, IPrint).Print())
    End Function

    <Fact>
    Public Sub BookingsVsEntitlementsListsTheHoursBookedOverTheFortnight()
        Dim control As New CtrlBookingsVsEntitlements
        Dim lines = PrintRoll(control, Sub() control.txtWeekNo.Text = Week)
        Dim row = Rows(lines, "BookingsVsEntitlements").Single()
        Assert.Equal("Smith  Tom", row("ChildsName"))
        Assert.Equal("ENR-1", row("EnrolmentID"))
        Assert.Equal(20D, CDec(row("BookedHours")))
        Assert.Equal(8D, CDec(row("HoursOver")))
    End Sub

    <Fact>
    Public Sub TermRollMarksTheDaysBookedEachWeek()
        Insert("AccountTransactions", "ChildGuid", tom, "FamilyGuid", smith, "YearWeek", "2411", "TransDate", Monday.AddDays(8), "EntryType", CInt(EntryTypes.Fees),
               "EntryGuid", fullDay, "Absent", True)
        Dim control As New CrtlQuaterlyRollSelection("Term Roll")
        Dim lines = PrintRoll(control, Sub()
                                           control.txtStartWeek.Text = Week
                                           control.txtEndWeek.Text = "2411"
                                           control.butSelectAll.PerformClick()
                                       End Sub)
        Assert.Equal("Term Roll  Weeks 2410 - 2411   4/03/2024 - 17/03/2024", Value(lines, "ReportSelection"))
        Dim roll = Rows(lines, "WeeklyRoll")
        Assert.Equal({"2410", "2411"}, roll.Select(Function(r) r("YearWeek")))
        Assert.Equal({"M", "W", ""}, {roll(0)("AttendedMon"), roll(0)("AttendedWed"), roll(0)("AttendedTue")})
        Assert.Equal("A", roll(1)("AttendedTue"))
    End Sub

    <Fact>
    Public Sub ExcursionConfirmationsListTheSelectedFamiliesBookings()
        Dim zoo = Guid.NewGuid().ToString()
        Insert("Classifications", "ClassificationsGuid", zoo, "TypeID", CInt(TypeOfClassification.ExcursionType), "Name", "Zoo Trip", "Visible", True)
        gblDBConnector.ExecuteNonQuery("Update AccountTransactions Set ExcursionGuid = '" & zoo & "', ExcursionAllocation = 3, ExcursionAllocationMax = 2 Where TransDate = #03/06/2024#")
        Dim control As New CrtlExcursionConfirmationsSelection("Excursion - Confirmations")
        Dim lines = PrintRoll(control, Sub()
                                           control.txtFromWeekNo.Text = Week
                                           control.txtToWeekNo.Text = Week
                                           control.lbFamilies.SetSelected(1, True)
                                       End Sub)
        Dim confirmations = Rows(lines, "dtConfirmations")
        Assert.All(confirmations, Sub(r) Assert.Equal("Smith  Ann", r("GuardiansFullName")))
        Assert.Equal({"Mon 04 Mar", "Wed 06 Mar"}, confirmations.Select(Function(r) r("BookingDate")))
        Assert.Equal({"", "Zoo Trip"}, confirmations.Select(Function(r) r("Excursion")))
        Assert.Equal({"", "Standby"}, confirmations.Select(Function(r) r("ExcursionStatus")))
    End Sub

End Class
