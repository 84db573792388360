''' <summary>
''' Rebuilds a week's fee transactions from the standing template bookings. The public CopyTemplate
''' makes a fresh DataSet through LoadData, which must run first so the Bookings, empty BookingsData
''' and Sessions tables exist. For each requested child it then clears that week's earlier
''' non-generated fee rows once, and passes every matching template row to the private CopyTemplate
''' overload, which appends at most one new row to BookingsData. All new rows reach Transactions in
''' a single data-adapter update at the end, and the number of rows queued is returned.
''' </summary>
Public Class BookingsFromTemplate


    '//-- Private Member Data used in the class
    Private mDataset As System.Data.DataSet

    '//-- Used for new data inserts
    Private mDataGenerator As DataEntryGenerator


    '-------------------------------------------------------------------------------------
    '  Name:     CopyTemplate
    '
    '  Details:  Copies Template Data for a weeks Bookings 
    '
    '-------------------------------------------------------------------------------------
    Public Function CopyTemplate(ByVal yw As String, ByVal listOfChildID As ArrayList) As Integer

        ' A new DataSet per call stops tables from an earlier run being added twice, which the
        ' Tables collection would reject.
        mDataset = New System.Data.DataSet

        ' Tracks children whose old rows are already deleted, so a child with several template
        ' days, say Monday and Thursday, triggers only one delete.
        Dim processeChildID As New ArrayList
        Dim templateRow As DataRow

        '//-- Load the template bookings
        Call LoadData(yw)

        '//-- Step throught the bookings to see if we need to add a transaction
        For Each templateRow In mDataset.Tables("Bookings").Rows
            ' Only template rows with a positive ChildID that appears in listOfChildID are copied.
            If (NumCheck(templateRow.Item("ChildID")) > 0 AndAlso listOfChildID.Contains(templateRow.Item("ChildID"))) Then
                ' The delete runs straight against the database and removes only this week's Fees
                ' entries not flagged FeeGenerated. The week text has its quotes doubled before it
                ' goes into the SQL.
                If (processeChildID.Contains(templateRow.Item("ChildID")) = False) Then
                    '//-- Make sure previously copied data is deleted
                    gblDBConnector.ExecuteNonQuery("delete from Transactions where ChildID = " & CInt(templateRow.Item("ChildID")) & " and YearWeek = '" & Replace(yw, "'", "''") & "' and EntryType = " & EntryTypes.Fees & " and FeeGenerated = " & gblDBConnector.GetBool(False))
                    processeChildID.Add(templateRow.Item("ChildID"))
                End If
                '//-- Now generate the new data
                '//-- Now copy the template Days
                Call CopyTemplate(templateRow, yw, CInt(templateRow.Item("ChildID")))
            End If
        Next

        ' ========== Create a dataAdapter, to insert the data.
        Dim dbConnection As System.Data.IDbConnection = gblDBConnector.GetDbConnection()

        ' ========= let the data adapter do the work.
        gblDBConnector.BuildDataAdapter(dbConnection, "select * from Transactions", "BookingsData").Update(mDataset)

        ' BookingsData starts empty, so this is the number of rows queued by this call: three
        ' template days for each of two children gives up to six.
        Return mDataset.Tables("BookingsData").Rows.Count()


    End Function

    ''' <summary>
    ''' True when yw is the centre's current year-week or later. The comparison is on strings, so it
    ''' holds only while both values share a format whose text order follows the calendar.
    ''' </summary>
    Public Shared Function CanUpdateWeek(ByVal yw As String) As Object

        CanUpdateWeek = (yw >= clsCentreDetails.CentreYearWeek)

    End Function


    '-------------------------------------------------------------------------------------
    '  Name:     LoadData
    '
    '  Details:  Will load the template bookings and sessions into the data set
    '
    '-------------------------------------------------------------------------------------
    Private Sub LoadData(ByVal yw As String)

        Dim bookingsTable As DataTable

        '//-- Load the template bookings
        bookingsTable = gblDBConnector.GetDataTable("Select * from Bookings ")
        bookingsTable.Columns.Add("Amount", GetType(Decimal))
        bookingsTable.Columns.Add("Hours", GetType(Decimal))
        bookingsTable.Columns.Add("Session", GetType(String))
        bookingsTable.Columns.Add("EmptyAdded", GetType(Boolean))

        Dim rowCheck As DataRow
        For Each rowCheck In bookingsTable.Rows
            If (IsDBNull(rowCheck("Arrival")) = False AndAlso IsDBNull(rowCheck("Departure")) = False) Then
                ' A row whose times fail to convert keeps a null Hours, and the loop moves on.
                Try
                    rowCheck.BeginEdit()
                    ' Hours is departure minus arrival, using only the time of day, rounded to two
                    ' places: 08:30 to 17:15 gives 8.75. A departure earlier in the day than the
                    ' arrival gives a negative value.
                    Dim mint As TimeSpan = CDate(rowCheck.Item("Arrival")).TimeOfDay
                    Dim maxt As TimeSpan = CDate(rowCheck.Item("Departure")).TimeOfDay

                    '//-- Get the difference
                    Dim tspan As TimeSpan = maxt.Subtract(mint)
                    rowCheck.Item("Hours") = Math.Round(tspan.TotalHours, 2)

                    rowCheck.EndEdit()
                Catch ee As Exception
                End Try
            End If
        Next
        ' Marks the computed Hours as unchanged data, so the template table carries no pending
        ' edits.
        bookingsTable.AcceptChanges()


        '//-- Add the ds definition
        bookingsTable.TableName = "Bookings"
        mDataset.Tables.Add(bookingsTable)


        ' The where 1=0 query returns no rows, giving an empty table with the Transactions schema
        ' in which new rows are built.
        bookingsTable = gblDBConnector.GetDataTable("select * from Transactions where 1=0")
        bookingsTable.TableName = "BookingsData"
        mDataset.Tables.Add(bookingsTable)


        '//-- Load the Session Types
        bookingsTable = gblDBConnector.GetDataTable("Select Sessions.ID as SessionID, Sessions.Name as SessName,Classifications.Name as ClassName, Hours, Start,Finish,Cost,TypeOfCare  from Sessions,Classifications  where Classifications.ID = Sessions.ClassID and Classifications.TypeID = " & TypeOfClassification.ClassType)
        ' One row per session whose classification is of the class type, with its type of care,
        ' used later to look up each booking's session.
        bookingsTable.TableName = "Sessions"
        mDataset.Tables.Add(bookingsTable)


    End Sub

    '-------------------------------------------------------------------------------------
    '  Name:     CopyTemplate
    '
    '  Details:  Copies Template Data for a weeks Bookings 
    '
    '-------------------------------------------------------------------------------------
    Private Function CopyTemplate(ByVal templateRow As DataRow, ByVal yw As String, ByVal childID As Integer) As Integer

        ' Stays Nothing (Date.MinValue) when the template row has no day number, and then no row
        ' is created.
        Dim bDate As Date = Nothing
        Dim dowNo As Integer = -1
        Dim recsAdded As Integer = 0

        Dim monDate As Date = clsYearWeekDates.GetMondayDateFromYW(yw)


        '//-- Get the date of the day
        If (Not IsDBNull(templateRow.Item("DayOfWeekNo"))) Then
            ' Day 1 maps to Monday (+0) and 3 to Wednesday (+2). Day 0 wraps to (-1+7) mod 7 = 6,
            ' the Sunday of that week.
            dowNo = CInt(templateRow.Item("DayOfWeekNo"))
            '//-- i.e. for monday it's day 1
            bDate = monDate.AddDays(((dowNo - 1) + 7) Mod 7)
        End If


        '//-- Don't create booking if we're out of sync
        If bDate <> Nothing Then
            '//-- We're ok
            If (mDataset.Tables.Contains("BookingsData") AndAlso CanUpdateWeek(yw)) Then
                ' Rows are built only when the week is not before the centre's current week.
                Dim bookingsRow As DataRow = mDataset.Tables("BookingsData").NewRow
                bookingsRow.Item("YearWeek") = yw
                bookingsRow.Item("ChildID") = childID
                bookingsRow.Item("Jet") = templateRow.Item("Jet")
                bookingsRow.Item("EntryType") = CInt(EntryTypes.Fees)
                bookingsRow.Item("TransDate") = bDate
                bookingsRow.Item("DayDisplayOrder") = GetVBDayNo(bDate)
                bookingsRow.Item("DayOfWeekNo") = dowNo
                bookingsRow.Item("Arrival") = templateRow.Item("Arrival")
                bookingsRow.Item("Departure") = templateRow.Item("Departure")
                bookingsRow.Item("Hours") = templateRow.Item("Hours")
                bookingsRow.Item("TOC") = templateRow.Item("TypeOfCare")
                bookingsRow.Item("EntryID") = templateRow.Item("SessionID")
                bookingsRow.Item("SessionType") = templateRow.Item("SessionType")
                bookingsRow.Item("PreSchoolHours") = templateRow.Item("PreSchoolHours")
                bookingsRow.Item("PreSchoolIndicator") = templateRow.Item("PreSchoolIndicator")

                Dim tsession As DataRow
                ' If no session matches the template's SessionID, the prepared row is discarded
                ' and nothing is counted.
                Dim tRows() As DataRow = mDataset.Tables("Sessions").Select("SessionID = " & templateRow.Item("SessionID").ToString)
                If (tRows.Length > 0) Then
                    tsession = tRows(0)
                    ' TOC was first copied from the template. The session's type of care replaces
                    ' it here, so the session's value is the one stored.
                    bookingsRow.Item("TOC") = tsession.Item("TypeOfCare")
                    mDataset.Tables("BookingsData").Rows.Add(bookingsRow)

                    ' recsAdded is only ever 0 or 1. The public CopyTemplate ignores this value
                    ' and counts BookingsData rows instead.
                    recsAdded += 1

                End If

            End If
        End If


        '//-- Done
        CopyTemplate = recsAdded


    End Function

End Class
