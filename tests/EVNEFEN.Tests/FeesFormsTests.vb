Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Fees and payments as the centre works them through the forms: generating a week's fees, a
''' child's account with its receipts and refunds, family statements, third-party payments, the
''' payment gateway and the receipts report.
''' </summary>
Public Class FeesFormsTests
    Implements IDisposable

    ''' <summary>
    ''' The current week as year-week text from today's date. The constructor makes it the centre's
    ''' week, and some tests replace it with "2210", which only that test's instance sees.
    ''' </summary>
    Private week As String = clsYearWeekDates.GetYWFromDate(Date.Today)
    ''' <summary>The centre settings these tests change, put back afterwards.</summary>
    Private ReadOnly saved As Object() = {clsCentreDetails.CentreType, clsCentreDetails.CentreYearWeek, clsCentreDetails.EstimateCCS, clsCentreDetails.CentreName,
                                          clsCentreDetails.PaymentGatewayType, clsCentreDetails.EmailDefaultSettings, clsCentreDetails.EmailAddress}

    ''' <summary>
    ''' Each test gets a fresh database and a long day care centre named Test Centre that estimates
    ''' CCS and whose current week is this instance's week. The field initialisers fill saved before
    ''' this constructor changes these settings.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
        clsCentreDetails.CentreType = TypeOfCentre.LongDayCare
        clsCentreDetails.CentreYearWeek = week
        clsCentreDetails.EstimateCCS = True
        clsCentreDetails.CentreName = "Test Centre"
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose after each test. The indexes follow the order of the saved array, so a
    ''' new setting must take the same position in both places.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        clsCentreDetails.CentreType = CInt(saved(0))
        clsCentreDetails.CentreYearWeek = CStr(saved(1))
        clsCentreDetails.EstimateCCS = CBool(saved(2))
        clsCentreDetails.CentreName = CStr(saved(3))
        clsCentreDetails.PaymentGatewayType = CStr(saved(4))
        clsCentreDetails.EmailDefaultSettings = CStr(saved(5))
        clsCentreDetails.EmailAddress = CStr(saved(6))
    End Sub

    Private Shared Function Value(sql As String) As Object
        Return gblDBConnector.GetSQLValue(sql)
    End Function

    ''' <summary>
    ''' A family (Ann Smith) with a child (Tom) booked on Mondays in a 10 hour, $100 session, with
    ''' a 50% CCS estimate; the week's booking is made from the template as the bookings screen does.
    ''' </summary>
    Private Function BookChild(Optional thirdParty As String = Nothing, Optional thirdPartyAmount As Decimal = 0D, Optional additionalFee As Decimal = 0D) As (Family As String, Child As String)
        ' Each call makes new GUIDs, so its family, child, room and session never clash with rows
        ' from another call. The template row is day 1 (Monday) and has a null third party when
        ' none is given, so fee generation must have Monday set to price it.
        Dim family = Guid.NewGuid().ToString(), child = Guid.NewGuid().ToString(), room = Guid.NewGuid().ToString(), session = Guid.NewGuid().ToString()
        TestDatabase.Insert("Families", "FamilyGuid", family, "GuardiansSurname", "Smith", "GuardiansFirstName", "Ann", "EMail", "ann@smith.test", "Visible", True)
        TestDatabase.Insert("Children", "ChildrenGuid", child, "FamilyGuid", family, "Surname", "Smith", "FirstName", "Tom", "Visible", True,
                            "ChildEstimatedPercentage", 50D, "ChildEstimatedHours", 100D)
        TestDatabase.Insert("Classifications", "ClassificationsGuid", room, "TypeID", CInt(TypeOfClassification.ClassType), "Code", "NUR", "Name", "Nursery", "Visible", True, "TypeOfCare", 0)
        TestDatabase.Insert("Sessions", "SessionsGuid", session, "ClassGuid", room, "Name", "Full Day", "Hours", 10D, "Cost", 100D, "Visible", True)
        TestDatabase.Insert("BookingsTemplate", "BookingsTemplateGuid", Guid.NewGuid().ToString(), "ChildGuid", child, "DayOfWeekNo", 1, "SessionGuid", session, "TypeOfCare", 0,
                            "ThirdPartyGuid", If(thirdParty, CObj(DBNull.Value)), "ThirdPartyAmount", thirdPartyAmount, "AdditionalFeeAmount", additionalFee)
        ' Turns the child's template into bookings for this instance's week only; no fees are made
        ' here.
        Call New BookingManager().GenerateBookingsFromTemplate(child, family, week)
        Return (family, child)
    End Function

    ''' <summary>
    ''' Books the child and generates fees for Monday only, the template's day. With the $100
    ''' session, the week's fee is 100 plus any additional fee.
    ''' </summary>
    Private Function GenerateFees(Optional additionalFee As Decimal = 0D) As (Family As String, Child As String)
        Dim booked = BookChild(additionalFee:=additionalFee)
        Call New AccountFeeGenerator With {.Monday = True}.GenerateFeesForYearWeek(week)
        Return booked
    End Function

    ''' <summary>
    ''' Polls done while pumping the message loop, so work that posts back to the UI thread can
    ''' finish. It gives up after the given seconds, and the final done() check lets a result that
    ''' arrives at the last poll pass.
    ''' </summary>
    Private Shared Sub Pump(done As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim until = Date.Now.AddSeconds(seconds)
        Do Until done() OrElse Date.Now > until
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Assert.True(done(), "timed out")
    End Sub

    ''' <summary>
    ''' Runs the action on the first open form of the type once it is shown, while the caller waits
    ''' in a modal dialog; a failure is kept and thrown by Check.
    ''' </summary>
    Private Class WhenShown(Of T As Form)
        Implements IDisposable
        ''' <summary>
        ''' A Windows Forms timer ticks on the UI thread, also inside the modal loop a dialog runs
        ''' while the click that opened it has not returned. The action therefore runs on the dialog
        ''' that the click opened.
        ''' </summary>
        Private ReadOnly timer As New System.Windows.Forms.Timer With {.Interval = 100}
        Private failure As Exception

        Public Sub New(action As Action(Of T))
            AddHandler timer.Tick, Sub()
                                       ' Only a visible form counts, so a form of the type that is
                                       ' created but not yet shown is picked up on a later tick.
                                       Dim shown = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) f.Visible)
                                       If shown Is Nothing Then Return
                                       ' Stopping first makes the action run once, even when the
                                       ' action opens further dialogs that keep the message loop
                                       ' running.
                                       timer.Stop()
                                       Try
                                           action(shown)
                                       Catch ex As Exception
                                           ' An exception thrown from a tick would not reach the
                                           ' test. It is kept, and the dialog is closed so the
                                           ' blocked click returns and Dispose can throw it.
                                           failure = ex
                                           shown.Close()
                                       End Try
                                   End Sub
            timer.Start()
        End Sub

        ''' <summary>
        ''' Must be disposed after the click that opens the form has returned, as the Using blocks
        ''' do. A kept failure is rethrown wrapped with the name of the form type.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            timer.Dispose()
            If failure IsNot Nothing Then Throw New Exception("in " & GetType(T).Name, failure)
        End Sub
    End Class

    ''' <summary>
    ''' The account grid's row for this instance's week. Single fails when the week is missing or
    ''' appears twice.
    ''' </summary>
    Private Function WeekRow(form As frmAccountEntry) As DataRow
        Return DirectCast(form.grdWeeks.DataSource, DataTable).Select($"YearWeek = '{week}'").Single()
    End Function

    <Fact>
    Public Sub GeneratesTheWeeksFeesForBookedChildrenAndRemovesThem()
        ' The child is booked but not yet charged, so the generation below is what creates the fee
        ' line.
        Dim booked = BookChild()
        Using form As New frmGenerateFeeCCS
            form.Show()
            form.txtYearWeek.Text = week
            form.chkMonday.Checked = True
            ' One Monday session at $100 gives 100 in the label. "C2" formats with the current
            ' culture, the same culture the form uses for its label.
            form.btnGenerate.PerformClick()
            Assert.Equal("Finished", form.btnGenerate.Text)
            Assert.Equal("Fees Generated  " & Format(100D, "C2"), form.lblFeesGenerated.Text)
        End Using
        ' EntryType 2 rows are the fee lines, and the one for this child must be the $100 Full Day
        ' session marked as generated.
        Dim fee = gblDBConnector.GetDataTable($"Select Amount, SessionName, FeeGenerated From AccountTransactions Where EntryType = 2 And ChildGuid = '{booked.Child}'").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"100", "Full Day", "True"}, {$"{CDec(fee("Amount")):0.##}", $"{fee("SessionName")}", $"{BoolCheck(fee("FeeGenerated"))}"})
        Assert.Equal(100D, DecCheck(Value($"Select WeeklyFee From AccountSummary Where ChildGuid = '{booked.Child}' And YearWeek = '{week}'")))
        ' Generating the centre's current week moves the centre on to the following week.
        Assert.Equal(clsYearWeekDates.AddToYW(week, 1), clsCentreDetails.CentreYearWeek)

        Using form As New frmGenerateFeeCCS
            form.Show()
            form.txtYearWeek.Text = week
            form.chkMonday.Checked = True
            ' Removing the same week keeps the fee line but clears FeeGenerated, and the week's
            ' summary drops to a weekly fee of zero.
            form.butRemove.PerformClick()
            Assert.Equal("Finished", form.butRemove.Text)
        End Using
        Assert.False(BoolCheck(Value($"Select FeeGenerated From AccountTransactions Where EntryType = 2 And ChildGuid = '{booked.Child}'")))
        Assert.Equal(0D, DecCheck(Value($"Select WeeklyFee From AccountSummary Where ChildGuid = '{booked.Child}' And YearWeek = '{week}'")))
    End Sub

    ''' <summary>
    ''' A CCMS attendance of a week with a special reason certifies its non-standard hours at their
    ''' fee per hour: $30 for 18:00 to 20:00 is $15 an hour.
    ''' </summary>
    <Fact>
    Public Sub CcmsAttendanceWithASpecialReasonCertifiesTheNonStandardHourlyRate()
        ' Uses the integer-keyed tables. The child's ID is read back as the largest one, and the
        ' fee is a 2 hour non-standard session from 6 pm to 8 pm at $30 under approval AP1, the
        ' approval passed to the generator.
        TestDatabase.Insert("Children", "ChildrenGuid", Guid.NewGuid().ToString(), "FamilyID", 1, "Surname", "Smith", "FirstName", "Tom", "Visible", True)
        Dim child = CInt(Value("Select Max(ID) From Children"))
        TestDatabase.Insert("Transactions", "ChildID", child, "FamilyID", 1, "YearWeek", "1810", "EntryType", CInt(EntryTypes.Fees), "TOC", 0, "EnrolmentID", "E1",
                            "CCBApprovalID", "AP1", "TransDate", #3/5/2018#, "Arrival", #6:00:00 PM#, "Departure", #8:00:00 PM#, "Hours", 2D, "Amount", 30D,
                            "SessionType", "Non Std Hrs", "FeeGenerated", True, "Absent", False, "Jet", False)
        ' The week's summary carries special reason 1, the condition under which the test expects
        ' the hourly rate to be certified.
        TestDatabase.Insert("CCBSummary", "ChildID", child, "FamilyID", 1, "YearWeek", "1810", "CCBSpecialReason", 1)
        Dim generator As New AttendanceGenerator()
        generator.GenerateAttendanceForKid("1810", "1810", child, "LDC", "AP1")
        Dim attendance = generator.AttendanceDataSet.Tables("CCMSAttendance").Rows.Cast(Of DataRow).Single()
        ' The fee for the charged hours stays $30, and the certified rate is 30 / 2 = 15.
        Assert.Equal({30D, 15D}, {DecCheck(attendance("FeeForChargedNonStandardHours")), DecCheck(attendance("CertifiedNonStandardHourlyRate"))})
    End Sub

    <Fact>
    Public Sub EstimatedFeeReliefCountsOnlyTheHoursLeftAtTheSessionsHourlyFee()
        Dim booked = BookChild()
        ' Only 5 of the session's 10 hours are left on the estimate.
        gblDBConnector.ExecuteNonQuery($"Update Children Set ChildEstimatedHours = 5 Where ChildrenGuid = '{booked.Child}'")
        ' Worked through: $10 × 5 hours = 50, 50% of that is 25, and 25 × 0.95 = 23.75.
        Call New AccountFeeGenerator With {.Monday = True}.GenerateFeesForYearWeek(week)
        ' $100 for 10 hours is $10 an hour: 50% of it for the 5 hours left, less the 5% withheld.
        Assert.Equal(23.75D, DecCheck(Value($"Select Amount From AccountTransactions Where EntryType = {CInt(EntryTypes.CCB)} And ChildGuid = '{booked.Child}' And YearWeek = '{week}'")))
    End Sub

    <Fact>
    Public Sub RemovingTheWeeksFeesAgainRemovesNothingAndKeepsTheChildsLastDay()
        Dim booked = GenerateFees()
        ' The first removal reports -$100 as it takes the fee away. The second reports $0.00
        ' because nothing is left to remove.
        For Each removed In {-100D, 0D}
            Using form As New frmGenerateFeeCCS
                form.Show()
                form.txtYearWeek.Text = week
                form.chkMonday.Checked = True
                form.butRemove.PerformClick()
                Assert.Equal("Fees Generated  " & Format(removed, "C2"), form.lblFeesGenerated.Text)
            End Using
        Next
        ' Removing fees does not move the child's LastDay off the Monday of the week.
        Assert.Equal(clsYearWeekDates.GetMondayDateFromYW(week), DateCheck(Value($"Select LastDay From Children Where ChildrenGuid = '{booked.Child}'")))
    End Sub

    <Fact>
    Public Sub WeekWithADuplicatedSummaryIsSummarisedAgain()
        Dim booked = GenerateFees()
        ' A second summary row for the same child and week, with no amounts, comes after the row
        ' that fee generation wrote.
        TestDatabase.Insert("AccountSummary", "ChildGuid", booked.Child, "FamilyGuid", booked.Family, "YearWeek", week)
        Call New AccountFeeGenerator().SummariseAccount(booked.Child, booked.Family, week)
        ' After summarising again, the row with the lowest ID, which is the original, holds the
        ' $100 weekly fee.
        Assert.Equal(100D, DecCheck(Value($"Select Top 1 WeeklyFee From AccountSummary Where ChildGuid = '{booked.Child}' And YearWeek = '{week}' Order By ID")))
    End Sub

    ''' <summary>Refreshing a family's week keeps, as it was stored, a summary whose transactions cannot be summed (a bond invoice with no entry GUID).</summary>
    <Fact>
    Public Sub RefreshKeepsTheStoredSummaryOfAWeekThatFailsToSum()
        Dim family = Guid.NewGuid().ToString(), child = Guid.NewGuid().ToString()
        ' The stored summary says 100 is owing, while the week's only transaction is a $200 bond
        ' invoice with no EntryGuid.
        TestDatabase.Insert("AccountSummary", "ChildGuid", child, "FamilyGuid", family, "YearWeek", week, "WeeklyFee", 100D, "AmountDue", 100D)
        TestDatabase.Insert("AccountTransactions", "ChildGuid", child, "FamilyGuid", family, "YearWeek", week, "EntryType", CInt(EntryTypes.BondInvoice), "Amount", 200D)
        ' The refresh may show message boxes. This timer answers them on the UI thread so the call
        ' can return.
        Using answerer As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler answerer.Tick, Sub() TestDatabase.AnswerMessageBoxes()
            answerer.Start()
            modCCSCalc.RefreshAccountSummaryTable(week, Guid.Parse(family))
        End Using
        Dim summary = gblDBConnector.GetDataTable($"Select WeeklyFee, AmountDue From AccountSummary Where ChildGuid = '{child}'").Rows(0)
        ' The stored 100 and 100 remain, rather than a sum that takes in the $200 invoice.
        Assert.Equal("100 100", $"{DecCheck(summary("WeeklyFee")):0.##} {DecCheck(summary("AmountDue")):0.##}")
    End Sub

    ''' <summary>Fees generated for a table of children are priced from each fee row's session (in its room) and saved.</summary>
    <Fact>
    Public Sub FeesGeneratedForATableOfChildrenAreSaved()
        ' Integer-keyed tables: the room's ID and then the session's ID are read back as the
        ' largest IDs. The fee row for child 7 points at the session through EntryID.
        TestDatabase.Insert("Classifications", "TypeID", CInt(TypeOfClassification.ClassType), "Code", "NUR", "Name", "Nursery", "Visible", True)
        TestDatabase.Insert("Sessions", "ClassID", CLng(Value("Select Max(ID) From Classifications")), "Name", "Full Day", "Hours", 10D, "Cost", 100D)
        TestDatabase.Insert("Transactions", "ChildID", 7, "YearWeek", week, "EntryType", CInt(EntryTypes.Fees), "TOC", 0, "EntryID", CLng(Value("Select Max(ID) From Sessions")), "FeeGenerated", False)
        ' The ID column has no type, so it holds text, and the child is "7".
        Dim children As New DataTable
        children.Columns.Add("ID")
        children.Rows.Add(7)
        Call New FeeGenerator().GenerateFeesFor2(children, "0", week)
        Dim fee = gblDBConnector.GetDataTable("Select FeeGenerated, Amount, Hours From Transactions Where ChildID = 7").Rows(0)
        ' The fee row is marked generated and takes the session's $100 and 10 hours.
        Assert.Equal("True 100 10", $"{BoolCheck(fee("FeeGenerated"))} {DecCheck(fee("Amount")):0.##} {DecCheck(fee("Hours")):0.##}")
    End Sub

    ''' <summary>
    ''' Copying session costs to a week's fee rows leaves a row whose session is not found (a deleted
    ''' session) with its own amount and times, also after a row whose session was found.
    ''' </summary>
    <Fact>
    Public Sub FeeRowWhoseSessionIsNotFoundKeepsItsOwnAmountAndTimes()
        ' CopyCostToTransactions is driven directly. Its sessions table and data set are private
        ' fields, so they are set through reflection before the private method is invoked.
        Dim generator As New FeeGenerator With {.Monday = True}
        Dim sessions As New DataTable, rows As New DataTable("Transactions"), child As New DataTable
        For Each column In {"SessionID", "Cost", "Start", "Finish", "Hours"}
            sessions.Columns.Add(column, If(column = "Start" OrElse column = "Finish", GetType(Date), GetType(Decimal)))
        Next
        ' Session 1 costs $100 for 10 hours, from 8 am to 6 pm. There is no session 2.
        sessions.Rows.Add(1, 100D, #8:00:00 AM#, #6:00:00 PM#, 10D)
        For Each column In {"EntryID", "TransDate", "FeeGenerated", "Amount", "Arrival", "Departure", "Hours", "EnrolmentID", "CCBApprovalID", "SessionType", "ISCaseID"}
            rows.Columns.Add(column)
        Next
        ' The first row points at session 1 and leaves its other columns null. The second points
        ' at the missing session 2 and carries its own $80 for 6 hours. Because the columns are
        ' untyped, they hold text.
        rows.Rows.Add(1, #12/7/2026#, False)
        rows.Rows.Add(2, #12/7/2026#, False, 80D, #9:00:00 AM#, #3:00:00 PM#, 6D)
        child.Columns.Add("ID") : child.Columns.Add("Surname") : child.Columns.Add("Firstname")
        child.Rows.Add(7, "Smith", "Tom")
        Dim fields = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        GetType(FeeGenerator).GetField("_SessionsTable", fields).SetValue(generator, sessions)
        Dim data As New DataSet
        data.Tables.Add(rows)
        GetType(FeeGenerator).GetField("_Data", fields).SetValue(generator, data)
        GetType(FeeGenerator).GetMethod("CopyCostToTransactions", fields).Invoke(generator, {child.Rows(0), TypeOfCare.LongDayCare, "LDC-1"})
        ' Row 1 takes session 1's 100 and 10. Row 2 keeps its 80 and 6, even though it follows a
        ' row whose session was found.
        Assert.Equal({"100 10", "80 6"}, rows.AsEnumerable().Select(Function(r) $"{r("Amount")} {r("Hours")}").ToArray())
    End Sub

    <Fact>
    Public Sub AccountShowsTheWeeksFeesAndSubsidyAndReceiptsAndRefundsChangeTheBalance()
        Dim booked = GenerateFees()
        ' The payment and refund types are picked by these names, Cash and Refund, in the receipt
        ' dialog below.
        TestDatabase.Insert("Classifications", "ClassificationsGuid", Guid.NewGuid().ToString(), "TypeID", CInt(TypeOfClassification.PaymentType), "Code", "CASH", "Name", "Cash", "Visible", True)
        TestDatabase.Insert("Classifications", "ClassificationsGuid", Guid.NewGuid().ToString(), "TypeID", CInt(TypeOfClassification.PaymentRefundType), "Code", "REF", "Name", "Refund", "Visible", True)
        Using form As New frmAccountEntry
            form.Show()
            Application.DoEvents()
            ' The form opens on the only family there is.
            Assert.Equal("Smith Ann", form.txtFamilyName.Text)
            ' CCSAmount is 100 × 0.5 × 0.95 = 47.5, so Balance is 100 - 47.5 = 52.5.
            Dim row = WeekRow(form)
            ' 50% of the $100 session, less the 5% withheld
            Assert.Equal({100D, 10D, 47.5D, 52.5D}, {row("WeeklyFees"), row("WeeklySessionHoursCBC"), row("CCSAmount"), row("Balance")})

            ' The click below opens the receipt dialog modally. WhenShown fills and saves it from
            ' inside that dialog's message loop.
            Using New WhenShown(Of frmAccountEntryReceiptsAddNew)(
                Sub(dialog)
                    dialog.cmbDate.SelectedIndex = 0
                    dialog.cmbPaymentType.SelectedIndex = dialog.cmbPaymentType.FindStringExact("Cash")
                    Type(Cells(dialog.grdReceipts), 0, "AmountPaid", "30")
                    dialog.btnSave.PerformClick()
                End Sub)
                form.btnAddReceipt.PerformClick()
            End Using
            ' A $30 receipt takes the balance from 52.5 down to 22.5.
            Assert.Equal(22.5D, WeekRow(form)("Balance"))

            Using New WhenShown(Of frmAccountEntryReceiptsAddNew)(
                Sub(dialog)
                    ' The refunds tab is chosen before its date, type and amount are set.
                    dialog.TabControl1.SelectedTab = dialog.tbRefunds
                    dialog.cmbDate.SelectedIndex = 0
                    dialog.cmbRefundType.SelectedIndex = dialog.cmbRefundType.FindStringExact("Refund")
                    Type(Cells(dialog.grdRefunds), 0, "AmountPaid", "5")
                    dialog.btnSave.PerformClick()
                End Sub)
                form.btnAddReceipt.PerformClick()
            End Using
            ' A $5 refund adds to what is owed: 22.5 + 5 = 27.5.
            Assert.Equal(27.5D, WeekRow(form)("Balance"))
            ' The receipt dialog's Owing reads the same balance from the ledger.
            Assert.Equal(27.5D, Calc_OB_CCS(Guid.Parse(booked.Child), Today.AddYears(1)))

            ' The receipts viewer lists the clicked refund's line alone, and Delete asks for that refund (answered No).
            Dim lines As String() = Nothing, asked As New List(Of String)
            Using New WhenShown(Of frmAccountEntryReceiptsViewer)(
                Sub(viewer)
                    Click(Cells(viewer.grdHeader), 1, "Number")
                    Dim view = Cells(viewer.grdTransactions)
                    ' Each line of the transactions grid is read as its type, child and amount,
                    ' with no trailing zeros.
                    lines = view.Rows.Cast(Of DataGridViewRow).Select(Function(r) $"{r.Cells("Type").Value} {r.Cells("Child").Value} {r.Cells("Amount").Value:0.##}").ToArray()
                    Click(view, 0, "Child")
                    Using answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                        ' Answers each question No and keeps the texts it answered, so the refund
                        ' stays and the wording of the question can be checked.
                        AddHandler answerer.Tick, Sub() asked.AddRange(TestDatabase.AnswerMessageBoxes("No"))
                        answerer.Start()
                        viewer.btnDelete.PerformClick()
                    End Using
                End Sub)
                form.btnReceipts.PerformClick()
            End Using
            Assert.Equal({"Refund Tom 5"}, lines)
            Assert.Contains("Delete Refund 1", String.Join(" ", asked))
        End Using
    End Sub

    ''' <summary>
    ''' The centre's mail goes through its own SMTP server, the listener.
    ''' </summary>
    Private Shared Sub UseSmtp(listener As TcpListener)
        ' The SMTP settings are stored under the key "MailService:Smtp". Option 1 holds the
        ' loopback host, and option 2 holds the port the system gave the listener.
        Dim smtp As New clsUserDefaults("MailService:Smtp")
        smtp.propUserOption1 = "127.0.0.1"
        smtp.propUserOption2 = $"{CType(listener.LocalEndpoint, IPEndPoint).Port}"
        smtp.UpdateDefault()
        ' The centre then names that key as its mail settings and gets its own sender address.
        clsCentreDetails.EmailDefaultSettings = "MailService:Smtp"
        clsCentreDetails.EmailAddress = "centre@centre.test"
        ' The email services and dependency injection are registered after the settings are saved
        ' and the key is chosen.
        Bootstrap.RegisterEmailServices()
        Bootstrap.RegisterDependencyInjection()
    End Sub

    ''' <summary>
    ''' A one-message SMTP server: the text of the message it was sent.
    ''' </summary>
    Private Shared Function ReceiveOneMail(listener As TcpListener) As Task(Of String)
        ' Accepts one client on a background task. It greets with 220, answers 354 to DATA and 250
        ' to every other command, and collects the message lines up to the lone ".". It stops on
        ' QUIT or when the client closes. Only the DATA text is returned, so recipients are
        ' checked in its headers.
        Return Task.Run(Function()
                            Using client = listener.AcceptTcpClient(), stream = client.GetStream(),
                                  reader As New IO.StreamReader(stream), writer As New IO.StreamWriter(stream) With {.AutoFlush = True, .NewLine = vbCrLf}
                                writer.WriteLine("220 test")
                                Dim data As New Text.StringBuilder
                                Do
                                    Dim line = reader.ReadLine()
                                    If line Is Nothing Then Exit Do
                                    Select Case line.Split(" "c)(0).ToUpperInvariant()
                                        Case "DATA"
                                            writer.WriteLine("354 go on")
                                            Do
                                                line = reader.ReadLine()
                                                If line = "." Then Exit Do
                                                data.AppendLine(line)
                                            Loop
                                            writer.WriteLine("250 queued")
                                        Case "QUIT"
                                            writer.WriteLine("221 bye")
                                            Exit Do
                                        Case Else
                                            writer.WriteLine("250 ok")
                                    End Select
                                Loop
                                Return data.ToString()
                            End Using
                        End Function)
    End Function

    <Fact>
    Public Sub FamilyStatementIsPreviewedAsPdfAndEmailed()
        ' The statement options take weeks up to 2251 only.
        week = "2210"
        clsCentreDetails.CentreYearWeek = week
        ' The session carries a $5 additional fee: the account's week is $105.
        GenerateFees(5D)
        ' Port 0 lets the system choose a free port on the loopback address.
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            UseSmtp(listener)
            ' The receiving task starts before anything sends mail, so AcceptTcpClient is already
            ' waiting when the program connects.
            Dim mail = ReceiveOneMail(listener)

            Dim previewed As String = Nothing, pdf As Byte() = Nothing
            Using form As New frmAccountEntry
                form.Show()
                ' Print opens the options dialog. Inside it, the preview watcher is created before
                ' butPrint, so its timer is already running when the preview opens modally over
                ' the options.
                Using New WhenShown(Of frmAccountEntryPrintOptions)(
                    Sub(options)
                        Using New WhenShown(Of frmPdfPreviewDialog)(
                            Sub(preview)
                                ' The preview fills PdfPath once its PDF is ready, so the message
                                ' loop is pumped until then.
                                Pump(Function() preview.PdfPath IsNot Nothing)
                                previewed = preview.txtPreview.Text
                                pdf = IO.File.ReadAllBytes(preview.PdfPath)
                                preview.Close()
                            End Sub)
                            options.chkSummary.Checked = True
                            options.butPrint.PerformClick()
                        End Using
                    End Sub)
                    form.btnPrint.PerformClick()
                End Using
                ' The second time the options dialog opens, it emails the statement instead of
                ' printing it.
                Using New WhenShown(Of frmAccountEntryPrintOptions)(Sub(options) options.butEmail.PerformClick())
                    form.btnPrint.PerformClick()
                End Using
            End Using
            Assert.Contains("Tom", previewed)
            ' The summary line shows the $105 week: the $100 session plus the $5 additional fee.
            Assert.True(previewed.Contains("$0.00 | $105.00 | $0.00 | $105.00"), previewed)
            ' A PDF file starts with the bytes %PDF.
            Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(pdf, 0, 4))
            Assert.True(mail.Wait(30000), "no mail reached the SMTP listener")
            Assert.Contains("ann@smith.test", mail.Result)
            Assert.Contains("Family Statement", mail.Result)
            Assert.Contains(".pdf", mail.Result)
        Finally
            ' Stopping the listener in Finally frees the port even when an assertion fails.
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub EmailingListSendsTheMessageWithoutAnAttachment()
        ' The only family, with an address to send the mail to.
        TestDatabase.Insert("Families", "FamilyGuid", Guid.NewGuid().ToString(), "GuardiansSurname", "Smith", "GuardiansFirstName", "Ann", "EMail", "ann@smith.test", "Visible", True)
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            UseSmtp(listener)
            Dim mail = ReceiveOneMail(listener)
            ' frmEmailing is shown as an MDI child, so it is given a parent set up as an MDI
            ' container.
            Using parent As New Form With {.IsMdiContainer = True}, form As New frmEmailing With {.MdiParent = parent}, answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                parent.Show()
                form.Show()
                ' Ticking PrintStatement on the family's row picks that family as a recipient.
                form.DsReports.Families.Rows(0)("PrintStatement") = True
                form.txtMessage.Text = "Closed on 24 December."
                ' Answers the no-attachment question Yes and the closing message OK.
                AddHandler answerer.Tick, Sub() TestDatabase.AnswerMessageBoxes("Yes")
                answerer.Start()
                form.butEmail.PerformClick()
            End Using
            Assert.True(mail.Wait(30000), "no mail reached the SMTP listener")
            Assert.Contains("ann@smith.test", mail.Result)
            Assert.Contains("Closed on 24 December.", mail.Result)
        Finally
            listener.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub EziDebitReportListsAnUploadedPaymentWithItsFamilyAndChild()
        Dim booked = BookChild()
        ' An uploaded payment of $25, dated today, for the booked child.
        TestDatabase.Insert("EziPayment", "EziPaymentReference", "REF1", "EziUploadDate", Date.Today, "EziPaymentAmount", 25D, "EziKMStatus", "UPLOADED",
                            "FamilyGuid", booked.Family, "ChildGuid", booked.Child)
        Dim ds As New dsEziPayments
        ' The range runs from today to tomorrow, so the payment uploaded today falls inside it.
        Call New dsEziPaymentsTableAdapters.EziReportTableAdapter().FillAll(ds.EziReport, Date.Today, Date.Today.AddDays(1))
        Dim row = ds.EziReport.Rows.Cast(Of DataRow)().Single()
        ' The report's family choice compares FamilyID with the family's ID.
        Assert.Equal(CInt(Value($"Select ID From Families Where FamilyGuid = '{booked.Family}'")), CInt(row("FamilyID")))
        Assert.Equal("Tom", row("FirstName"))
    End Sub

    <Fact>
    Public Sub ThirdPartyPaymentClearsWhatTheThirdPartyOwes()
        Dim payer = Guid.NewGuid().ToString()
        TestDatabase.Insert("ThirdParties", "ThirdPartiesGuid", payer, "Organisation", "Council", "FirstName", "Ben", "Surname", "Lee", "Visible", True)
        TestDatabase.Insert("Classifications", "ClassificationsGuid", Guid.NewGuid().ToString(), "TypeID", CInt(TypeOfClassification.PaymentType), "Code", "EFT", "Name", "EFT", "Visible", True)
        ' The payer's share of the Monday booking is $40.
        Dim booked = BookChild(payer, 40D)
        Call New AccountFeeGenerator With {.Monday = True}.GenerateFeesForYearWeek(week)
        ' Another payer's share of another session of the child is not this payer's to pay.
        Dim other = Guid.NewGuid().ToString()
        TestDatabase.Insert("ThirdParties", "ThirdPartiesGuid", other, "Organisation", "Health Fund", "FirstName", "Jo", "Surname", "Kay", "Visible", True)
        ' A $100 fee for the same child and week on which another payer owes $25.
        TestDatabase.Insert("AccountTransactions", "AccountTransactionsGUID", Guid.NewGuid().ToString(), "ChildGuid", booked.Child, "FamilyGuid", booked.Family, "EntryType", CInt(EntryTypes.Fee),
                            "Amount", 100D, "FeeGenerated", True, "ThirdPartyGuid", other, "ThirdPartyAmount", 25D, "YearWeek", week, "TransDate", clsYearWeekDates.GetMondayDateFromYW(week))
        Using form As New frmThirdPartyPayments
            form.Show()
            Dim view = form.grdChildren
            Assert.Equal("Smith Tom", view.Rows(0).Cells("Child").Value)
            ' Owing is the payer's $40 alone, without the other payer's $25.
            Assert.Equal(40D, view.Rows(0).Cells("Owing").Value)
            Type(view, 0, "Amount", "40")
            form.btnSave.PerformClick()
            ' After a $40 payment is saved, nothing is owed.
            Assert.Equal(0D, view.Rows(0).Cells("Owing").Value)
        End Using
        ' The payment is stored as one ThirdPartyPayment entry of $40, tied to both the payer and
        ' the child.
        Assert.Equal(40D, DecCheck(Value($"Select Amount From AccountTransactions Where EntryType = {CInt(EntryTypes.ThirdPartyPayment)} And ThirdPartyGuid = '{payer}' And ChildGuid = '{booked.Child}'")))
    End Sub

    <Fact>
    Public Sub ThirdPartyStatementIsPrintedForTheWeeks()
        ' The statement window takes weeks up to 2251 only.
        week = "2210"
        Dim brisbane = Guid.NewGuid().ToString(), metro = Guid.NewGuid().ToString()
        TestDatabase.Insert("CentreDetails", "Name", "Test Centre")
        TestDatabase.Insert("ThirdParties", "ThirdPartiesGuid", brisbane, "Organisation", "Brisbane", "FirstName", "Ben", "Surname", "Lee", "Email", "ben@brisbane.test", "Visible", True)
        TestDatabase.Insert("ThirdParties", "ThirdPartiesGuid", metro, "Organisation", "Metro", "FirstName", "Jo", "Surname", "Kay", "Email", "jo@metro.test", "Visible", True)
        TestDatabase.Insert("Classifications", "ClassificationsGuid", Guid.NewGuid().ToString(), "TypeID", CInt(TypeOfClassification.PaymentType), "Code", "EFT", "Name", "EFT", "Visible", True)
        ' Brisbane pays $60 of Monday's session and Metro $30 of Thursday's, this week and the next.
        Dim booked = BookChild(brisbane, 60D)
        ' Day 4 is Thursday, on the only session there is, with Metro paying $30.
        TestDatabase.Insert("BookingsTemplate", "BookingsTemplateGuid", Guid.NewGuid().ToString(), "ChildGuid", booked.Child, "DayOfWeekNo", 4, "SessionGuid", Value("Select SessionsGuid From Sessions"),
                            "TypeOfCare", 0, "ThirdPartyGuid", metro, "ThirdPartyAmount", 30D, "AdditionalFeeAmount", 0D)
        ' Bookings are made for both weeks, 2210 and 2211.
        Call New BookingManager().GenerateBookingsFromTemplate(booked.Child, booked.Family, week, "2211")
        ' Fees are generated for both days in each of the two weeks.
        Call New AccountFeeGenerator With {.Monday = True, .Thursday = True}.GenerateFeesForYearWeek(week)
        Call New AccountFeeGenerator With {.Monday = True, .Thursday = True}.GenerateFeesForYearWeek("2211")
        ' Metro pays its $30 on the Thursday.
        Using form As New frmThirdPartyPayments
            form.Show()
            ' Monday plus three days is the Thursday.
            form.dtpDate.Value = clsYearWeekDates.GetMondayDateFromYW(week).AddDays(3)
            form.cmbThirdParty.SelectedValue = metro
            Type(form.grdChildren, 0, "Amount", "30")
            form.btnSave.PerformClick()
        End Using
        ' A fresh folder for each run. The printed statement is read back from its Default
        ' subfolder after Print.
        Dim printer = Path.Combine(Path.GetTempPath(), "evnefen-tests", Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PRINTER_FOLDER", printer)
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        Try
            UseSmtp(listener)
            ' Each click mails each payer its statement once.
            Dim mails = Enumerable.Range(0, 4).Select(Function(i) ReceiveOneMail(listener)).ToArray()
            ' Four receivers in total: two clicks of Email, each mailing the two ticked payers.
            Using form As New frmThirdPartyStatements, answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                form.Show()
                ' Only week 2211 is on the statement, so each opening balance carries week 2210.
                form.txtFromWeekNo.Text = "2211"
                form.txtToWeekNo.Text = "2211"
                form.DgvThirdParties.Rows(0).Cells("PrintStatement").Value = True
                form.DgvThirdParties.Rows(1).Cells("PrintStatement").Value = True
                form.btnPrint.PerformClick()
                ' Print shows a report viewer. The Print button on the viewer's toolbar prints the
                ' report, and the Using block closes the viewer.
                Using viewer = Application.OpenForms.OfType(Of frmReportsViewer)().Single()
                    viewer.crViewer.Controls.OfType(Of ToolStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Print").PerformClick()
                End Using
                ' A failed PDF export's message is answered OK.
                AddHandler answerer.Tick, Sub() TestDatabase.AnswerMessageBoxes()
                answerer.Start()
                form.butEmail.PerformClick()
                form.butEmail.PerformClick()
            End Using
            ' WaitAll fails when any of the four mails has not arrived within 30 seconds.
            Assert.True(Task.WaitAll(mails, 30000), "not every mail reached the SMTP listener")
            ' The PDF's base64 starts "JVBERi" (%PDF).
            Assert.All(mails, Sub(mail) Assert.Contains("JVBERi", mail.Result))
        Finally
            ' Cleared in Finally, so a later test does not print into this folder.
            Environment.SetEnvironmentVariable("PRINTER_FOLDER", Nothing)
            listener.Stop()
        End Try
        ' Each payer's statement opens with its own share less its own payments: Metro has paid its $30.
        Dim printed = File.ReadAllText(Directory.GetFiles(Path.Combine(printer, "Default")).Single())
        ' Finds the one printed line that has the payer's name and "Opening Balance", and takes
        ' its tenth pipe-separated field.
        Dim opening = Function(payer As String) printed.Split(CChar(vbLf)).Single(Function(l) l.Contains(payer) AndAlso l.Contains("Opening Balance")).Split("|"c)(9).Trim()
        ' Brisbane's $60 for week 2210 is unpaid. Metro paid its $30 on the Thursday, which leaves
        ' 0.
        Assert.Equal("60", opening("Brisbane"))
        Assert.Equal("0", opening("Metro"))
        Assert.Contains("Full Day", printed)
    End Sub

    <Fact>
    Public Sub FamilyRegisteredWithTheGatewayHasItsPaymentUploadedAndStillUnpaidWhenDownloaded()
        Dim booked = GenerateFees()
        ' Gateway settings for ezidebit with a random digital key.
        TestDatabase.Insert("PaymentGatewaySettings", "PaymentGatewaySettingsGuid", Guid.NewGuid().ToString(), "GatewayType", "ezidebit", "SettingKey", "digitalkey", "SettingValue", "fees-" & Guid.NewGuid().ToString("N"))
        clsCentreDetails.PaymentGatewayType = "ezidebit"
        Try
            Bootstrap.RegisterPaymentGateways()
        Catch ex As Exception
            ' Only the main window's menu refresh, which needs the main window, fails here.
        End Try

        Using form As New frmEziDebitCustomers
            form.Show()
            ' Selecting a cell in the first family row picks the family that Register works on.
            form.grdFamilies.CurrentCell = form.grdFamilies.Rows(0).Cells("FamilyName")
            form.btnRegister.PerformClick()
        End Using
        Dim customerId = $"{Value($"Select CustomerId From FamilyPaymentGateway Where FamilyGuid = '{booked.Family}' And GatewayType = 'ezidebit'")}"
        ' Registering stores a customer ID for the family and the gateway.
        Assert.NotEqual("", customerId)

        Using form As New frmEziDebitUpload
            form.Show()
            form.txtYearWeek.Text = week
            form.btnCalculate.PerformClick()
            ' The amount to upload is the week's balance: 100 - 47.5 = 52.5.
            Assert.Equal(52.5D, form.grdFamilies.Rows(0).Cells("Amount").Value)
            ' UploadSelected returns a task, and pumping lets its UI updates run until it
            ' completes.
            Dim upload = form.UploadSelected()
            Pump(Function() upload.IsCompleted)
            Assert.Equal("Uploaded", form.grdFamilies.Rows(0).Cells("Status").Value)
        End Using

        Using form As New frmEziDebitPayments
            form.Show()
            Dim download = form.DownloadPayments()
            Pump(Function() download.IsCompleted)
            Assert.Contains("Smith Ann: payment not yet paid (Pending)", form.lbxProgress.Items.Cast(Of String))
            Assert.Equal("Uploaded", form.grdPayments.Rows(0).Cells("KMStatus").Value)
        End Using
        ' The uploaded amount is kept against the child and the customer reference.
        Assert.Equal(52.5D, DecCheck(Value($"Select UploadedAmount From EziDebitTransactions Where ChildGuid = '{booked.Child}' And FamilyEziReference = '{customerId}'")))
        ' A payment that is still pending creates no receipt.
        Assert.Equal(0, NumCheck(Value("Select Count(*) From Receipt")))
    End Sub

    <Fact>
    Public Sub GatewayPaymentThatFailsPartWaySavesNoReceipt()
        Dim booked = GenerateFees()
        TestDatabase.Insert("Classifications", "ClassificationsGuid", Guid.NewGuid().ToString(), "TypeID", CInt(TypeOfClassification.PaymentType), "Code", "Ezi", "Name", "Ezi Debit Payment", "Visible", True)
        ' A $50 gateway payment for the family, all of it for Tom.
        Dim details As New EziDebitPaymentDetails With {.FamilyGuid = booked.Family, .EziDebitPaymentReference = "PAY-1", .PaymentDate = Date.Today, .TotalAmount = 50D}
        details.PaymentItens.Add(New EziDebitPaymentItem With {.ChildGuid = booked.Child, .ChildName = "Tom", .Amount = 50D})
        Assert.Throws(Of InvalidOperationException)(Sub()
                                                        Using manager As New PaymentManager
                                                            ' The save stops after the child's entry, before the commit.
                                                            AddHandler manager.ProgressStatus, Sub(message) If message = "Transaction updated." Then Throw New InvalidOperationException(message)
                                                            manager.ProcessPayment(details)
                                                        End Using
                                                    End Sub)
        ' Neither the receipt nor the child's payment entry remains after the failure.
        Assert.Equal(0, NumCheck(Value("Select Count(*) From Receipt")))
        Assert.Equal(0, NumCheck(Value($"Select Count(*) From AccountTransactions Where EntryType = {CInt(EntryTypes.Payment)} And ChildGuid = '{booked.Child}'")))
    End Sub

    <Fact>
    Public Sub ReceiptIsListedAndPrintedInTheReceiptsReport()
        Dim booked = GenerateFees()
        Dim cash = Guid.NewGuid().ToString(), receipt = Guid.NewGuid().ToString()
        TestDatabase.Insert("CentreDetails", "Name", "Test Centre")
        TestDatabase.Insert("Classifications", "ClassificationsGuid", cash, "TypeID", CInt(TypeOfClassification.PaymentType), "Code", "CASH", "Name", "Cash", "Visible", True)
        ' Receipt 1 for $30 paid in cash, and its payment entry, are joined through an EntryGuid
        ' equal to the ReceiptGUID.
        TestDatabase.Insert("Receipt", "ReceiptNo", 1, "ReceiptDate", Date.Today, "YearWeek", week, "TotalAmount", 30D, "ReceiptGUID", receipt, "PaymentTypeGuid", cash, "FamilyGuid", booked.Family)
        TestDatabase.Insert("AccountTransactions", "AccountTransactionsGuid", Guid.NewGuid().ToString(), "EntryGuid", receipt, "ChildGuid", booked.Child, "FamilyGuid", booked.Family,
                            "EntryType", CInt(EntryTypes.Payment), "Amount", 30D, "YearWeek", week, "TransDate", Date.Today, "Comments", "Fees")
        clsCentreDetails.SigPath = ""
        Using form As New frmReceipts
            form.Show()
            form.btnList.PerformClick()
            Dim listed = form.grdReceipts.Rows(0)
            ' The listed receipt shows its number, the family name as surname then first name, and
            ' $30.
            Assert.Equal({"1", "Smith Ann", "30"}, {$"{listed.Cells("Number").Value}", $"{listed.Cells("FamilyName").Value}", $"{CDec(listed.Cells("TotalAmount").Value):0.##}"})
            Dim shown As String = Nothing
            ' The viewer is closed from inside once its title has been read, so the click on
            ' butPrint returns.
            Using New WhenShown(Of frmReportsViewer)(Sub(viewer)
                                                         shown = viewer.Text
                                                         viewer.Close()
                                                     End Sub)
                form.butPrint.PerformClick()
            End Using
            Assert.Equal("Receipt Report", shown)
        End Using
    End Sub

    ''' <summary>A bond payment taken by a user whose name has an apostrophe is recorded.</summary>
    <Fact>
    Public Sub BondPaymentByAUserWithAnApostropheIsRecorded()
        Dim booked = BookChild()
        ' The login name is kept here and restored in Finally, because Dispose does not restore
        ' these centre settings.
        Dim user = {clsCentreDetails.KMLoginFirstName, clsCentreDetails.KMLoginLastName}
        clsCentreDetails.KMLoginFirstName = "Pat"
        clsCentreDetails.KMLoginLastName = "O'Brien"
        Try
            ' Answers the save's messages OK on the UI thread, so the click on butSave returns.
            Using form As New frmBondAdd("Bond Payment", booked.Child, "Tom Smith", booked.Family), answerer As New System.Windows.Forms.Timer With {.Interval = 100}
                AddHandler answerer.Tick, Sub() TestDatabase.AnswerMessageBoxes("OK")
                answerer.Start()
                form.Show()
                form.txtAmount.Text = "150"
                form.butSave.PerformClick()
            End Using
        Finally
            clsCentreDetails.KMLoginFirstName = user(0)
            clsCentreDetails.KMLoginLastName = user(1)
        End Try
        Assert.Equal(150D, DecCheck(Value($"Select Payments From Bonds Where ChildGuid = '{booked.Child}'")))
    End Sub

    ''' <summary>Third Party Statements' PDF button saves each ticked payer's statement as a PDF.</summary>
    <Fact>
    Public Sub ThirdPartyStatementsAreSavedAsAPdfForEachPayer()
        week = "2210"
        Dim brisbane = Guid.NewGuid().ToString(), metro = Guid.NewGuid().ToString()
        TestDatabase.Insert("CentreDetails", "Name", "Test Centre")
        TestDatabase.Insert("ThirdParties", "ThirdPartiesGuid", brisbane, "Organisation", "Brisbane", "FirstName", "Ben", "Surname", "Lee", "Visible", True)
        TestDatabase.Insert("ThirdParties", "ThirdPartiesGuid", metro, "Organisation", "Metro", "FirstName", "Jo", "Surname", "Kay", "Visible", True)
        Dim booked = BookChild()
        For Each payer In {brisbane, metro}
            ' One fee entry per payer in the week, each with a $50.50 share.
            TestDatabase.Insert("AccountTransactions", "ChildGuid", booked.Child, "FamilyGuid", booked.Family, "YearWeek", week, "TransDate", clsYearWeekDates.GetMondayDateFromYW(week),
                                "EntryType", CInt(EntryTypes.Fees), "SessionName", "Full Day", "ThirdPartyGuid", payer, "ThirdPartyAmount", 50.5D)
        Next
        ' The program's folder c:\KMReportOutput\, written with / so that Mono finds it too.
        Dim pdfs = {"c:/KMReportOutput/Brisbane.pdf", "c:/KMReportOutput/Metro.pdf"}
        For Each pdf In pdfs
            ' Deleting the files first means any file found below was written by this run.
            File.Delete(pdf)
        Next
        Using form As New frmThirdPartyStatements, answerer As New System.Windows.Forms.Timer With {.Interval = 100}
            ' A failed PDF export's message is answered OK.
            AddHandler answerer.Tick, Sub() TestDatabase.AnswerMessageBoxes()
            answerer.Start()
            form.Show()
            form.txtFromWeekNo.Text = week
            form.txtToWeekNo.Text = week
            form.DgvThirdParties.Rows(0).Cells("PrintStatement").Value = True
            form.DgvThirdParties.Rows(1).Cells("PrintStatement").Value = True
            ' One PDF is expected for each ticked payer, named after its organisation.
            form.butPDFs.PerformClick()
        End Using
        Assert.All(pdfs, Sub(pdf) Assert.True(File.Exists(pdf), pdf))
    End Sub

End Class
