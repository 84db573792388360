''' <summary>
''' The program's grid forms as a user drives them: the form fills its grid from the database and
''' acts on what is typed or picked in it. The grid is worked through its cells, as a user would.
''' </summary>
Public Class UiTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for every test method, so TestDatabase.Create runs
    ''' once before each test.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
    End Sub

    ''' <summary>
    ''' Inserts one visible family with guardians Ann Ash, plus one visible child per name with
    ''' surname Ash, and returns the family's guid for the tests to query by. With no names, only
    ''' the family row is written.
    ''' </summary>
    Private Shared Function AddFamily(ParamArray children() As String) As Guid
        Dim familyGuid = Guid.NewGuid()
        gblDBConnector.ExecuteNonQuery($"Insert Into Families (FamilyGuid, GuardiansSurname, GuardiansFirstName, Visible) Values ('{familyGuid}', 'Ash', 'Ann', True)")
        For Each name In children
            gblDBConnector.ExecuteNonQuery($"Insert Into Children (ChildrenGuid, FamilyGuid, Firstname, Surname, Visible) Values ('{Guid.NewGuid()}', '{familyGuid}', '{name}', 'Ash', True)")
        Next
        Return familyGuid
    End Function

    <Fact>
    Public Sub ReceiptGridListsEachChildAndTotalsWhatIsTyped()
        Dim familyGuid = AddFamily("Bea", "Cal")
        ' Guid.Empty is passed as the first argument, and the form opens on the year-week that
        ' contains today.
        Using form As New frmAccountEntryReceiptsAddNew(Guid.Empty, clsYearWeekDates.GetYWFromDate(Date.Today), familyGuid)
            form.Show()
            Application.DoEvents()
            Dim view = Cells(form.grdReceipts)
            ' There should be one row per child, in the order they were added, then a final row
            ' whose Child cell reads "   Total" with three leading spaces.
            Assert.Equal({"Bea", "Cal", "   Total"}, form.grdReceipts.GetRows().Select(Function(r) CStr(r.Cells("Child").Value)).ToArray())

            Type(view, 0, "AmountPaid", "12.50")
            Type(view, 1, "AmountPaid", "7.25")
            ' The total box follows what is typed into the grid: 12.50 + 7.25 = 19.75.
            Assert.Equal(19.75D, CDec(form.txtReceiptTotal.Text))
        End Using
    End Sub

    ''' <summary>A refund saved with a comment typed on the child's row keeps that comment on its account line.</summary>
    <Fact>
    Public Sub RefundCommentTypedInTheGridIsSaved()
        Dim familyGuid = AddFamily("Bea")
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, Visible) Values ('{Guid.NewGuid()}', 'REF', 'Refund', {CInt(TypeOfClassification.PaymentRefundType)}, True)")
        ' Saving shows message boxes that would block the test. The timer answers them with OK
        ' every 100 ms while the form is open.
        Using form As New frmAccountEntryReceiptsAddNew(Guid.Empty, clsYearWeekDates.GetYWFromDate(Date.Today), familyGuid), answerer As New Timer With {.Interval = 100}
            AddHandler answerer.Tick, Sub() TestDatabase.AnswerMessageBoxes("OK")
            answerer.Start()
            form.Show()
            Application.DoEvents()
            form.TabControl1.SelectedTab = form.tbRefunds
            ' Picks the first date offered, since a refund needs a date as well as a type.
            form.cmbDate.SelectedIndex = 0
            ' Selects the refund classification inserted above, found by its exact name.
            form.cmbRefundType.SelectedIndex = form.cmbRefundType.FindStringExact("Refund")
            Type(Cells(form.grdRefunds), 0, "AmountPaid", "5")
            Type(Cells(form.grdRefunds), 0, "Comment", "Overpaid fee")
            form.btnSave.PerformClick()
        End Using
        ' The form is disposed by now, so this reads what the save wrote: the comment on the
        ' family's account line with EntryType 3.
        Assert.Equal("Overpaid fee", CStr(gblDBConnector.GetSQLValue($"Select Comments From AccountTransactions Where FamilyGuid = '{familyGuid}' And EntryType = 3")))
    End Sub

    ''' <summary>A day saved without its session is marked in the grid and not written; once its session is picked it is saved.</summary>
    <Fact>
    Public Sub WaitingListDayPickedInTheGridIsSaved()
        Dim familyGuid = AddFamily("Dee")
        Dim classGuid = Guid.NewGuid().ToString(), sessionGuid = Guid.NewGuid().ToString(), priorityGuid = Guid.NewGuid().ToString()
        ' The child gets a priority and waiting-list dates before the dialog opens, so the dialog
        ' starts from a filled-in waiting-list entry.
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, Visible) Values ('{priorityGuid}', '1', 'Sibling', 10, True)")
        gblDBConnector.ExecuteNonQuery($"Update Children Set WaitListDateApplied = #03/01/2024#, WaitListDateRequired = #07/01/2024#, WaitListPriorityGuid = '{priorityGuid}' Where FamilyGuid = '{familyGuid}'")
        Dim child = gblDBConnector.GetDataTable($"Select * From Children Where FamilyGuid = '{familyGuid}'").Rows(0)
        ' The class code and session name inserted here make up the "PRE - Morning" text that is
        ' picked later.
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, Visible) Values ('{classGuid}', 'PRE', 'Preschool', 1, True)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Sessions (SessionsGuid, ClassGuid, Name, Hours, Cost, Visible) Values ('{sessionGuid}', '{classGuid}', 'Morning', 5, 60, True)")

        Dim result As DialogResult, shownError As String = Nothing
        ' ShowWaitingListDialog is modal and holds the test thread, so the form is driven from
        ' this tick, which runs inside the dialog's message loop.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim form = Application.OpenForms.OfType(Of frmWaitingListEntry)().FirstOrDefault()
                ' Keeps polling every 50 ms until the dialog is visible. The timer is stopped
                ' first so the steps below run only once, even while clicks and DoEvents pump
                ' messages.
                If form Is Nothing OrElse Not form.Visible Then Return
                timer.Stop()
                form.butInsert.PerformClick()
                Dim view = Cells(form.grdDaysRequired)
                Pick(view, 0, "DayNumber", "Tuesday")
                ' This first save has a day but no session. The code below expects it to leave an
                ' error on the row's SessionGuid cell and not write it.
                form.butSave.PerformClick()
                Application.DoEvents()
                shownError = view.Rows(0).Cells("SessionGuid").ErrorText
                ' The second save, made after the session is picked, is the one expected to close
                ' the dialog with OK.
                Pick(view, 0, "SessionGuid", "PRE - Morning")
                form.butSave.PerformClick()
            End Sub
        timer.Start()
        result = frmWaitingListEntry.ShowWaitingListDialog(child, "CalledFromChildren", "Modify")
        timer.Dispose()

        Assert.Equal("Session Not Selected", shownError)
        Assert.Equal(DialogResult.OK, result)
        Dim saved = gblDBConnector.GetDataTable($"Select DayNumber, SessionGuid From WaitingListDays Where ChildGuid = '{child("ChildrenGuid")}'")
        Assert.Equal(1, saved.Rows.Count)
        ' The Tuesday picked in the grid is stored as day number 2.
        Assert.Equal(2, CInt(saved.Rows(0)("DayNumber")))
        Assert.Equal(sessionGuid, CStr(saved.Rows(0)("SessionGuid")))
    End Sub

    ''' <summary>KM > Accounts > CCS (New) > Sessions: the Friday session clicked, the grid sorted by a click on the Amount
    ''' header (which moves Friday), Remove Fee, a session picked in an empty day's row (which moves it), then Save Changes:
    ''' Friday's fee is removed, Wednesday's stays, and the day's row is saved with its session.</summary>
    <Fact>
    Public Sub AFeeRemovedAfterASortIsTheClickedOneAndIsSaved()
        ' A year-week string. Both bookings below are dated from the Monday of this week.
        Const week = "2210"
        AddFamily("Bea")
        Dim child = Guid.Parse(CStr(gblDBConnector.GetSQLValue("Select ChildrenGuid From Children")))
        Dim booking = Guid.NewGuid(), other = Guid.NewGuid(), classGuid = Guid.NewGuid(), sessionGuid = Guid.NewGuid()
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, TypeOfCare, Visible) Values ('{classGuid}', 'LD', 'Long Day', 1, 0, True)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Sessions (SessionsGuid, ClassGuid, Name, Hours, Cost, Visible) Values ('{sessionGuid}', '{classGuid}', 'Morning', 5, 60, True)")
        ' The booking is placed on Monday + 4 days, a Friday, for 60. The other is placed on
        ' Monday + 2, a Wednesday, for 90. Since 60 is less than 90, sorting by Amount moves the
        ' Friday row.
        gblDBConnector.ExecuteNonQuery($"Insert Into AccountTransactions (AccountTransactionsGuid, ChildGuid, YearWeek, EntryType, TransDate, EntryGuid, SessionName, Amount, FeeGenerated, TypeOfCare) Values ('{booking}', '{child}', '{week}', 2, #{clsYearWeekDates.GetMondayDateFromYW(week).AddDays(4):MM/dd/yyyy}#, '{sessionGuid}', 'Morning', 60, True, 0)")
        gblDBConnector.ExecuteNonQuery($"Insert Into AccountTransactions (AccountTransactionsGuid, ChildGuid, YearWeek, EntryType, TransDate, EntryGuid, SessionName, Amount, FeeGenerated, TypeOfCare) Values ('{other}', '{child}', '{week}', 2, #{clsYearWeekDates.GetMondayDateFromYW(week).AddDays(2):MM/dd/yyyy}#, '{sessionGuid}', 'Morning', 90, True, 0)")
        Using form As New frmAccountEntryWeek(child, week, TypeOfCare.LongDayCare)
            form.Show()
            Application.DoEvents()
            ' Row 4 is taken as the Friday row, per the summary, and is the row the click selects
            ' before the sort.
            Click(Cells(form.grdTransactions), 4, "SessionTimes")
            ' Row -1 is the header, so this click sorts the grid by Amount after the Friday row
            ' was chosen.
            Click(Cells(form.grdTransactions), -1, "Amount")
            Dim shown = form.grdTransactions.RowCount
            form.btnRemoveFee.PerformClick()
            Application.DoEvents()
            ' Remove Fee takes exactly one row out of the grid.
            Assert.Equal(shown - 1, form.grdTransactions.RowCount)
            ' Row 0 is the empty day's row. Picking a session there moves the row, and Save then
            ' writes it.
            Pick(Cells(form.grdTransactions), 0, "EntryGuid", "Long Day - Morning")
            form.btnOk.PerformClick()
        End Using
        ' The Friday booking stays in the table with FeeGenerated cleared, while the Wednesday one
        ' keeps it. This shows the clicked row, not whatever sat in that position after the sort,
        ' was removed.
        Assert.False(CBool(gblDBConnector.GetSQLValue($"Select FeeGenerated From AccountTransactions Where AccountTransactionsGuid = '{booking}'")))
        Assert.True(CBool(gblDBConnector.GetSQLValue($"Select FeeGenerated From AccountTransactions Where AccountTransactionsGuid = '{other}'")))
        ' Three rows use the session: the two bookings, which stay in the table, and the day row
        ' saved with its session.
        Assert.Equal(3, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From AccountTransactions Where EntryGuid = '{sessionGuid}'")))
    End Sub

    ''' <summary>The Children window's session types for a long day care centre are listed in the column.</summary>
    <Fact>
    Public Sub SessionTypesForALongDayCareCentreAreListed()
        ' The column is built standalone, so the combo loader is tested without opening the
        ' Children window.
        Dim column As New Janus.Windows.GridEX.GridEXColumn("SessionType")
        frmChildren.LoadSessionTypeCombo(TypeOfCentre.LongDayCare, column)
        Assert.Contains("Hrs", column.ValueList.Select(Function(i) CStr(i.Value)))
    End Sub

    ''' <summary>The Children window counts a child born 35 months ago, in a month later in the year than this one, as 35 months old.</summary>
    <Fact>
    Public Sub ChildBornLaterInTheYearIsCountedAsOldAsItIs()
        ' A date 35 months back. The method below receives the first of that month.
        Dim born = Date.Today.AddMonths(-35)
        Using form As New frmChildren
            ' CalculatedNoOfMonths is not public, so it is reached by reflection on an instance of
            ' the form.
            Dim months = GetType(frmChildren).GetMethod("CalculatedNoOfMonths", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form, {New Date(born.Year, born.Month, 1)})
            Assert.Equal(35, CInt(months))
        End Using
    End Sub

    ''' <summary>The Children window: immunisation details removed with Clear, then the child saved, leave no immunisation rows.</summary>
    <Fact>
    Public Sub ClearedImmunisationsAreNotSavedWithTheChild()
        AddFamily("Bea")
        For Each name In {"Polio", "Measles", "Tetanus"}
            ' Three immunisation classifications are added, each with Text1 "2 M". The
            ' immunisations grid is expected to list one row per classification.
            gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, Text1, TypeID, Visible) Values ('{Guid.NewGuid()}', '{name}', '{name}', '2 M', {CInt(TypeOfClassification.ImmunisationType)}, True)")
        Next
        Dim child = CStr(gblDBConnector.GetSQLValue("Select ChildrenGuid From Children"))
        Using form As New frmChildren, answerer As New Timer With {.Interval = 50}
            form.Show()
            Application.DoEvents()
            ' Moves the current cell to the second row before the immunisation tab is opened.
            form.DataGridView1.CurrentCell = form.DataGridView1.Rows(1).Cells(0)
            form.TabControl1.SelectedTab = form.TabImm
            Assert.Equal(3, form.gdxImmunisations.RowCount)
            ' Clear asks for confirmation, so the timer answers Yes, and the clear and save run
            ' without a person at the keyboard.
            AddHandler answerer.Tick, Sub() TestDatabase.AnswerMessageBoxes("Yes")
            answerer.Start()
            form.butClearImm.PerformClick()
            form.btnSave.PerformClick()
        End Using
        ' After Clear and Save, no immunisation rows remain for the child.
        Assert.Equal(0, CInt(gblDBConnector.GetSQLValue($"Select Count(*) From Child_Immunisations Where ChildGuid = '{child}'")))
    End Sub
End Class
