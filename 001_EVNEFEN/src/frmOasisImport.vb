' Builds a weekly attendance grid for one class by reading fee transactions from the database and,
' on request, setting the booking codes from the Oasis service beside them, colouring each day
' cell by how the two agree. The week text box sets the five weekday dates used for the column
' captions, and the class combo sets SelectedClassID and TypeOfCareForSelectedClass. The Import
' button fills DataTableForGrid from the database, calls ImportOasisAttendances, then rewrites the
' day text and colour-name columns. GridEX1_FormattingRow turns those colour names into cell
' colours. Double-clicking a cell opens frmDataEntryWeek for that child and week.
Imports System.Data.OleDb
Imports EVNEFEN.clsYearWeekDates

Public Class frmOasisImport

    ''' <summary>
    ''' Week text captured when Import or KM Data is pressed; it is later passed to frmDataEntryWeek
    ''' on double-click, so it holds the week of the last load, not whatever is typed now.
    ''' </summary>
    Private ImportForYearWeek As String = ""
    Private DisplayClassID As Int64 = 0
    ''' <summary>
    ''' Rows returned by the Oasis service for the week. ImportOasisAttendances adds KMChildID and
    ''' KMSessionID columns to it, and the import loop fills them from software_ref.
    ''' </summary>
    Private ImportedAttendances As DataTable = Nothing

    Private dsTransactionsDataSet As DataSet = Nothing
    Private dtTransactionsDataTable As New DataTable
    Private dtTransactionsDataAdapter As OleDbDataAdapter = Nothing
    Private dtTransactionsCommandBuilder As OleDbCommandBuilder = Nothing
    Private mDataset As New DataSet
    Private ClassLookUpArray() As String
    ''' <summary>
    ''' Columns are added once in OnLoad, and each load clears and refills the rows, so the column
    ''' names here must match the grid column keys that GridEX1_FormattingRow reads.
    ''' </summary>
    Private DataTableForGrid As New DataTable
    ''' <summary>
    ''' Read from Classifications for the chosen class and passed to frmDataEntryWeek when a cell is
    ''' double-clicked.
    ''' </summary>
    Private TypeOfCareForSelectedClass As Int64 = 0
    Private ClassItems = New List(Of ClassItem)
    ''' <summary>
    ''' Set from the combo by DropDownClosed, Import and KM Data, and used both in the transaction
    ''' query and in the filter on Oasis rows.
    ''' </summary>
    Private SelectedClassID As Int64 = 0
    ''' <summary>
    ''' The five weekday dates are set together in txtYearWeek_TextChanged and only used for the
    ''' grid column captions.
    ''' </summary>
    Private MonDate As DateTime = Nothing
    Private TueDate As DateTime = Nothing
    Private WedDate As DateTime = Nothing
    Private ThuDate As DateTime = Nothing
    Private FriDate As DateTime = Nothing
    Private openDetail As Boolean = False

    ''' <summary>
    ''' Pairs an integer ID with a display name; both are set by the constructor and can be changed
    ''' through the properties.
    ''' </summary>
    Public Class ClassItem
        Private mID As Integer
        Private mName As String

        Public Sub New(ByVal id As Integer, ByVal name As String)
            mID = id
            mName = name
        End Sub

        Public Property ID As Integer
            Get
                Return mID
            End Get
            Set(value As Integer)
                mID = value
            End Set
        End Property

        Public Property Name As String
            Get
                Return mName
            End Get
            Set(value As String)
                mName = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Builds the grid table's columns and binds the class combo before the base Load runs, so Load
    ''' handlers and later button clicks find both ready.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)

        cmbClasses.Visible = False

        ' Each weekday has four columns: the display text, the transaction ID, the session type,
        ' and a colour name that the formatting handler reads.
        DataTableForGrid.Columns.Add("ChildID", GetType(Int64))
        DataTableForGrid.Columns.Add("ChildsName", GetType(String))
        DataTableForGrid.Columns.Add("Monday", GetType(String))
        DataTableForGrid.Columns.Add("Tuesday", GetType(String))
        DataTableForGrid.Columns.Add("Wednesday", GetType(String))
        DataTableForGrid.Columns.Add("Thursday", GetType(String))
        DataTableForGrid.Columns.Add("Friday", GetType(String))
        DataTableForGrid.Columns.Add("ClassRoom", GetType(String))
        DataTableForGrid.Columns.Add("AttendanceID", GetType(String))
        DataTableForGrid.Columns.Add("MondayID", GetType(Int64))
        DataTableForGrid.Columns.Add("TuesdayID", GetType(Int64))
        DataTableForGrid.Columns.Add("WednesdayID", GetType(Int64))
        DataTableForGrid.Columns.Add("ThursdayID", GetType(Int64))
        DataTableForGrid.Columns.Add("FridayID", GetType(Int64))
        DataTableForGrid.Columns.Add("MondaySessionType", GetType(String))
        DataTableForGrid.Columns.Add("TuesdaySessionType", GetType(String))
        DataTableForGrid.Columns.Add("WednesdaySessionType", GetType(String))
        DataTableForGrid.Columns.Add("ThursdaySessionType", GetType(String))
        DataTableForGrid.Columns.Add("FridaySessionType", GetType(String))
        DataTableForGrid.Columns.Add("MondayCellColour", GetType(String))
        DataTableForGrid.Columns.Add("TuesdayCellColour", GetType(String))
        DataTableForGrid.Columns.Add("WednesdayCellColour", GetType(String))
        DataTableForGrid.Columns.Add("ThursdayCellColour", GetType(String))
        DataTableForGrid.Columns.Add("FridayCellColour", GetType(String))
        DataTableForGrid.Columns.Add("KMChildID", GetType(String))

        ' Only classifications of the class type are listed, sorted by name; ID becomes the combo
        ' value and Name the text shown.
        Dim KMClasses As DataTable = gblDBConnector.GetDataTable("select ID, Name from Classifications where TypeID = " & CInt(TypeOfClassification.ClassType) & " order by Name")

        cmbClasses.DataSource = KMClasses
        cmbClasses.DisplayMember = "Name"
        cmbClasses.ValueMember = "ID"

        ' Clearing the text leaves no class shown as chosen, which the Import button detects
        ' through its empty-text check.
        cmbClasses.Text = ""

        ' Called last so that the Load event, which the base OnLoad raises, sees the columns and
        ' the combo already set up.
        MyBase.OnLoad(e)

    End Sub

    ''' <summary>
    ''' Runs on every keystroke; the message box appears for a value that fails validation only
    ''' when the box is not being typed in. The designer's initial text also passes through here
    ''' while the form is being constructed, which fills in the default week's dates.
    ''' </summary>
    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged

        If Not ValidateYearWeek(txtYearWeek.Text) Then
            If Not txtYearWeek.Focused Then
                MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            End If
            lblDisplayDate.Text = ""
            Return
        End If

        ' The label shows the date six days after the week's Monday, so for a Monday on day D of a
        ' month it shows day D+6.
        lblDisplayDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)))
        ' Tuesday to Friday are derived by adding 1 to 4 days to Monday, so all five captions stay
        ' in step with the entered week.
        MonDate = GetMondayDateFromYW(txtYearWeek.Text)
        TueDate = DateAdd(DateInterval.Day, 1, MonDate)
        WedDate = DateAdd(DateInterval.Day, 2, MonDate)
        ThuDate = DateAdd(DateInterval.Day, 3, MonDate)
        FriDate = DateAdd(DateInterval.Day, 4, MonDate)
    End Sub

    ''' <summary>
    ''' Fetches Oasis changed attendances for the entered week. Returns False when the service
    ''' reports 404 or returns Nothing or no rows, and callers then skip the Oasis overlay.
    ''' </summary>
    Private Function ImportOasisAttendances() As Boolean
        ' Lets pending window messages run before the service call, which can take a while.
        System.Windows.Forms.Application.DoEvents()

        ImportForYearWeek = txtYearWeek.Text

        ImportedAttendances = OasisGetModifiedAttendances(ImportForYearWeek)
        ' An empty or missing result returns before the extra columns are added, so callers must
        ' not rely on KMChildID existing when this returns False.
        If IsNothing(ImportedAttendances) OrElse ImportedAttendances.Rows.Count = 0 Then Return False

        ' Both columns are added to the freshly fetched table, so each call adds them once to a
        ' new table.
        ImportedAttendances.Columns.Add("KMChildID", GetType(String))
        ImportedAttendances.Columns.Add("KMSessionID", GetType(String))

        If Not IsNothing(ImportedAttendances) Then
            ' A single returned row is read as a possible error record; when its error_code is
            ' "404" the message is shown and the import counts as having no data.
            If ImportedAttendances.Rows.Count = 1 Then
                Dim msg As String = ImportedAttendances.Rows(0).Item("error_msg").ToString
                Dim errorType As String = ImportedAttendances.Rows(0).Item("error_type").ToString
                Dim errorCode As String = ImportedAttendances.Rows(0).Item("error_code").ToString
                If (errorCode = "404") Then
                    MsgBox(msg, vbOKOnly, "Import Error")
                    Return False
                End If

                ImportedAttendances.DefaultView.Sort = "last_name"
            End If
        Else
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Loads the class's fee transactions for the week into one row per child, adds Oasis rows with
    ''' an empty software_ref as extra rows, then overlays the Oasis booking codes and colours on
    ''' matching children before binding the grid.
    ''' </summary>
    Private Sub butImport_Click(sender As Object, e As EventArgs) Handles butImport.Click
        Dim row As DataRow
        DataTableForGrid.Clear()

        System.Windows.Forms.Application.DoEvents()

        ' Root table columns 2 to 6 receive the weekday captions, so the grid layout must keep
        ' Monday to Friday at those positions.
        GridEX1.RootTable.Columns(2).Caption = "Monday     " & MonDate
        GridEX1.RootTable.Columns(3).Caption = "Tuesday    " & TueDate
        GridEX1.RootTable.Columns(4).Caption = "Wednesday  " & WedDate
        GridEX1.RootTable.Columns(5).Caption = "Thursday   " & ThuDate
        GridEX1.RootTable.Columns(6).Caption = "Friday     " & FriDate

        ImportForYearWeek = txtYearWeek.Text
        ' With nothing selected SelectedValue is Nothing, which CType turns into 0, so the check
        ' below also catches a missing class.
        SelectedClassID = CType(cmbClasses.SelectedValue, Int64)
        If cmbClasses.Text = "" OrElse SelectedClassID < 1 Then
            MsgBox("Opps - Did we forget to select a Class?", vbOKOnly, "Class Not Selected")
            Return
        End If
        ' The class ID is a number from the combo, so it is concatenated straight into the SQL
        ' text.
        TypeOfCareForSelectedClass = gblDBConnector.GetSQLValue("Select TypeOfCare From Classifications Where ID = " & SelectedClassID)

        ' The week text is quoted by doubling apostrophes. SelectedClassID is read from the
        ' combo's selected value above.
        Dim KMTransactionsTable As DataTable = gblDBConnector.GetDataTable(" SELECT" &
                                                                                 " Transactions.ChildID,      Transactions.EntryID,         Transactions.EntryType," &
                                                                                 "  Transactions.TransDate,  Transactions.SessionName, Transactions.YearWeek," &
                                                                                 " Transactions.FeeGenerated, Transactions.AttendanceID,    Transactions.DayOfWeekNo, Transactions.SessionType, Transactions.ID as TransactionID, Transactions.SessionType," &
                                                                                 " Sessions.ClassID,          Sessions.Name as SessionName, Classifications.Name as ClassName, Sessions.ID," &
                                                                                 " Children.Surname,          Children.FirstName " &
                                                                                 " FROM ((Transactions INNER JOIN Sessions ON Transactions.EntryID = Sessions.ID)" &
                                                                                 " INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID) " &
                                                                                 " INNER JOIN Children ON Transactions.ChildID = Children.ID " &
                                                                                 " WHERE " & _
                                                                                    "Transactions.EntryType = " & CInt(EntryTypes.Fees) & _
                                                                                    " And Transactions.YearWeek = '" & ImportForYearWeek.Replace("'", "''") & "' " &
                                                                                    " and ClassID = " & CStr(SelectedClassID) & _
                                                                                 " ORDER BY Children.Surname, Children.FirstName ")
        ' Kept for the Compare button.
        dtTransactionsDataTable = KMTransactionsTable

        ' Accumulators for the child being read; the lambda below captures them, so it writes
        ' whatever values they hold at the moment it is called.
        Dim ChildID As Int64 = 0
        Dim ChildName As String = ""
        Dim Monday As String = ""
        Dim Tuesday As String = ""
        Dim Wednesday As String = ""
        Dim Thursday As String = ""
        Dim Friday As String = ""
        Dim MondayID As Int64 = 0
        Dim TuesdayID As Int64 = 0
        Dim WednesdayID As Int64 = 0
        Dim ThursdayID As Int64 = 0
        Dim FridayID As Int64 = 0
        Dim MondaySessionType As String = ""
        Dim TuesdaySessionType As String = ""
        Dim WednesdaySessionType As String = ""
        Dim ThursdaySessionType As String = ""
        Dim FridaySessionType As String = ""
        Dim MondayCellColour As String = ""
        Dim TuesdayCellColour As String = ""
        Dim WednesdayCellColour As String = ""
        Dim ThursdayCellColour As String = ""
        Dim FridayCellColour As String = ""
        Dim TransactionDate As DateTime = Nothing
        Dim AttendanceID As String = ""
        Dim ClassName As String = ""

        ' Writes the row of the child whose transactions were read last.
        Dim AddChildRow As Action =
            Sub()
                'Load the data into the table for display
                Dim NewRow As DataRow = DataTableForGrid.NewRow
                NewRow.Item("ChildID") = ChildID
                NewRow.Item("Childsname") = ChildName
                NewRow.Item("Monday") = Monday
                NewRow.Item("Tuesday") = Tuesday
                NewRow.Item("Wednesday") = Wednesday
                NewRow.Item("Thursday") = Thursday
                NewRow.Item("Friday") = Friday
                NewRow.Item("ClassRoom") = ClassName
                NewRow.Item("AttendanceID") = AttendanceID
                NewRow.Item("MondayID") = MondayID
                NewRow.Item("TuesdayID") = TuesdayID
                NewRow.Item("WednesdayID") = WednesdayID
                NewRow.Item("ThursdayID") = ThursdayID
                NewRow.Item("FridayID") = FridayID
                NewRow.Item("MondaySessionType") = MondaySessionType
                NewRow.Item("TuesdaySessionType") = TuesdaySessionType
                NewRow.Item("WednesdaySessionType") = WednesdaySessionType
                NewRow.Item("ThursdaySessionType") = ThursdaySessionType
                NewRow.Item("FridaySessionType") = FridaySessionType
                NewRow.Item("MondayCellColour") = MondayCellColour
                NewRow.Item("TuesdayCellColour") = TuesdayCellColour
                NewRow.Item("WednesdayCellColour") = WednesdayCellColour
                NewRow.Item("ThursdayCellColour") = ThursdayCellColour
                NewRow.Item("FridayCellColour") = FridayCellColour
                DataTableForGrid.Rows.Add(NewRow)
            End Sub

        ' Builds one grid row per child from consecutive transactions. The previous child's row is
        ' written when ChildID changes and after the loop, so this depends on the ORDER BY keeping a child's
        ' rows together.
        For Each row In KMTransactionsTable.Rows
            ' ChildID starts at 0, so the first row only starts a group. For rows ordered child 7
            ' Mon, child 7 Wed, child 9 Tue, reaching child 9 writes child 7's row with Monday and
            ' Wednesday filled, then clears the accumulators for child 9.
            If ChildID <> row.Item("ChildID") Then
                If ChildID > 0 Then AddChildRow()

                ChildName = ""
                Monday = ""
                Tuesday = ""
                Wednesday = ""
                Thursday = ""
                Friday = ""
                MondayID = 0
                TuesdayID = 0
                WednesdayID = 0
                ThursdayID = 0
                FridayID = 0
                MondaySessionType = ""
                TuesdaySessionType = ""
                WednesdaySessionType = ""
                ThursdaySessionType = ""
                FridaySessionType = ""
                MondayCellColour = ""
                TuesdayCellColour = ""
                WednesdayCellColour = ""
                ThursdayCellColour = ""
                FridayCellColour = ""
                TransactionDate = Nothing
                AttendanceID = ""
                ClassName = ""

            End If

            ' These are set on every row of the child, so the grid row keeps the values from that
            ' child's last transaction.
            ChildID = CLng(row.Item("ChildID"))
            ChildName = row.Item("Surname").ToString & "  " & row.Item("Firstname").ToString
            TransactionDate = DateCheck(row.Item("TransDate"))
            AttendanceID = dbNullCheck(row.Item("AttendanceID"))
            ClassName = dbNullCheck(row.Item("ClassName"))
            ' Format with "ddd" gives the abbreviated day name of the current culture; a culture
            ' whose names are not "Mon" to "Fri", or a Saturday or Sunday date, matches no case
            ' and leaves that day empty. A second transaction on the same day overwrites the
            ' first.
            Select Case Format(row.Item("TransDate"), "ddd")
                Case "Mon"
                    Monday = row.Item("SessionName")
                    MondayID = row.Item("TransactionID")
                    MondaySessionType = row.Item("SessionType")

                Case "Tue"
                    Tuesday = row.Item("SessionName")
                    TuesdayID = row.Item("TransactionID")
                    TuesdaySessionType = row.Item("SessionType")

                Case "Wed"
                    Wednesday = row.Item("SessionName")
                    WednesdayID = row.Item("TransactionID")
                    WednesdaySessionType = row.Item("SessionType")

                Case "Thu"
                    Thursday = row.Item("SessionName")
                    ThursdayID = row.Item("TransactionID")
                    ThursdaySessionType = row.Item("SessionType")

                Case "Fri"
                    Friday = row.Item("SessionName")
                    FridayID = row.Item("TransactionID")
                    FridaySessionType = row.Item("SessionType")

            End Select

        Next

        ' Writes the last child's row, which the change test inside the loop never reaches; with
        ' no transactions ChildID stays 0 and nothing is written.
        If ChildID > 0 Then AddChildRow()

        'Get Oasis data here and add to the Datagrid so user can see both side by side as a comparison
        ' ORiginally planned to directly amend the KM data but Oasis has "Full Data"" and "Differential Data - Deltas"
        ' As Long as the User always posts Data to Oasis from KM, Since the time of the last delivery of Full data from Oasis, then
        ' it is sufficient to simply add the changed data to the display grid and let the user Change KM to match Oasis.

        Dim ModifiedOasisDataReturned As Boolean = ImportOasisAttendances()
        ' When the service gave nothing, an empty table makes the loops below run zero times
        ' instead of failing on Nothing.
        If IsNothing(ImportedAttendances) Then ImportedAttendances = New DataTable

        Dim KMChildID As Int64 = 0  ' To be pulled out of the  software_ref Oasis field
        Dim KMAttendanceID As Int64 = 0    ' To be pulled out of the  software_ref Oasis field
        Dim KMAttendancesID As String = ""

        'Display the KM children if there is no relevant OasisData or "Deltas" as Oasis calls them

        For Each row In ImportedAttendances.Rows
            ' An empty software_ref marks an Oasis row with no matching KM record; a filled one
            ' carries the KM child and session IDs at fixed character positions.
            KMAttendancesID = dbNullCheck(row.Item("software_ref"))
            If KMAttendancesID = "" Then

                ' Marking the row lets later code tell the extra Oasis rows apart from the ones
                ' matched to KM children.
                row.Item("software_ref") = "NEW"
                'Now add the missing KM data to the Grid for display
                Dim NewRow As DataRow = DataTableForGrid.NewRow

                ' Extra Oasis rows get ChildID 0 and the raw booked codes as day text, with no
                ' session types or colours, so they show uncoloured under the KM children.
                NewRow.Item("ChildID") = 0
                NewRow.Item("Childsname") = row.Item("last_name") & " " & row.Item("full_name")
                NewRow.Item("Monday") = row.Item("monday_booked")
                NewRow.Item("Tuesday") = row.Item("tuesday_booked")
                NewRow.Item("Wednesday") = row.Item("wednesday_booked")
                NewRow.Item("Thursday") = row.Item("thursday_booked")
                NewRow.Item("Friday") = row.Item("friday_booked")
                NewRow.Item("ClassRoom") = row.Item("classroom")
                NewRow.Item("AttendanceID") = ""
                NewRow.Item("MondayID") = 0
                NewRow.Item("TuesdayID") = 0
                NewRow.Item("WednesdayID") = 0
                NewRow.Item("ThursdayID") = 0
                NewRow.Item("FridayID") = 0
                DataTableForGrid.Rows.Add(NewRow)
            Else
                ' Takes four characters from position 22 of software_ref as the KM child ID; CLng
                ' raises an exception if that slice is not numeric, while the session ID from
                ' position 8 goes through NumCheck.
                KMChildID = CLng(Mid(KMAttendancesID, 22, 4))
                KMAttendanceID = NumCheck(Trim((Mid(row.Item("software_ref"), 8, 4))))
                row.Item("KMChildID") = KMChildID
                row.Item("KMSessionID") = KMAttendanceID
            End If

        Next

        'Get Children in KM Rows
        For Each MyRow As DataRow In DataTableForGrid.Rows
            ' Oasis rows added above have ChildID 0, so they take part in this loop too.
            Dim SelectedChildID As Int64 = CLng(MyRow.Item("ChildID"))
            Dim KMAttendanceRows() As DataRow = Nothing
            If ModifiedOasisDataReturned Then
                ' Matches Oasis rows by the KM child ID taken from software_ref and by class_id;
                ' when the import returned no data the array stays Nothing and the row keeps its
                ' KM text.
                KMAttendanceRows = ImportedAttendances.Select("KMChildID = " & SelectedChildID & " and class_id = " & SelectedClassID)
            End If

            If Not IsNothing(KMAttendanceRows) Then
                If KMAttendanceRows.Length > 0 Then

                    ' Only the first matching Oasis row is used if a child has several for this
                    ' class.
                    Dim MondayNew As String = dbNullCheck(KMAttendanceRows(0).Item("monday_booked").ToString)
                    Dim TuesdayNew As String = dbNullCheck(KMAttendanceRows(0).Item("tuesday_booked").ToString)
                    Dim WednesdayNew As String = dbNullCheck(KMAttendanceRows(0).Item("wednesday_booked").ToString)
                    Dim ThursdayNew As String = dbNullCheck(KMAttendanceRows(0).Item("thursday_booked").ToString)
                    Dim FridayNew As String = dbNullCheck(KMAttendanceRows(0).Item("friday_booked").ToString)

                    ' Each day's colour comes from the KM session type against the Oasis booked
                    ' code; for example session type "Hrs" with code "T" gives "Green".
                    MyRow.Item("MondayCellColour") = Compare_KM_Oasis_Attendance(MyRow.Item("MondaySessionType"), MondayNew)
                    MyRow.Item("TuesdayCellColour") = Compare_KM_Oasis_Attendance(MyRow.Item("TuesdaySessionType"), TuesdayNew)
                    MyRow.Item("WednesdayCellColour") = Compare_KM_Oasis_Attendance(MyRow.Item("WednesdaySessionType"), WednesdayNew)
                    MyRow.Item("ThursdayCellColour") = Compare_KM_Oasis_Attendance(MyRow.Item("ThursdaySessionType"), ThursdayNew)
                    MyRow.Item("FridayCellColour") = Compare_KM_Oasis_Attendance(MyRow.Item("FridaySessionType"), FridayNew)

                    ' Monday shows session name, session type and Oasis code on three lines; the
                    ' other days are replaced with session type and Oasis code on two lines.
                    MyRow.Item("Monday") = MyRow.Item("Monday") & vbCrLf & MyRow.Item("MondaySessionType") & vbCrLf & MondayNew
                    MyRow.Item("Tuesday") = MyRow.Item("TuesdaySessionType") & vbCrLf & TuesdayNew
                    MyRow.Item("Wednesday") = MyRow.Item("WednesdaySessionType") & vbCrLf & WednesdayNew
                    MyRow.Item("Thursday") = MyRow.Item("ThursdaySessionType") & vbCrLf & ThursdayNew
                    MyRow.Item("Friday") = MyRow.Item("FridaySessionType") & vbCrLf & FridayNew


                End If
            End If
        Next
        'Now Get any NEW entries from Oasis per child row
        For Each OasisRow As DataRow In ImportedAttendances.Rows
            Dim NewOasisData As Boolean = OasisRow.Item("software_ref") = "NEW"

        Next

        ' Binding here makes the grid raise FormattingRow for each row, which applies the colour
        ' names set above.
        GridEX1.DataSource = DataTableForGrid

    End Sub

    ''' <summary>
    ''' Turns a KM session type and an Oasis booked code into a colour name that
    ''' GridEX1_FormattingRow maps to a cell back colour. Contains is a substring test, so an empty
    ''' OasisField, or any run of letters such as "MT", counts as found in "MTWTF". An empty Oasis
    ''' code under "Hrs" skips the Contains test and returns Red. The other later empty-field checks are reached only in
    ''' the "" case, where the empty test comes first. An empty string is returned when nothing
    ''' matches, and the cell then keeps its default colour.
    ''' </summary>
    Private Function Compare_KM_Oasis_Attendance(ByVal KMField As String, ByVal OasisField As String) As String
        Const KMHoursAbsentColour As String = "Red"    ' Unbooked Lost Time Units
        Const KMHoursPresentColour As String = "Green"    ' Sessional Hours to display in Grid for Billing
        Const KMSessionCharge As String = "Red"    ' Attended Sessions to display to the user with no Billing information in KM
        Const KMSessionNoChargeColour As String = "Yellow"    ' Extra Session to Charge for
        Const NoInformationAvailable As String = "White"
        Const WednesDayOasisField As String = "MTWTF"

        Dim ReturnColour As String = ""
        Select Case KMField
            ' Hrs: a code found in the constant string gives Green ("T" gives Green), "A" gives
            ' Yellow, empty gives Red, and anything else, such as "X", gives no colour.
            Case "Hrs"
                If OasisField <> "" AndAlso WednesDayOasisField.Contains(OasisField) Then
                    ReturnColour = KMHoursPresentColour
                    Exit Select
                End If
                If OasisField = "A" Then
                    ReturnColour = KMSessionNoChargeColour
                    Exit Select
                End If

                If OasisField = "" Then
                    ReturnColour = KMHoursAbsentColour
                    Exit Select
                End If
            ' Hrs Absence: the Contains test has no empty guard, so an empty code is found and
            ' gives Red; "A" is not found in the constant string and gives Green.
            Case "Hrs Absence"
                If WednesDayOasisField.Contains(OasisField) Then
                    ReturnColour = KMSessionCharge
                    Exit Select
                End If
                If OasisField = "A" Then
                    ReturnColour = KMHoursPresentColour
                    Exit Select
                End If
                If OasisField = "" Then
                    ReturnColour = KMSessionCharge
                    Exit Select
                End If
            ' No KM session: an empty code gives White; a code found in the constant string or "A"
            ' gives Red; any other code gives no colour.
            Case ""
                If OasisField = "" Then
                    ReturnColour = NoInformationAvailable
                    Exit Select
                End If
                If WednesDayOasisField.Contains(OasisField) Then
                    ReturnColour = KMSessionCharge
                    Exit Select
                End If
                If OasisField = "A" Then
                    ReturnColour = KMSessionCharge
                    Exit Select
                End If
                If OasisField = "" Then
                    Exit Select
                End If
            ' Any other session type: found codes, "A" and empty all give Red, so only a code
            ' outside the constant string, such as "X", gives no colour.
            Case Else
                If WednesDayOasisField.Contains(OasisField) Then
                    ReturnColour = KMSessionCharge
                    Exit Select
                End If
                If OasisField = "A" Then
                    ReturnColour = KMSessionCharge
                    Exit Select
                End If
                If OasisField = "" Then
                    ReturnColour = KMSessionCharge
                    Exit Select
                End If
        End Select
        Return ReturnColour
    End Function

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Replaces the shared ImportedAttendances with the raw service result, without the KMChildID
    ''' and KMSessionID columns that ImportOasisAttendances adds. dtTransactionsDataTable is only
    ''' filled by the Import button, so before that this loop runs over an empty table.
    ''' </summary>
    Private Sub butCompare_Click(sender As Object, e As EventArgs) Handles butCompare.Click

        'Call the import function to populate the OasisData dataset with the data from the Oasis webservice.


        'Populate the existing Transactions from KM to the grid
        'So, all the children and their transactions are displayed with Oasis Data
        'And empty rows Show for the failed and extra data which Oasis has transmitted

        ImportedAttendances = OasisGetModifiedAttendances(txtYearWeek.Text)
        'Now we have the Current Children attendances from Oasis in the program variable OasisData

        For Each row As DataRow In dtTransactionsDataTable.Rows
            Dim CurrentChildID As Int64 = row.Item("ChildID")

        Next

    End Sub

    ''' <summary>
    ''' Runs as the grid formats each row: each day's hidden colour-name column picks that day
    ''' cell's back colour, and any other text, including empty, leaves the cell's default colour.
    ''' </summary>
    Private Sub GridEX1_FormattingRow(sender As Object, e As Janus.Windows.GridEX.RowLoadEventArgs) Handles GridEX1.FormattingRow

        Select Case e.Row.Cells("MondayCellColour").Text
            Case "Green"
                SetCellBackColor(e.Row.Cells("Monday"), Color.Green)
            Case "Red"
                SetCellBackColor(e.Row.Cells("Monday"), Color.Red)
            Case "Blue"
                SetCellBackColor(e.Row.Cells("Monday"), Color.Blue)
            Case "White"
                SetCellBackColor(e.Row.Cells("Monday"), Color.White)
            Case "Yellow"
                SetCellBackColor(e.Row.Cells("Monday"), Color.Yellow)
        End Select

        Select Case e.Row.Cells("TuesdayCellColour").Text
            Case "Green"
                SetCellBackColor(e.Row.Cells("Tuesday"), Color.Green)
            Case "Red"
                SetCellBackColor(e.Row.Cells("Tuesday"), Color.Red)
            Case "Blue"
                SetCellBackColor(e.Row.Cells("Tuesday"), Color.Blue)
            Case "White"
                SetCellBackColor(e.Row.Cells("Tuesday"), Color.White)
            Case "Yellow"
                SetCellBackColor(e.Row.Cells("Tuesday"), Color.Yellow)
        End Select

        Select Case e.Row.Cells("WednesdayCellColour").Text
            Case "Green"
                SetCellBackColor(e.Row.Cells("Wednesday"), Color.Green)
            Case "Red"
                SetCellBackColor(e.Row.Cells("Wednesday"), Color.Red)
            Case "Blue"
                SetCellBackColor(e.Row.Cells("Wednesday"), Color.Blue)
            Case "White"
                SetCellBackColor(e.Row.Cells("Wednesday"), Color.White)
            Case "Yellow"
                SetCellBackColor(e.Row.Cells("Wednesday"), Color.Yellow)
        End Select

        Select Case e.Row.Cells("ThursdayCellColour").Text
            Case "Green"
                SetCellBackColor(e.Row.Cells("Thursday"), Color.Green)
            Case "Red"
                SetCellBackColor(e.Row.Cells("Thursday"), Color.Red)
            Case "Blue"
                SetCellBackColor(e.Row.Cells("Thursday"), Color.Blue)
            Case "White"
                SetCellBackColor(e.Row.Cells("Thursday"), Color.White)
            Case "Yellow"
                SetCellBackColor(e.Row.Cells("Thursday"), Color.Yellow)
        End Select


        Select Case e.Row.Cells("FridayCellColour").Text
            Case "Green"
                SetCellBackColor(e.Row.Cells("Friday"), Color.Green)
            Case "Red"
                SetCellBackColor(e.Row.Cells("Friday"), Color.Red)
            Case "Blue"
                SetCellBackColor(e.Row.Cells("Friday"), Color.Blue)
            Case "White"
                SetCellBackColor(e.Row.Cells("Friday"), Color.White)
            Case "Yellow"
                SetCellBackColor(e.Row.Cells("Friday"), Color.Yellow)
        End Select

    End Sub

    ''' <summary>
    ''' A cell may have no format style yet, so one is created first; setting BackColor straight on
    ''' a missing style would fail on Nothing.
    ''' </summary>
    Private Sub SetCellBackColor(ByVal cell As Janus.Windows.GridEX.GridEXCell, ByVal color As Color)
        If cell.FormatStyle Is Nothing Then
            cell.FormatStyle = New Janus.Windows.GridEX.GridEXFormatStyle()
        End If
        cell.FormatStyle.BackColor = color
    End Sub

    ''' <summary>
    ''' Refreshes the class ID and its type of care as soon as a class is picked, so a double-click
    ''' uses the right type of care even before a reload.
    ''' </summary>
    Private Sub cmbClasses_DropDownClosed(sender As Object, e As EventArgs) Handles cmbClasses.DropDownClosed

        SelectedClassID = CType(cmbClasses.SelectedValue, Int64)
        TypeOfCareForSelectedClass = gblDBConnector.GetSQLValue("Select TypeOfCare From Classifications Where ID = " & SelectedClassID)

    End Sub

    ''' <summary>
    ''' Opens the week entry form for the child in the row under the mouse; only clicks on a cell
    ''' open it, and the grid is refetched afterwards in every case where a row exists.
    ''' </summary>
    Private Sub GridEX1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles GridEX1.DoubleClick

        Dim row As Janus.Windows.GridEX.GridEXRow = GridEX1.GetRow()
        ' If there is no row at the current row position do nothing in the event handler...
        If row Is Nothing OrElse row.DataRow Is Nothing Then Return

        ' Get mouse position relative to client area of grid.
        Dim clientPoint As Point = New Point(MousePosition.X, MousePosition.Y)
        ' MousePosition is in screen coordinates, so it is converted to the grid's client area
        ' before hit testing.
        clientPoint = GridEX1.PointToClient(clientPoint)
        Dim DayOfTheWeek As String

        ' ...otherwise, do something here.
        If GridEX1.HitTest(clientPoint.X, clientPoint.Y) = Janus.Windows.GridEX.GridArea.Cell Then
            DayOfTheWeek = GridEX1.ColumnFromPoint(clientPoint.X, clientPoint.Y).Key
            If DayOfTheWeek = "Monday" Then
            End If

            ' The child ID comes from the clicked row, so an extra Oasis row opens the form with
            ' ChildID 0.
            Dim EditDataEntry As New frmDataEntryWeek(row.Cells("ChildID").Value, ImportForYearWeek, TypeOfCareForSelectedClass)
            EditDataEntry.ShowDialog()
            EditDataEntry.Dispose()

        End If
        ' Asks the grid to refetch its rows from the bound table after the dialog closes.
        GridEX1.Refetch()
    End Sub

    Private Sub cmbClasses_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbClasses.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Loads only the database side for the chosen class and week; a missing selection converts to
    ''' 0 and is rejected before any query runs.
    ''' </summary>
    Private Sub butKMData_Click(sender As Object, e As EventArgs) Handles butKMData.Click

        ImportForYearWeek = txtYearWeek.Text
        SelectedClassID = cmbClasses.SelectedValue
        If SelectedClassID < 1 Then
            MsgBox("You must first select a Class from the Dropdown ", vbOKOnly, "Class Not Selected")
            Return
        End If
        TypeOfCareForSelectedClass = gblDBConnector.GetSQLValue("Select TypeOfCare From Classifications Where ID = " & SelectedClassID)
        GetKMData()
    End Sub

    ''' <summary>
    ''' Builds the same per-child rows as the first half of butImport_Click, grouping consecutive
    ''' transactions by ChildID, but leaves ClassRoom and the colour columns empty and does no Oasis
    ''' overlay.
    ''' </summary>
    Private Sub GetKMData()
        Dim row As DataRow
        DataTableForGrid.Clear()

        System.Windows.Forms.Application.DoEvents()

        GridEX1.RootTable.Columns(2).Caption = "Monday     " & MonDate
        GridEX1.RootTable.Columns(3).Caption = "Tuesday    " & TueDate
        GridEX1.RootTable.Columns(4).Caption = "Wednesday  " & WedDate
        GridEX1.RootTable.Columns(5).Caption = "Thursday   " & ThuDate
        GridEX1.RootTable.Columns(6).Caption = "Friday     " & FriDate

        Dim KMTransactionsTable As DataTable = gblDBConnector.GetDataTable(" SELECT" &
                                                                           " Transactions.ChildID,      Transactions.EntryID,         Transactions.EntryType," &
                                                                           "  Transactions.TransDate,  Transactions.SessionName, Transactions.YearWeek," &
                                                                           " Transactions.FeeGenerated, Transactions.AttendanceID,    Transactions.DayOfWeekNo, Transactions.SessionType, Transactions.ID as TransactionID, Transactions.SessionType," &
                                                                           " Sessions.ClassID,          Sessions.Name as SessionName, Classifications.Name as ClassName, Sessions.ID," &
                                                                           " Children.Surname,          Children.FirstName " &
                                                                           " FROM ((Transactions INNER JOIN Sessions ON Transactions.EntryID = Sessions.ID)" &
                                                                           " INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID) " &
                                                                           " INNER JOIN Children ON Transactions.ChildID = Children.ID " &
                                                                           " WHERE " & _
                                                                              "Transactions.EntryType = " & CInt(EntryTypes.Fees) & _
                                                                              " And Transactions.YearWeek = '" & ImportForYearWeek.Replace("'", "''") & "' " &
                                                                              " and ClassID = " & CStr(SelectedClassID) & _
                                                                           " ORDER BY Children.Surname, Children.FirstName ")

        Dim ChildID As Int64 = 0
        Dim ChildName As String = ""
        Dim Monday As String = ""
        Dim Tuesday As String = ""
        Dim Wednesday As String = ""
        Dim Thursday As String = ""
        Dim Friday As String = ""
        Dim MondayID As Int64 = 0
        Dim TuesdayID As Int64 = 0
        Dim WednesdayID As Int64 = 0
        Dim ThursdayID As Int64 = 0
        Dim FridayID As Int64 = 0
        Dim MondaySessionType As String = ""
        Dim TuesdaySessionType As String = ""
        Dim WednesdaySessionType As String = ""
        Dim ThursdaySessionType As String = ""
        Dim FridaySessionType As String = ""
        Dim MondayCellColour As String = ""
        Dim TuesdayCellColour As String = ""
        Dim WednesdayCellColour As String = ""
        Dim ThursdayCellColour As String = ""
        Dim FridayCellColour As String = ""
        Dim TransactionDate As DateTime = Nothing
        Dim AttendanceID As String = ""

        ' Writes the row of the child whose transactions were read last.
        Dim AddChildRow As Action =
            Sub()
                'Load the data into the table for display
                Dim NewRow As DataRow = DataTableForGrid.NewRow
                NewRow.Item("ChildID") = ChildID
                NewRow.Item("Childsname") = ChildName
                NewRow.Item("Monday") = Monday
                NewRow.Item("Tuesday") = Tuesday
                NewRow.Item("Wednesday") = Wednesday
                NewRow.Item("Thursday") = Thursday
                NewRow.Item("Friday") = Friday
                NewRow.Item("AttendanceID") = AttendanceID
                NewRow.Item("MondayID") = MondayID
                NewRow.Item("TuesdayID") = TuesdayID
                NewRow.Item("WednesdayID") = WednesdayID
                NewRow.Item("ThursdayID") = ThursdayID
                NewRow.Item("FridayID") = FridayID
                NewRow.Item("MondaySessionType") = MondaySessionType
                NewRow.Item("TuesdaySessionType") = TuesdaySessionType
                NewRow.Item("WednesdaySessionType") = WednesdaySessionType
                NewRow.Item("ThursdaySessionType") = ThursdaySessionType
                NewRow.Item("FridaySessionType") = FridaySessionType
                NewRow.Item("MondayCellColour") = MondayCellColour
                NewRow.Item("TuesdayCellColour") = TuesdayCellColour
                NewRow.Item("WednesdayCellColour") = WednesdayCellColour
                NewRow.Item("ThursdayCellColour") = ThursdayCellColour
                NewRow.Item("FridayCellColour") = FridayCellColour
                DataTableForGrid.Rows.Add(NewRow)
            End Sub

        ' Relies on the Surname, FirstName order keeping each child's rows together; the previous
        ' child's row is written when ChildID changes and once more after the loop.
        For Each row In KMTransactionsTable.Rows
            If ChildID <> row.Item("ChildID") Then
                If ChildID > 0 Then AddChildRow()

                ChildName = ""
                Monday = ""
                Tuesday = ""
                Wednesday = ""
                Thursday = ""
                Friday = ""
                MondayID = 0
                TuesdayID = 0
                WednesdayID = 0
                ThursdayID = 0
                FridayID = 0
                MondaySessionType = ""
                TuesdaySessionType = ""
                WednesdaySessionType = ""
                ThursdaySessionType = ""
                FridaySessionType = ""
                MondayCellColour = ""
                TuesdayCellColour = ""
                WednesdayCellColour = ""
                ThursdayCellColour = ""
                FridayCellColour = ""
                TransactionDate = Nothing
                AttendanceID = ""

            End If

            ChildID = CLng(row.Item("ChildID"))
            ChildName = row.Item("Surname").ToString & "  " & row.Item("Firstname").ToString
            TransactionDate = DateCheck(row.Item("TransDate"))
            AttendanceID = dbNullCheck(row.Item("AttendanceID"))
            Select Case Format(row.Item("TransDate"), "ddd")
                Case "Mon"
                    Monday = row.Item("SessionName")
                    MondayID = row.Item("TransactionID")
                    MondaySessionType = row.Item("SessionType")

                Case "Tue"
                    Tuesday = row.Item("SessionName")
                    TuesdayID = row.Item("TransactionID")
                    TuesdaySessionType = row.Item("SessionType")

                Case "Wed"
                    Wednesday = row.Item("SessionName")
                    WednesdayID = row.Item("TransactionID")
                    WednesdaySessionType = row.Item("SessionType")

                Case "Thu"
                    Thursday = row.Item("SessionName")
                    ThursdayID = row.Item("TransactionID")
                    ThursdaySessionType = row.Item("SessionType")

                Case "Fri"
                    Friday = row.Item("SessionName")
                    FridayID = row.Item("TransactionID")
                    FridaySessionType = row.Item("SessionType")

            End Select

        Next
        If ChildID > 0 Then AddChildRow()
        ' The rows have been copied into DataTableForGrid, so the query table is no longer needed.
        KMTransactionsTable.Dispose()
        GridEX1.DataSource = DataTableForGrid
    End Sub

    ''' <summary>
    ''' Edits the rows already shown in GridEX1 with Oasis changes, so the grid must be filled
    ''' first, for example by the KM Data button; it changes grid cells directly rather than
    ''' DataTableForGrid.
    ''' </summary>
    Private Sub GetOasisData()

        Dim KMHoursAbsentColour As Color = Color.Red    ' Unbooked Lost Time Units
        Dim KMHoursPresentColour As Color = Color.Green    ' Sessional Hours to display in Grid for Billing
        Dim KMSessionNoChargeColour As Color = Color.Yellow    ' Extra Session to Charge for
        Dim KMExtraSessionColour As Color = Color.AliceBlue    ' Extra Session to Charge for

        ' A list of session type names joined by " - "; the check below is a substring test, so a
        ' session type such as "Hrs Absence" counts as listed.
        Dim WednesDayOasisField As String = "Hrs Absence - Hrs Additional Absence - ISS Absence - Hrs Additional Absence  - Cessation of Care - " &
                                            "Pupil Free Day Absence - Pupil Free Day Add Abs - Non Std Hrs Absence - Non Std Hrs Additional Absence "

        ' Fetches the Oasis rows again, adding the KMChildID and KMSessionID columns, and stops
        ' when the service returns nothing, no rows, or a 404 error row.
        If Not ImportOasisAttendances() Then
            Return    ' No Data found or Error recieved from Oasis
        End If
        Dim KMChildID As Int64 = 0  ' To be pulled out of the  software_ref Oasis field
        Dim KMTransactionID As Int64 = 0    ' To be pulled out of the  software_ref Oasis field
        'Step 1 - Loop through all the delta rows sent by Oasis.
        For Each row As DataRow In ImportedAttendances.Rows
            ' Reads six characters from position 22 of software_ref here; Mid returns an empty
            ' string when software_ref is shorter than 22 characters.
            KMChildID = NumCheck(Trim((Mid(row.Item("software_ref"), 22, 6))))
            KMTransactionID = NumCheck(Trim((Mid(row.Item("software_ref"), 8, 4))))
            ' We are only interested in rows where the Oasis href is a KM Child
            If KMChildID > 0 Then

                For Each Gridrow1 As Janus.Windows.GridEX.GridEXRow In GridEX1.GetRows()

                Next

                ' Every grid row is compared with each Oasis row, so the work grows with Oasis
                ' rows times grid rows.
                For Each GridRow As Janus.Windows.GridEX.GridEXRow In GridEX1.GetRows()

                    If GridRow.Cells("ChildID").Value = KMChildID Then

                        Dim MondayData As String = dbNullCheck(row.Item("monday_booked").ToString)

                        ' The Oasis Monday code decides the change: empty removes a booked KM
                        ' session, "M" adds an extra day where KM had none, and "A" marks an
                        ' absence.
                        Select Case MondayData
                            Case ""
                                If GridRow.Cells("Monday").Text > "" Then
                                    GridRow.Cells("Monday").Text += vbCrLf & "Removed by Oasis"
                                    SetCellBackColor(GridRow.Cells("Monday"), KMHoursAbsentColour)
                                End If

                            ' Only cells with no KM text change, so a day KM already books keeps
                            ' its text and colour.
                            Case "M"    ' Means a whole Day absence is Marked in Oasis
                                If GridRow.Cells("Monday").Text = "" Then
                                    GridRow.Cells("Monday").Text = "Extra Day"

                                End If

                            ' For an "Hrs" session the absence is appended and the cell turns
                            ' yellow; for any other session type nothing is changed here.
                            Case "A"    ' Means a part Day absence is Marked in Oasis

                                If Trim(GridRow.Cells("MondaySessionType").Text) = "Hrs" Then
                                    GridRow.Cells("Monday").Text += vbCrLf & "Absent"
                                    SetCellBackColor(GridRow.Cells("Monday"), KMSessionNoChargeColour)
                                Else
                                    If Not WednesDayOasisField.Contains(Trim(GridRow.Cells("MondaySessionType").Text)) Then

                                    End If

                                End If
                                ' An empty cell means KM had no session that day, so the absence
                                ' is shown as an extra day in green.
                                If GridRow.Cells("Monday").Text = "" Then
                                    GridRow.Cells("Monday").Text = "Extra Day"
                                    GridRow.Cells("Monday").Text += vbCrLf & "Absent"
                                    SetCellBackColor(GridRow.Cells("Monday"), KMHoursPresentColour)
                                End If

                        End Select

                    End If
                Next

            End If

        Next

        Return

    End Sub

    ''' <summary>
    ''' Runs the Oasis overlay on what the grid already shows; pressing it before loading KM data
    ''' finds no grid rows to change.
    ''' </summary>
    Private Sub butOasisData_Click(sender As Object, e As EventArgs) Handles butOasisData.Click
        GetOasisData()

    End Sub

    ''' <summary>
    ''' The combo is hidden in OnLoad and made visible by this handler once its selected value
    ''' changes.
    ''' </summary>
    Private Sub cmbClasses_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbClasses.SelectedValueChanged
        cmbClasses.Visible = True
    End Sub
End Class
