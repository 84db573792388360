''' <summary>
''' The bookings jobs through their forms as a user works them: the weekly bookings form, the global
''' updates of bookings, absences, excursions, additional fees and surcharges, and transport runs;
''' and what the booking and account screens' classes then show.
''' </summary>
Public Class BookingsFormsTests

    ' The bookings form books template ranges up to week 2252 only.
    Private Const Week As String = "2210"
    ''' <summary>
    ''' Built from the week code once for each test instance, so every date assertion below is an
    ''' offset from this Monday: +2 is Wednesday, +4 is Friday, +7 and +9 are next week's Monday and
    ''' Wednesday.
    ''' </summary>
    Private ReadOnly Monday As Date = clsYearWeekDates.GetMondayDateFromYW(Week)
    ''' <summary>
    ''' New GUIDs for each instance, so rows seeded by one test never share keys with another's.
    ''' </summary>
    Private ReadOnly sessionGuid As String = Guid.NewGuid().ToString()
    Private ReadOnly familyGuid As String = Guid.NewGuid().ToString()
    Private ReadOnly children As String() = {Guid.NewGuid().ToString(), Guid.NewGuid().ToString()}

    ''' <summary>
    ''' Each test starts from a fresh database. It holds one classification with one session in it,
    ''' and one family with two children. The centre's shared settings are set again here, so no
    ''' test depends on values left by an earlier one.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
        clsCentreDetails.CentreGUID = Guid.NewGuid().ToString()
        clsCentreDetails.CentreYearWeek = Week
        clsCentreDetails.KMLoginFirstName = "Ann"
        Dim classGuid = Guid.NewGuid().ToString()
        ' Code 'PRE' and the session name 'Morning' together make the "PRE - Morning" text that
        ' the tests pick in the grids' session lists.
        Sql($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, TypeOfCare, Visible) Values ('{classGuid}', 'PRE', 'Preschool', 1, 0, True)")
        ' Five hours, from 08:00 to 13:00. That is why a template day later shows 5 hours, and why
        ' leaving at 12:00 cuts a session to 4.
        Sql($"Insert Into Sessions (SessionsGuid, ClassGuid, Name, Hours, Cost, Start, Finish, Visible) Values ('{sessionGuid}', '{classGuid}', 'Morning', 5, 60, #08:00:00#, #13:00:00#, True)")
        Sql($"Insert Into Families (FamilyGuid, GuardiansSurname, GuardiansFirstName, Visible) Values ('{familyGuid}', 'Ash', 'Ann', True)")
        Sql($"Insert Into Children (ChildrenGuid, FamilyGuid, Firstname, Surname, Visible) Values ('{children(0)}', '{familyGuid}', 'Bea', 'Ash', True)")
        Sql($"Insert Into Children (ChildrenGuid, FamilyGuid, Firstname, Surname, Visible) Values ('{children(1)}', '{familyGuid}', 'Cal', 'Ash', True)")
    End Sub

    ''' <summary>
    ''' Runs a statement that returns nothing. Values are interpolated into the text, so each caller
    ''' builds complete SQL.
    ''' </summary>
    Private Shared Sub Sql(text As String)
        gblDBConnector.ExecuteNonQuery(text)
    End Sub

    ''' <summary>
    ''' Adds a classification of the given type and returns its key, so assertions can compare
    ''' stored keys with it. The code is the name's first three letters in upper case: "Zoo" gives
    ''' ZOO and "Late Pickup" gives LAT. A name under three characters makes Substring throw.
    ''' </summary>
    Private Shared Function Classification(typeId As Integer, name As String, value As Decimal) As String
        Dim g = Guid.NewGuid().ToString()
        Sql($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, SubsidyValue, CCSEligible, Visible) Values ('{g}', '{name.Substring(0, 3).ToUpper()}', '{name}', {typeId}, {value}, False, True)")
        Return g
    End Function

    ''' <summary>Each child gets a Monday template and is booked from it for the week.</summary>
    Private Sub BookBothChildrenOnMonday()
        ' Day 1 is the Monday template. Bookings are generated only for the one test week, so each
        ' child ends up with exactly one Monday booking.
        For Each child In children
            Sql($"Insert Into BookingsTemplate (BookingsTemplateGuid, ChildGuid, SessionGuid, DayOfWeekNo) Values ('{Guid.NewGuid()}', '{child}', '{sessionGuid}', 1)")
            Call New BookingManager().GenerateBookingsFromTemplate(child, familyGuid, Week)
        Next
    End Sub

    Private Function Bookings(Optional where As String = "") As DataTable
        ' The extra condition is appended after "EntryType = 2", so it must begin with "And". Rows
        ' are ordered by child key and then date, which lets a caller index one child's bookings
        ' in date order.
        Return gblDBConnector.GetDataTable($"Select * From AccountTransactions Where EntryType = 2 {where} Order By ChildGuid, TransDate")
    End Function

    ''' <summary>
    ''' Loads the child's bookings for the single test week and passes them to the summary builder.
    ''' It returns the first summary row, which the tests read as that week's per-day columns.
    ''' </summary>
    Private Function WeekSummary(child As String) As DataRow
        Dim generator As New clsAccountGenerator
        Dim data = generator.GetBookingsData(Week, Week, Guid.Parse(child))
        Return generator.GetBookingSummary(Week, Week, Guid.Parse(child), data).Rows(0)
    End Function

    Private Shared Sub TickAll(form As Form)
        ' Looks the button up by name among the form's direct controls. If that lookup finds
        ' nothing, the cast gives Nothing and the click throws.
        CType(form.Controls("butSelectAll"), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub WeeklyBookingsAndTemplatesAreBookedThroughTheBookingsForm()
        ' The bookings form opens on the child in this global, and the next assertion checks that
        ' it shows Bea.
        gblChildGuid = Guid.Parse(children(0))
        ' The program remembers the last template range for the session; this test starts without one.
        strStartYWForBookingTemplate = "" : strEndYWForBookingTemplate = ""
        Using form As New frmCCSBooking
            form.Show()
            ' Lets queued messages run after Show, so the first assertions see the form fully
            ' filled.
            Application.DoEvents()
            Assert.Equal("Ash, Bea", form.txtChildName.Text)

            ' Bea: a Monday template applied to the week picked in the summary, then a Friday
            ' session typed into that week.
            form.btnTemplateInsert.PerformClick()
            ' Row 0 is the template row that the insert just added.
            Pick(Cells(form.grdTemplate), 0, "DayOfWeekNo", "Monday")
            Pick(Cells(form.grdTemplate), 0, "SessionGuid", "PRE - Morning")
            form.butSaveTemplate.PerformClick()
            form.grdSummary.SelectedItems.Clear()
            ' Summary row 2 is selected, and the next line confirms that it is the test week
            ' before the template is applied to it.
            form.grdSummary.SelectedItems.Add(2)
            Assert.Equal(Week, CStr(form.grdSummary.SelectedItems(0).GetRow().Cells("YearWeek").Value))
            form.btnUpdateBookingsFromTemplate.PerformClick()
            form.btnBookingInsert.PerformClick()
            ' The new booking is the only row with no session yet. Single throws if the insert
            ' added none or if an earlier row was left empty.
            Dim row = form.grdBooking.GetRows().Single(Function(r) IsDBNull(r.Cells("EntryGuid").Value)).Position
            Pick(Cells(form.grdBooking), row, "EntryGuid", "PRE - Morning")
            ' The date is picked by its list text in the format "dd/MM/yyyy (ddd)". Monday plus 4
            ' days is Friday.
            Pick(Cells(form.grdBooking), row, "TransDate", Monday.AddDays(4).ToString("dd/MM/yyyy (ddd)"))
            ' Leaving at noon makes the Friday session 4 hours.
            Type(Cells(form.grdBooking), form.grdBooking.Row, "SessionTimeOut", "12:00")
            form.butSaveBookings.PerformClick()

            ' Cal: a Wednesday template applied to this week and the next.
            form.btn_Down.PerformClick()
            Assert.Equal("Ash, Cal", form.txtChildName.Text)
            form.btnTemplateInsert.PerformClick()
            Pick(Cells(form.grdTemplate), 0, "DayOfWeekNo", "Wednesday")
            Pick(Cells(form.grdTemplate), 0, "SessionGuid", "PRE - Morning")
            form.butSaveTemplate.PerformClick()
            ' With the weekly range on, the start week is the current week. Setting the end to one
            ' week later applies Cal's Wednesday template to Monday+2 and Monday+9.
            form.chkUseWeeklyRange.Checked = True
            Assert.Equal(Week, form.txtStartWeek.Text)
            form.txtEndWeek.Text = clsYearWeekDates.AddToYW(Week, 1)
            form.btnUpdateBookingsFromTemplate.PerformClick()

            ' The centre summary counts both children's bookings of the week.
            Dim summary As DataTable = Nothing
            ' The summary window is read and closed from a timer started before the click. Its
            ' ticks still run through the message loop while the click is in progress.
            Dim timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       Dim f = Application.OpenForms.OfType(Of frmCCSCentreSummary)().FirstOrDefault()
                                       ' Ticks before the window is open and visible do nothing,
                                       ' so the grid is read only once it is filled.
                                       If f Is Nothing OrElse Not f.Visible Then Return
                                       ' Stopping first keeps later ticks from reading or closing
                                       ' the window again.
                                       timer.Stop()
                                       summary = CType(f.grdSummary.DataSource, DataTable)
                                       f.btnClose.PerformClick()
                                   End Sub
            timer.Start()
            form.btnBookingSummary.PerformClick()
            timer.Dispose()
            Assert.Equal("Preschool", CStr(summary.Rows(0)("Class")))
            ' Mon counts Bea's template booking, Wed counts Cal's booking in this week, and Fri
            ' counts Bea's typed booking: one each.
            Assert.Equal({1, 1, 1}, {CInt(summary.Rows(0)("Mon")), CInt(summary.Rows(0)("Wed")), CInt(summary.Rows(0)("Fri"))})
            form.Close()
        End Using

        Dim saved = Bookings()
        Dim bea = saved.Select($"ChildGuid = '{children(0)}'")
        ' Bea's rows come back in date order, Monday then Friday. bea(1) is therefore the Friday
        ' booking that ends at noon: 08:00 to 12:00 is 4 hours.
        Assert.Equal({Monday, Monday.AddDays(4)}, bea.Select(Function(r) CDate(r("TransDate")).Date).ToArray())
        Assert.Equal(4D, CDec(bea(1)("SessionHours")))
        ' Cal's Wednesday template produced one booking in each of the two weeks.
        Assert.Equal({Monday.AddDays(2), Monday.AddDays(9)}, saved.Select($"ChildGuid = '{children(1)}'").Select(Function(r) CDate(r("TransDate")).Date).ToArray())
    End Sub

    <Fact>
    Public Sub GlobalBookingsUpdateBooksEveryTickedChildFromItsTemplateOverTwoWeeks()
        ' Day 2 gives each child a Tuesday template, which the form shows as 5 hours, the
        ' session's length.
        For Each child In children
            Sql($"Insert Into BookingsTemplate (BookingsTemplateGuid, ChildGuid, SessionGuid, DayOfWeekNo) Values ('{Guid.NewGuid()}', '{child}', '{sessionGuid}', 2)")
        Next
        Using form As New frmGlobalBookingsUpdateCCS
            form.Show()
            Application.DoEvents()
            Assert.Equal(5D, CDec(form.grdChildren.GetRow(0).Cells("TueHours").Value))
            ' The range runs over this week and the next. Two children times two Tuesdays gives
            ' the 4 bookings counted after Update.
            form.txtToWeek.Text = clsYearWeekDates.AddToYW(Week, 1)
            TickAll(form)
            form.butUpdate.PerformClick()
            Assert.Equal({"Updated", "Updated"}, form.grdChildren.GetRows().Select(Function(r) CStr(r.Cells("Comments").Value)).ToArray())
        End Using

        Assert.Equal(4, Bookings().Rows.Count)
        ' Cal's summary for the test week shows the one Tuesday session at its 5 hours.
        Assert.Equal(5D, CDec(WeekSummary(children(1))("Tue")))
    End Sub

    <Fact>
    Public Sub GlobalMarkAbsencesMarksEveryTickedBookingOfTheDayAbsent()
        BookBothChildrenOnMonday()
        Using form As New frmGlobalMarkAbsencesCCS
            form.Show()
            ' Setting the date makes the form list that day's bookings: the two Monday bookings
            ' seeded above.
            form.dtpAbsentDate.Value = Monday
            Application.DoEvents()
            Assert.Equal(2, form.GridEX1.RowCount)
            TickAll(form)
            ' This reason code is what the assertion below expects on every booking.
            form.cmbAbsenceReason.SelectedValue = "PUPHOL"
            form.btnUpdate.PerformClick()
        End Using

        ' Every stored booking must be absent with that reason. CStr(CBool(...)) turns the flag
        ' into "True" so both values compare as strings.
        Assert.All(Bookings().Rows.Cast(Of DataRow), Sub(r) Assert.Equal({"True", "PUPHOL"}, {CStr(CBool(r("Absent"))), CStr(r("AbsenceReason"))}))
        Assert.True(CBool(WeekSummary(children(0))("MonHasAbsence")))
    End Sub

    <Fact>
    Public Sub GlobalExcursionIsAddedToAndRemovedFromTheTickedBookings()
        BookBothChildrenOnMonday()
        ' An excursion costing 15. Its name becomes the ExcursionName that each ticked row shows
        ' after Update.
        Dim excursionGuid = Classification(CInt(TypeOfClassification.ExcursionType), "Zoo", 15D)
        Using form As New frmGlobalExcursionsAdd
            form.Show()
            form.dtpExcursionDate.Value = Monday
            TickAll(form)
            form.btnUpdate.PerformClick()
            Assert.Equal({"Zoo", "Zoo"}, form.GridEX1.GetRows().Select(Function(r) CStr(r.Cells("ExcursionName").Value)).ToArray())
        End Using
        Assert.All(Bookings().Rows.Cast(Of DataRow), Sub(r) Assert.Equal(15D, CDec(r("ExcursionCost"))))
        Assert.True(CBool(WeekSummary(children(1))("MonExcursion")))

        Using form As New frmGlobalExcursionsRemove
            form.Show()
            form.dtpExcursionDate.Value = Monday
            ' The remove form lists the two bookings that now carry the Monday excursion, and
            ' Update empties its grid.
            Assert.Equal(2, form.GridEX1.RowCount)
            TickAll(form)
            form.btnUpdate.PerformClick()
            Assert.Equal(0, form.GridEX1.RowCount)
        End Using
        ' No booking keeps an excursion key, and the week summary's Monday excursion flag is
        ' cleared.
        Assert.Equal(0, Bookings("And ExcursionGuid Is Not Null").Rows.Count)
        Assert.False(CBool(WeekSummary(children(1))("MonExcursion")))
    End Sub

    <Fact>
    Public Sub GlobalAdditionalFeeIsAddedToAndRemovedFromTheTickedBookings()
        BookBothChildrenOnMonday()
        ' The fee amount 7.5 shows in the form's amount box as "7.50".
        Dim feeGuid = Classification(CInt(TypeOfClassification.AdditionalFee), "Meals", 7.5D)
        Using form As New frmGlobalAdditionalFeesAdd
            form.Show()
            form.dtpFromDate.Value = Monday
            ' The range runs from Monday to Sunday, so it covers both children's Monday bookings.
            form.dtpToDate.Value = Monday.AddDays(6)
            Assert.Equal("7.50", form.txtAmount.Text)
            TickAll(form)
            form.btnUpdate.PerformClick()
        End Using
        Dim shown = New clsAccountGenerator().GetBookingsData(Week, Week, Guid.Parse(children(0))).Rows(0)
        ' The booking data that the account screens read carries the fee's key and its amount.
        Assert.Equal({feeGuid, "7.5"}, {CStr(shown("AdditionalFeeGuid")), CDec(shown("AdditionalFeeAmount")).ToString()})
        Assert.Equal(2, Bookings($"And AdditionalFeeGuid = '{feeGuid}'").Rows.Count)

        Using form As New frmGlobalAdditionalFeesRemove
            form.Show()
            form.dtpFromDate.Value = Monday
            form.dtpToDate.Value = Monday.AddDays(6)
            TickAll(form)
            form.btnUpdate.PerformClick()
        End Using
        ' Removal clears both the fee key and the amount on every booking.
        Assert.Equal(0, Bookings("And (AdditionalFeeGuid Is Not Null Or AdditionalFeeAmount Is Not Null)").Rows.Count)
    End Sub

    <Fact>
    Public Sub GlobalSurchargeIsChargedToTheTickedChildrenAndRemoved()
        ' Surcharges need no bookings: the form charges each ticked child on the date given, here
        ' Tuesday.
        Dim surchargeGuid = Classification(CInt(TypeOfClassification.SurchargeType), "Late Pickup", 20D)
        Using form As New frmGlobalSurchargesCCS
            form.Show()
            form.dtpSurchargeDate.Value = Monday.AddDays(1)
            TickAll(form)
            form.btnUpdate.PerformClick()
            Assert.Equal({"Added", "Added"}, form.GridEX1.GetRows().Select(Function(r) CStr(r.Cells("Result").Value)).ToArray())
        End Using
        ' The account entry covers two weeks from the test week. Bea's total surcharge credit is
        ' the single 20 charge.
        Dim account = New clsAccountGenerator().GetDataEntry(Week, clsYearWeekDates.AddToYW(Week, 1), Guid.Parse(children(0))).Tables("AccountDataEntry").Rows(0)
        Assert.Equal(20D, CDec(account("TotalSurchargeCredit")))
        ' Type 6 entries for this surcharge: one per ticked child.
        Assert.Equal(2, gblDBConnector.GetDataTable($"Select * From AccountTransactions Where EntryType = 6 And EntryGuid = '{surchargeGuid}'").Rows.Count)

        Using form As New frmGlobalSurchargesRemoveCCS
            form.Show()
            form.dtpSurchargeDate.Value = Monday.AddDays(1)
            Assert.Equal(2, form.GridEX1.RowCount)
            TickAll(form)
            form.btnUpdate.PerformClick()
        End Using
        account = New clsAccountGenerator().GetDataEntry(Week, clsYearWeekDates.AddToYW(Week, 1), Guid.Parse(children(0))).Tables("AccountDataEntry").Rows(0)
        ' With Bea's surcharge removed, her total comes back as DBNull rather than 0.
        Assert.True(IsDBNull(account("TotalSurchargeCredit")))
        Assert.Equal(0, gblDBConnector.GetDataTable("Select * From AccountTransactions Where EntryType = 6").Rows.Count)
    End Sub

    <Fact>
    Public Sub TransportRunIsBookedForTheTickedBookingsOfTheWeek()
        ' Each child has one Monday booking, and only the second grid row is ticked.
        BookBothChildrenOnMonday()
        Dim busRunGuid = Classification(CInt(TypeOfClassification.BusRunType), "North Run", 4D)
        Using form As New frmTransportBookings
            form.Show()
            Application.DoEvents()
            Assert.Equal(Week, form.txtYearWeek.Text)
            ' The cell is set inside BeginEdit/EndEdit so the grid commits the tick before Book
            ' reads it.
            form.GridEX1.GetRow(1).BeginEdit()
            form.GridEX1.GetRow(1).Cells("Selected").Value = True
            form.GridEX1.GetRow(1).EndEdit()
            form.btnBook.PerformClick()
            ' The interpolation turns an empty DBNull cell into "". Only the ticked row shows the
            ' run.
            Assert.Equal({"", "North Run"}, form.GridEX1.GetRows().Select(Function(r) $"{r.Cells("BusRun").Value}").ToArray())
        End Using
        Dim shown = New clsAccountGenerator().GetBookingsData(Week, Week, Guid.Parse(children(1))).Rows(0)
        ' Row 1 was Cal's booking: it carries the run's key, while Bea's stays DBNull.
        Assert.Equal(busRunGuid, CStr(shown("BusRunGuid")))
        Assert.True(IsDBNull(New clsAccountGenerator().GetBookingsData(Week, Week, Guid.Parse(children(0))).Rows(0)("BusRunGuid")))
    End Sub

    ''' <summary>The Children window: a child saved twice keeps its family.</summary>
    <Fact>
    Public Sub ChildSavedTwiceKeepsItsFamily()
        Using form As New frmChildren
            form.Show()
            Application.DoEvents()
            ' Grid row 1 is Bea, as the next assertion confirms.
            form.DataGridView1.CurrentCell = form.DataGridView1.Rows(1).Cells(0)
            Assert.Equal("Bea", form.txtChildFirstname.Text)
            For Each note In {"Naps after lunch", "Naps at noon"}
                form.txtNotes.Text = note
                form.btnSave.PerformClick()
            Next
        End Using
        ' A second save with changed notes leaves Bea linked to the same family key.
        Assert.Equal(familyGuid, $"{gblDBConnector.GetSQLValue($"Select FamilyGuid From Children Where ChildrenGuid = '{children(0)}'")}")
    End Sub

    ''' <summary>The Children window: a child with an enrolment, looked at and left unchanged, is not offered for saving when the next child is picked.</summary>
    <Fact>
    Public Sub ChildWithAnEnrolmentLeftUnchangedIsNotOfferedForSaving()
        ' An enrolment row for Bea is the condition the test is about.
        Sql($"Insert Into CCSEnrolments (CCSEnrolmentsGuid, childGuid, enrolmentID) Values ('{Guid.NewGuid()}', '{children(0)}', 'E1')")
        Dim asked As New List(Of String)
        Using timer As New Timer With {.Interval = 50}, form As New frmChildren
            form.Show()
            Application.DoEvents()
            ' Bea is selected before the timer starts, so any prompt raised while moving onto her
            ' is not counted.
            form.DataGridView1.CurrentCell = form.DataGridView1.Rows(1).Cells(0)
            Application.DoEvents()
            ' Each tick answers any open message box with No and records its text. An empty list
            ' after moving on means no save prompt appeared.
            AddHandler timer.Tick, Sub() asked.AddRange(TestDatabase.AnswerMessageBoxes("No"))
            timer.Start()
            form.DataGridView1.CurrentCell = form.DataGridView1.Rows(2).Cells(0)
            Assert.Empty(asked)
            Assert.Equal("Cal", form.txtChildFirstname.Text)
        End Using
    End Sub

    ''' <summary>The Children window: a child typed into the newly opened window, without New, is saved with its family.</summary>
    <Fact>
    Public Sub ChildTypedIntoTheNewlyOpenedWindowIsSavedWithItsFamily()
        Using form As New frmChildren
            form.Show()
            Application.DoEvents()
            ' The fields are filled on the window as it opened, without pressing New.
            form.txtChildFirstname.Text = "Dot" : form.txtChildSurname.Text = "Ash"
            form.cmbFamily.SelectedValue = familyGuid
            form.txtDOB.Text = "01/02/2022"
            form.btnSave.PerformClick()
        End Using
        ' The new child row found by its first name holds the chosen family's key.
        Assert.Equal(familyGuid, $"{gblDBConnector.GetSQLValue("Select FamilyGuid From Children Where Firstname = 'Dot'")}")
    End Sub

    ''' <summary>The Children window: a New child refused on Save as a duplicate writes no Children row.</summary>
    <Fact>
    Public Sub DuplicateChildRefusedOnSaveWritesNoChildrenRow()
        Dim asked As New List(Of String)
        Using form As New frmChildren, timer As New Timer With {.Interval = 50}
            form.Show()
            Application.DoEvents()
            form.btnAddNew.PerformClick()
            form.txtChildFirstname.Text = "Bea" : form.txtChildSurname.Text = "Ash"
            form.cmbFamily.SelectedValue = familyGuid
            ' Called with no answer, the helper records each message box's text for the assertion
            ' below.
            AddHandler timer.Tick, Sub() asked.AddRange(TestDatabase.AnswerMessageBoxes())
            timer.Start()
            form.btnSave.PerformClick()
        End Using
        Assert.Contains("There is already a 'Bea Ash' in the system.", String.Join(" ", asked))
        ' Only the two children seeded in the constructor remain.
        Assert.Equal(2, CInt(gblDBConnector.GetSQLValue("Select Count(*) From Children")))
    End Sub

    ''' <summary>The Children window: closed with a change that Yes to saving cannot save, it stays open with the change.</summary>
    <Fact>
    Public Sub ChildRefusedOnSaveWhenClosingKeepsTheWindowOpen()
        Using form As New frmChildren, timer As New Timer With {.Interval = 50}
            form.Show()
            Application.DoEvents()
            form.DataGridView1.CurrentCell = form.DataGridView1.Rows(1).Cells(0)
            ' Renaming Bea to Cal gives her the same name as the other seeded child.
            form.txtChildFirstname.Text = "Cal"
            form.txtDOB.Text = "01/02/2022"
            AddHandler timer.Tick, Sub() TestDatabase.AnswerMessageBoxes("Yes")
            timer.Start()
            ' Yes is answered to the close prompt. Because the save is refused, the window stays
            ' visible with the edited name.
            form.Close()
            Assert.True(form.Visible)
            Assert.Equal("Cal", form.txtChildFirstname.Text)
        End Using
    End Sub

    ''' <summary>The Children window's waiting-list days open with the dates and priority typed on its tab.</summary>
    <Fact>
    Public Sub WaitingListDaysOpenWithTheDatesAndPriorityTypedOnTheChildsTab()
        ' A waiting-list priority named Sibling, which the dialog must show selected.
        Dim priority = Classification(CInt(TypeOfClassification.WaitingListPriorityType), "Sibling", 0D)
        Dim shown As String = Nothing
        Using form As New frmChildren
            form.Show()
            Application.DoEvents()
            form.DataGridView1.CurrentCell = form.DataGridView1.Rows(1).Cells(0)
            ' The waiting-list tab is selected through its parent tab control before its fields
            ' are filled.
            DirectCast(form.TabWaitingList.Parent, TabControl).SelectedTab = form.TabWaitingList
            form.txtDateApplied.Text = "01/03/2024"
            form.txtDateRequired.Text = "01/07/2024"
            form.cmbPriority.SelectedValue = priority
            Dim timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       Dim dialog = Application.OpenForms.OfType(Of frmWaitingListEntry)().FirstOrDefault()
                                       If dialog Is Nothing OrElse Not dialog.Visible Then Return
                                       timer.Stop()
                                       ' The timer records the dialog's two dates, priority text
                                       ' and Panel4 state as one string before closing it.
                                       shown = $"{dialog.txtDateApplied.Text} {dialog.txtDateRequired.Text} {dialog.cmbPriority.Text} {dialog.Panel4.Enabled}"
                                       dialog.Close()
                                   End Sub
            timer.Start()
            form.btnWaitListAdd.PerformClick()
            timer.Dispose()
            form.btnSave.PerformClick()
        End Using
        ' The typed "01/03/2024" must come back as the date #3/1/2024#, 1 March, and "01/07/2024"
        ' as 1 July. CStr formats both in the current culture, as the dialog's boxes do.
        Assert.Equal($"{CStr(#3/1/2024#)} {CStr(#7/1/2024#)} Sibling True", shown)
    End Sub

    ''' <summary>Excursions by Child: a session and excursion picked on a day are booked on that day.</summary>
    <Fact>
    Public Sub ExcursionsByChildBooksTheSessionAndExcursionOnTheDayPicked()
        Dim excursionGuid = Classification(CInt(TypeOfClassification.ExcursionType), "Zoo", 15D)
        ' Sets Maximum on every classification row, the PRE class included.
        Sql("Update Classifications Set Maximum = 20")
        Using form As New frmExcursionsByChildCCS
            form.Show()
            form.txtWeeks.Text = "1"
            form.cmbChildren.SelectedValue = children(0)
            ' With one week shown, grid row 2 is Wednesday, Monday+2, the date the assertion
            ' expects.
            Pick(Cells(form.gridexBookings), 2, "EntryGuid", "PRE - Morning")
            Pick(Cells(form.gridexBookings), 2, "ExcursionGuid", "Zoo")
            form.butSaveSessions.PerformClick()
        End Using
        Dim booked = Bookings().Rows.Cast(Of DataRow).Single()
        ' Exactly one booking is written, carrying both the Wednesday date and the excursion's
        ' key.
        Assert.Equal({Monday.AddDays(2).ToString("d"), excursionGuid}, {CDate(booked("TransDate")).ToString("d"), CStr(booked("ExcursionGuid"))})
    End Sub

    ''' <summary>Excursions by Child: a booking whose session is changed twice before Save stays one booking.</summary>
    <Fact>
    Public Sub ExcursionsByChildKeepsOneBookingWhenItsSessionIsChangedTwice()
        ' A second session, Afternoon, in the same class, so "PRE - Afternoon" appears in the
        ' session list.
        Dim classGuid = CStr(gblDBConnector.GetSQLValue("Select ClassGuid From Sessions"))
        Sql($"Insert Into Sessions (SessionsGuid, ClassGuid, Name, Hours, Cost, Start, Finish, Visible) Values ('{Guid.NewGuid()}', '{classGuid}', 'Afternoon', 4, 50, #13:00:00#, #17:00:00#, True)")
        Sql("Update Classifications Set Maximum = 20")
        BookBothChildrenOnMonday()
        Using form As New frmExcursionsByChildCCS
            form.Show()
            form.txtWeeks.Text = "1"
            form.cmbChildren.SelectedValue = children(0)
            ' Row 0 is Bea's existing Monday booking. Its session is switched away and back before
            ' Save.
            Pick(Cells(form.gridexBookings), 0, "EntryGuid", "PRE - Afternoon")
            Pick(Cells(form.gridexBookings), 0, "EntryGuid", "PRE - Morning")
            form.butSaveSessions.PerformClick()
        End Using
        ' Bea still has a single booking after Save.
        Assert.Equal(1, Bookings($"And ChildGuid = '{children(0)}'").Rows.Count)
    End Sub

    ''' <summary>The waiting list's Add Existing: a child picked after one with waiting-list dates does not get that child's dates on Save.</summary>
    <Fact>
    Public Sub WaitingListChildPickedAfterAnotherIsNotSavedWithItsDates()
        Dim priority = Classification(CInt(TypeOfClassification.WaitingListPriorityType), "Sibling", 0D)
        ' Only Bea has waiting-list dates and a priority, so any dates found on Cal afterwards
        ' came from her.
        Sql($"Update Children Set WaitListDateApplied = #2024-03-01#, WaitListDateRequired = #2024-07-01#, WaitListPriorityGuid = '{priority}' Where ChildrenGuid = '{children(0)}'")
        Using list As New frmWaitingList, timer As New Timer With {.Interval = 50}
            list.Show()
            AddHandler timer.Tick, Sub()
                                       ' OK is answered on every tick, both before the dialog is
                                       ' found and after Save, so the message boxes that open do
                                       ' not block the test.
                                       TestDatabase.AnswerMessageBoxes("OK")
                                       Dim dialog = Application.OpenForms.OfType(Of frmWaitingListEntry)().FirstOrDefault(Function(f) f.Visible)
                                       If dialog Is Nothing Then Return
                                       timer.Stop()
                                       ' Bea is picked first so that her dates load, then Cal is
                                       ' picked before Save.
                                       dialog.cmbChild.SelectedValue = children(0)
                                       dialog.cmbChild.SelectedValue = children(1)
                                       dialog.butSave.PerformClick()
                                       TestDatabase.AnswerMessageBoxes("OK")
                                       ' The dialog is closed only if Save left it open.
                                       If dialog.Visible Then dialog.Close()
                                   End Sub
            timer.Start()
            list.btnAddExisting.PerformClick()
        End Using
        ' Cal's applied date stays empty.
        Assert.True(IsDBNull(gblDBConnector.GetSQLValue($"Select WaitListDateApplied From Children Where ChildrenGuid = '{children(1)}'")))
    End Sub

    ''' <summary>The bookings form: closed with a booking that fails validation and Yes to saving, it stays open.</summary>
    <Fact>
    Public Sub BookingFailingValidationWhenClosingKeepsTheWindowOpen()
        BookBothChildrenOnMonday()
        gblChildGuid = Guid.Parse(children(0))
        Using form As New frmCCSBooking, timer As New Timer With {.Interval = 50}
            form.Show()
            Application.DoEvents()
            form.btnBookingInsert.PerformClick()
            ' Finds the one row that the insert added, which has no session yet.
            Dim row = form.grdBooking.GetRows().Single(Function(r) IsDBNull(r.Cells("EntryGuid").Value)).Position
            ' A second Monday morning: a duplicate session and date.
            Pick(Cells(form.grdBooking), row, "EntryGuid", "PRE - Morning")
            Pick(Cells(form.grdBooking), row, "TransDate", Monday.ToString("dd/MM/yyyy (ddd)"))
            ' Yes is answered to saving on close. The duplicate is refused, so the window must
            ' still be visible.
            AddHandler timer.Tick, Sub() TestDatabase.AnswerMessageBoxes("Yes")
            timer.Start()
            form.Close()
            Assert.True(form.Visible)
        End Using
    End Sub

    ''' <summary>The bookings form: two new bookings of the same session and date are refused on Save, and neither is written.</summary>
    <Fact>
    Public Sub TwoNewBookingsOfTheSameSessionAndDateAreRefusedOnSave()
        gblChildGuid = Guid.Parse(children(0))
        Using form As New frmCCSBooking, timer As New Timer With {.Interval = 50}
            form.Show()
            Application.DoEvents()
            ' The first row gets its session before the second insert, so Single finds only the
            ' newer empty row each time.
            For Each booking In {1, 2}
                form.btnBookingInsert.PerformClick()
                Dim row = form.grdBooking.GetRows().Single(Function(r) IsDBNull(r.Cells("EntryGuid").Value)).Position
                Pick(Cells(form.grdBooking), row, "EntryGuid", "PRE - Morning")
                Pick(Cells(form.grdBooking), row, "TransDate", Monday.ToString("dd/MM/yyyy (ddd)"))
            Next
            AddHandler timer.Tick, Sub() TestDatabase.AnswerMessageBoxes("OK")
            timer.Start()
            form.butSaveBookings.PerformClick()
        End Using
        ' Both rows are refused together, and no booking is written.
        Assert.Equal(0, Bookings().Rows.Count)
    End Sub

    ''' <summary>The bookings form shows the template's K funding column for a child whose family has a health care number.</summary>
    <Fact>
    Public Sub BookingsFormShowsKFundingForAFamilyWithAHealthCareNumber()
        ' The family's health care number, together with the scheme being on, is what the column's
        ' visibility is checked against.
        Sql($"Update Families Set HealthCareNo = 'HC-1' Where FamilyGuid = '{familyGuid}'")
        clsCentreDetails.KFundingScheme = True
        gblChildGuid = Guid.Parse(children(0))
        Try
            Using form As New frmCCSBooking
                form.Show()
                Application.DoEvents()
                Assert.True(form.grdTemplate.RootTable.Columns("KFundingScheme").Visible)
                ' Opening the form on Bea also sets the global family key to her family.
                Assert.Equal(familyGuid, gblFamilyGuid.ToString())
            End Using
        Finally
            ' The scheme flag is shared state, so it is switched off again even when an assertion
            ' fails.
            clsCentreDetails.KFundingScheme = False
        End Try
    End Sub

    ''' <summary>The excursion print options print the weeks typed in their boxes, not the weeks they were opened with.</summary>
    <Fact>
    Public Sub ExcursionPrintOptionsPrintTheWeeksTypedInTheBoxes()
        ' The centre week is set again after CreateCentre so that the test week is current.
        TestDatabase.CreateCentre()
        clsCentreDetails.CentreYearWeek = Week
        Dim nextWeek = clsYearWeekDates.AddToYW(Week, 1)
        Sql($"Insert Into BookingsTemplate (BookingsTemplateGuid, ChildGuid, SessionGuid, DayOfWeekNo) Values ('{Guid.NewGuid()}', '{children(0)}', '{sessionGuid}', 1)")
        ' Bea's Monday bookings are generated for this week and the next: Monday and Monday+7.
        Call New BookingManager().GenerateBookingsFromTemplate(children(0), familyGuid, Week, nextWeek)
        ' A unique folder for the printed output. Its path is handed over through the environment
        ' variable, and the output is read back from the Default subfolder.
        Dim printer = Path.Combine(Path.GetTempPath(), "evnefen-tests", Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("PRINTER_FOLDER", printer)
        Dim timer = TestDatabase.PrintingViewers()
        Try
            Using form As New frmExcursionPrintOptions With {.SelectedStartWeek = Week, .SelectedEndWeek = Week, .SelectedFamilyGuid = familyGuid, .SelectedChildGuid = children(0)}
                form.Show()
                Application.DoEvents()
                ' The boxes are changed to next week after the form opened with the test week.
                form.txtFromWeekNo.Text = nextWeek
                form.txtToWeekNo.Text = nextWeek
                form.butPrint.PerformClick()
            End Using
            Dim printed = File.ReadAllText(Directory.GetFiles(Path.Combine(printer, "Default")).Single())
            ' The printout must hold next Monday's date and not this Monday's, both in the "ddd dd
            ' MMM" format.
            Assert.Contains(Format(Monday.AddDays(7), "ddd dd MMM"), printed)
            Assert.DoesNotContain(Format(Monday, "ddd dd MMM"), printed)
        Finally
            ' Cleanup runs even when an assertion fails: the viewer timer, the environment
            ' variable and the output folder.
            timer.Dispose()
            Environment.SetEnvironmentVariable("PRINTER_FOLDER", Nothing)
            If Directory.Exists(printer) Then Directory.Delete(printer, True)
        End Try
    End Sub

    ''' <summary>The excursion window: a new excursion refused on Save for its short name leaves no row in the classifications.</summary>
    <Fact>
    Public Sub ExcursionRefusedOnSaveForItsShortNameLeavesNoRow()
        Dim ds As New DataSet
        ' The form edits a data set holding the classifications table. Its row count before and
        ' after shows whether a row was left behind.
        Dim table = gblDBConnector.GetDataTable("Select * From Classifications")
        table.TableName = "Classifications"
        ds.Tables.Add(table)
        Dim rows = table.Rows.Count
        Using form As New frmExcursions(ds), timer As New Timer With {.Interval = 50}
            form.Show()
            form.txtDescription.Text = "Zoo"
            AddHandler timer.Tick, Sub() TestDatabase.AnswerMessageBoxes("OK")
            timer.Start()
            ' Save is refused, with the message box answered OK, and the window is then closed.
            form.btnSave.PerformClick()
            form.btnClose.PerformClick()
        End Using
        Assert.Equal(rows, table.Rows.Count)
    End Sub

    ''' <summary>The bookings form: paging the summary on or back shows the week of the row selected on the new page.</summary>
    <Fact>
    Public Sub PagingTheSummaryShowsTheSelectedRowsWeek()
        gblChildGuid = Guid.Parse(children(0))
        Using form As New frmCCSBooking
            form.Show()
            Application.DoEvents()
            form.grdSummary.SelectedItems.Clear()
            form.grdSummary.SelectedItems.Add(0)
            ' Button2 pages the summary on, and btnReverse pages it back. After each page, the
            ' bookings grid caption must name the week of the row now selected.
            For Each page In {form.Button2, form.btnReverse}
                page.PerformClick()
                Application.DoEvents()
                Dim selected = CStr(form.grdSummary.SelectedItems(0).GetRow().Cells("YearWeek").Value)
                Assert.Equal($"Week No {selected}", form.grdBooking.RootTable.Caption)
            Next
        End Using
    End Sub

End Class
