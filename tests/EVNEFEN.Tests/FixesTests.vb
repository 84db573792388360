''' <summary>
''' Two faults: a booking added to a week the booking data held no rows for (its
''' columns computed in SQL), and a booking template row left on "(Select)" for its day.
''' </summary>
Public Class FixesTests

    ''' <summary>
    ''' Year-week code shared by every test here; clsYearWeekDates.GetMondayDateFromYW turns it into
    ''' that week's Monday date.
    ''' </summary>
    Private Const Week As String = "2210"

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so TestDatabase.Create runs before
    ''' every test and none sees another's rows.
    ''' </summary>
    Public Sub New()
        TestDatabase.Create()
    End Sub

    ''' <summary>As the bookings form does on the first save into an empty week.</summary>
    <Fact>
    Public Sub ABookingAddedToAnEmptyWeekIsSummarised()
        ' A fresh child Guid means the booking data read on the next line holds no rows for this
        ' child and week.
        Dim generator As New clsAccountGenerator, child = Guid.NewGuid()
        Dim data = generator.GetBookingsData(Week, Week, child)
        ' The row comes from the returned table, so it carries the same columns the summary reads;
        ' only the date and hours are filled.
        Dim booking = data.NewRow()
        booking("TransDate") = clsYearWeekDates.GetMondayDateFromYW(Week)
        booking("SessionHours") = 5
        data.Rows.Add(booking)
        ' The booking falls on the week's Monday, so the 5 hours are expected under "Mon" in the
        ' summary's first row.
        Assert.Equal(5D, CDec(generator.GetBookingSummary(Week, Week, child, data).Rows(0)("Mon")))
    End Sub

    ''' <summary>
    ''' The template grid is driven on a real form; its prompt is counted rather than answered by
    ''' hand.
    ''' </summary>
    <Fact>
    Public Sub ATemplateRowLeftWithoutADayIsNotSaved()
        ' Seeds one classification, a 5-hour session in it and one child, with no template rows,
        ' so any template row afterwards comes from the save.
        Dim classGuid = Guid.NewGuid(), sessionGuid = Guid.NewGuid(), child = Guid.NewGuid()
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, Code, Name, TypeID, Visible) Values ('{classGuid}', 'PRE', 'Preschool', 1, True)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Sessions (SessionsGuid, ClassGuid, Name, Hours, Visible) Values ('{sessionGuid}', '{classGuid}', 'Morning', 5, True)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Children (ChildrenGuid, Firstname, Surname, Visible) Values ('{child}', 'Bea', 'Ash', True)")
        ' Set before the form is created, as the form's week and child.
        clsCentreDetails.CentreYearWeek = Week
        gblChildGuid = child
        Dim messages = 0
        ' Each tick closes every modal form open at that moment and counts it; without it a dialog
        ' raised inside PerformClick would block the test.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                        messages += 1
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        Using form As New frmCCSBooking
            form.Show()
            ' Inserts a template row and sets only its session, so its day stays on the default
            ' choice before the save.
            form.btnTemplateInsert.PerformClick()
            form.grdTemplate.MoveFirst()
            form.grdTemplate.SetValue(form.grdTemplate.RootTable.Columns("SessionGuid"), sessionGuid)
            form.butSaveTemplate.PerformClick()
        End Using
        ' Disposed after the form is gone, so later ticks cannot close forms of another test.
        closer.Dispose()

        ' One modal form closed and no row in BookingsTemplate means the save showed a single
        ' prompt and wrote nothing.
        Assert.Equal(1, messages)
        Assert.Equal(0, CInt(gblDBConnector.GetSQLValue("Select Count(*) From BookingsTemplate")))
    End Sub

    ''' <summary>CCMS > Enrolments > Update Enrolments lists the Formal enrolments of two children of one family.</summary>
    <Fact>
    Public Sub UpdateEnrolmentsListsTwoFormalSiblings()
        ' Centre rows are needed by the enrolments form before it can list anything.
        TestDatabase.CreateCentre()
        gblDBConnector.ExecuteNonQuery($"Insert Into Families (FamilyGuid, GuardiansSurname, GuardiansFirstName, Visible) Values ('{Guid.NewGuid()}', 'Ash', 'Ann', True)")
        ' Max(ID) reads the ID the database gave the family just inserted; the same read on
        ' Children links each enrolment to its child.
        Dim familyId = CInt(gblDBConnector.GetSQLValue("Select Max(ID) From Families"))
        For Each name In {"Bea", "Cal"}
            gblDBConnector.ExecuteNonQuery($"Insert Into Children (ChildrenGuid, FamilyID, FirstName, Surname, Visible) Values ('{Guid.NewGuid()}', {familyId}, '{name}', 'Ash', True)")
            gblDBConnector.ExecuteNonQuery($"Insert Into CCMSEnrolments (ChildID, FaCSIAEnrolmentID, Type, ServiceType, StartDate) Values ({gblDBConnector.GetSQLValue("Select Max(ID) From Children")}, 'E{name}', 'Formal', 'LDC', #2018-01-01#)")
        Next
        Using form As New frmUpdateEnrolments
            form.Show()
            form.cbTypeOfRegistration.SelectedItem = "Formal"
            form.butRefresh.PerformClick()
            ' SubItems(1) holds the child's name as surname, two spaces, first name; both children
            ' are expected, in the order inserted.
            Assert.Equal({"Ash  Bea", "Ash  Cal"}, form.lvEnrolments.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text).ToArray())
        End Using
    End Sub

    ''' <summary>KM Reports > Lists > Birthdays > Excel saves to C:\KMData\BirthdaytoExcel.xls, here the data folder at the root.</summary>
    <Fact>
    Public Sub BirthdayListExportedToExcelIsSavedInTheDataFolder()
        ' Whether the folder already existed is taken before it is created, so the cleanup at the
        ' end removes it only if this test made it.
        Dim folderMade = Not Directory.Exists("/KMData"), saved = "/KMData/BirthdaytoExcel.xls", family = Guid.NewGuid()
        Directory.CreateDirectory("/KMData")
        ' An age-group classification, since the birthday list groups the children by age group.
        gblDBConnector.ExecuteNonQuery($"Insert Into Classifications (ClassificationsGuid, TypeID, Code, Name, Visible) Values ('{Guid.NewGuid()}', {CInt(TypeOfClassification.AgeGroupType)}, '72', 'Preschool', True)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Families (FamilyGuid, GuardiansSurname, GuardiansFirstName, Visible) Values ('{family}', 'Ash', 'Ann', True)")
        gblDBConnector.ExecuteNonQuery($"Insert Into Children (ChildrenGuid, FamilyGuid, Firstname, Surname, DOB, Visible) Values ('{Guid.NewGuid()}', '{family}', 'Bea', 'Ash', #03/06/2020#, True)")
        Using form As New FrmBirthdayListSelection
            form.Show()
            form.rdoAllChildren.Checked = True
            form.btnExcel.PerformClick()
        End Using
        ' Opens the saved workbook through Excel interop and reads row 2, column 4 of its first
        ' sheet, where the child's first name is expected.
        Dim sheet = New Microsoft.Office.Interop.Excel.Application().Workbooks.Open(saved).Worksheets(1)
        Assert.Equal("Bea", CStr(sheet.Cells(2, 4).Value))
        File.Delete(saved)
        If folderMade Then Directory.Delete("/KMData")
    End Sub

End Class
