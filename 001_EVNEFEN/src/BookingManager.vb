''' <summary>
''' Rebuilds a child's weekly bookings in AccountTransactions from that child's booking template and
''' writes them back through a data adapter. The public overloads turn GUIDs into strings, look up
''' the family when it is not given and check the year-week list. They then hand off to one internal
''' routine. That routine loads the template and the existing EntryType 2 rows for the requested
''' weeks into one DataTable. It deletes rows the template no longer covers, updates or adds one row
''' per template day, and saves everything in a single Update. CanBookingBeDeleted and the
''' FeeGenerated check keep fee-generated rows from being changed or removed.
''' </summary>
Public Class BookingManager

  Private mDataGenerator As New clsAccountGenerator

  '   ----------------------  Bookings ------------------------
  ''' <summary>
  ''' Generate/append bookings based on items in the booking templates and insert the bookings into the database table.
  ''' The list of year weeks must be in the correct format YYYYWW.
  ''' </summary>
  ''' <returns>DataTable "bookings" containing the bookings generated for the specified year weeks</returns>
  Public Function GenerateBookingsFromTemplate(childGuid As String, ParamArray yearWeekList() As String) As DataTable
    ' The family is read from the Children table before delegating, so this overload costs one
    ' extra query.
    Return GenerateBookingsFromTemplate(childGuid, GetChildFamilyGuid(childGuid), yearWeekList)
  End Function
  Public Function GenerateBookingsFromTemplate(childGuid As Guid, ParamArray yearWeekList() As String) As DataTable
    Return GenerateBookingsFromTemplate(childGuid.ToString, GetChildFamilyGuid(childGuid.ToString), yearWeekList)
  End Function

  Public Function GenerateBookingsFromTemplate(childGuid As Guid, familyGuid As Guid, ParamArray yearWeekList() As String) As DataTable
    Return GenerateBookingsFromTemplate(childGuid.ToString, familyGuid.ToString, yearWeekList)
  End Function

  Public Function GenerateBookingsFromTemplate(childGuid As String, familyGuid As String, ParamArray yearWeekList() As String) As DataTable
    ' Rejects an empty list or any blank entry before any database work; the YYYYWW format itself
    ' is not checked here.
    If yearWeekList.Count = 0 Or yearWeekList.Any(Function(s) String.IsNullOrWhiteSpace(s)) Then
      Throw New InvalidOperationException("Invalid year week.")
    End If
    Return InternalGenerateBookingsFromTemplate(childGuid, familyGuid, yearWeekList)
  End Function

  ''' <summary>
  ''' Generate/append bookings based on items in the booking templates and insert the bookings into the database table.
  ''' The list of year weeks must be in the correct format YYYYWW.
  ''' </summary>
  ''' <returns>DataTable "bookings" containing the bookings generated for the specified year weeks</returns>
  Private Function InternalGenerateBookingsFromTemplate(childGuid As String, familyGuid As String, ParamArray yearWeekList() As String) As DataTable
    ' Template rows must supply DayOfWeekNo, ChildGuid, SessionGuid and every field copied below;
    ' each template row becomes one booking per requested week.
    Dim bookingTemplate As DataTable = GetTemplateData(childGuid)
    ' UniqueId (child@session@date) is built in SQL so existing rows can be matched to template
    ' days. Its date text must equal the dd-MM-yyyy form used below, or no row would match and
    ' every week's bookings would be deleted and re-added. All requested weeks are loaded in one
    ' query and filtered per week in memory.
    Dim existingBookings = gblDBConnector.GetDataTable($"Select ID, ModifiedOn,     ModifiedBy,        AccountTransactionsGuid,     ChildGuid, 
                                                                   FamilyGuid,     CentreGuid,        YearWeek,       TransDate,   EntryType,    Amount, 
                                                                   SessionHours,   SessionTimeIn,     SessionTimeOut, SessionType, SessionName, 
                                                                   KFundingScheme, FeeGenerated,       BusRunGuid,    EntryGuid,   TypeOfCare,
                                                                   PreSchoolHours, PreSchoolIndicator, EnrolmentGuid,
                                                                   ThirdPartyGuid, ThirdPartyAmount, ISHours, AdditionalFeeGuid, AdditionalFeeAmount,
                                                                   ChildGuid + '@' + EntryGuid + '@' + Format(TransDate, 'DD-MM-YYYY') as UniqueId
                                                        From  AccountTransactions 
                                                        Where EntryType = 2 
                                                              And ChildGuid = '{EscapeSql(childGuid)}' 
                                                              And YearWeek In ('{String.Join("','", yearWeekList.Select(Function(w) EscapeSql(w)))}')")

    For Each yearWeek As String In yearWeekList
      ' Every booking date in this iteration is an offset from this Monday.
      Dim mondayDate = clsYearWeekDates.GetMondayDateFromYW(yearWeek)
      ' Remove the bookings for the  days that are no longer in the template
      Dim templateUniqueIds = From row In bookingTemplate
                              Let date1 As Date = mondayDate.AddDays(row("DayOfWeekNo") - 1)
                              Select $"{row("ChildGuid")}@{row("SessionGuid")}@{date1:dd-MM-yyyy}"

      ' Only rows of the current week are compared, so rows of other requested weeks are not
      ' deleted against this week's template IDs.
      Dim existingBookingsForYearWeek = existingBookings.Select($"YearWeek = '{yearWeek}'")
      For Each existingBooking In existingBookingsForYearWeek
        Dim existingBookingUniqueId = CStr(existingBooking("UniqueId"))
        ' Delete the booking only if it is not part of the template 
        If Not templateUniqueIds.Contains(existingBookingUniqueId) _
          AndAlso CanBookingBeDeleted(existingBooking) = BookingCanNotBeDeletedReason.None Then
          ' Delete only marks the row; the actual delete happens in the adapter Update at the end.
          ' Rows whose original FeeGenerated is True are kept even when the template dropped that
          ' day.
          existingBooking.Delete()
        End If
      Next

      ' Now (re-)generate bookings from the bookingtemplate.
      For Each data As DataRow In bookingTemplate.Rows
        ' Target day exists? no: add to bookingsTable
        ' The target day was not updated or does not exist: add new row
        Dim row As DataRow = existingBookings.NewRow
        Dim dayOfWeekNo = data("DayOfWeekNo")
        ' DayOfWeekNo counts from 1 for Monday: DayOfWeekNo 3 gives Monday plus 2 days, the
        ' Wednesday of that week.
        Dim currentDate As Date = mondayDate.AddDays(dayOfWeekNo - 1)
        Dim uniqueId = $"{data("ChildGuid")}@{data("SessionGuid")}@{currentDate:dd-MM-yyyy}"
        ' DataTable.Select skips rows already marked deleted, so a match is a live row updated in
        ' place; no match leaves the new detached row with a fresh AccountTransactionsGuid.
        Dim existingRow = existingBookings.Select($"UniqueId = '{uniqueId}'").FirstOrDefault
        If existingRow IsNot Nothing Then
          row = existingRow
        Else
          row("AccountTransactionsGuid") = Guid.NewGuid
        End If
        ' Fee-generated bookings keep their stored values; a new row has no FeeGenerated value, so
        ' its text is not "True" and it is filled in.
        If $"{row("FeeGenerated")}" = "True" Then Continue For

        ' copy the fields from the template data
        Dim busRunGuid As Guid
        ' A missing or unparsable BusRunGuid leaves Guid.Empty, which is written as Nothing rather
        ' than an empty GUID string.
        Guid.TryParse($"{data("BusRunGuid")}", busRunGuid)
        row("KFundingScheme") = data("KFundingScheme")
        row("SessionTimeIN") = data("SessionTimeIN")
        row("SessionTimeOut") = data("SessionTimeOut")
        row("SessionHours") = data("Hours")
        row("Amount") = data("Amount")
        row("SessionName") = data("SessionName")
        row("PreSchoolHours") = data("PreSchoolHours")
        row("PreSchoolIndicator") = data("PreSchoolIndicator")
        row("EnrolmentGuid") = data("EnrolmentGuid")
        row("TypeOfCare") = data("TypeOfCare")
        row("BusRunGuid") = If(busRunGuid = Guid.Empty, Nothing, busRunGuid.ToString)
        row("EntryGuid") = data("SessionGuid")
        row("ChildGuid") = data("ChildGuid")

        ' Audit stamps use the local clock and the login name held by clsCentreDetails.
        row("ModifiedOn") = Now

        row("ModifiedBy") = clsCentreDetails.KMLoginFullName
        row("TransDate") = currentDate
        ' Every row, including updated ones, is set to the family and centre of the current call.
        row("FamilyGuid") = familyGuid
        row("CentreGuid") = clsCentreDetails.CentreGUID
        row("EntryType") = CInt(EntryTypes.Fees).ToString
        row("YearWeek") = yearWeek
        row("ThirdPartyGuid") = data("ThirdPartyGuid")
        row("ThirdPartyAmount") = data("ThirdPartyAmount")
        row("ISHours") = data("ISHours")
        row("AdditionalFeeGuid") = data("AdditionalFeeGuid")
        row("AdditionalFeeAmount") = data("AdditionalFeeAmount")
        ' Only new rows are detached; reused rows already belong to the table, and adding them
        ' again would throw.
        If row.RowState = DataRowState.Detached Then
          existingBookings.Rows.Add(row)
        End If
      Next
    Next

    '   Write the changes back to the database table
    Dim ds As New DataSet
    ' UniqueId has no column in AccountTransactions, so it is dropped before saving; the table is
    ' renamed to the "bookings" source name the adapter expects.
    existingBookings.Columns.Remove("UniqueId")
    existingBookings.TableName = "bookings"
    ds.Tables.Add(existingBookings)
    Dim conn = gblDBConnector.GetDbConnection()

    ' Update writes each added, modified or deleted row of the "bookings" table according to its
    ' RowState, all in one call.
    gblDBConnector.BuildDataAdapter(conn, "select ID, ModifiedOn, ModifiedBy, AccountTransactionsGuid, ChildGuid, 
                                                                FamilyGuid, CentreGuid, YearWeek, TransDate, EntryType, Amount, 
                                                                SessionHours, SessionTimeIn, SessionTimeOut, SessionType, SessionName, 
                                                                KFundingScheme, FeeGenerated, BusRunGuid, EntryGuid, TypeOfCare,
                                                                PreSchoolHours, PreSchoolIndicator, EnrolmentGuid, ISHours, AdditionalFeeGuid, AdditionalFeeAmount,
                                                                ThirdPartyGuid, ThirdPartyAmount from AccountTransactions", "bookings").Update(ds)
    ' Return a copy of the bookings for the specified week
    Return existingBookings.Copy

  End Function

  Public Function ChildHasBookingsTemplate(childGuid As Guid) As Boolean
    Return ChildHasBookingsTemplate(childGuid.ToString)
  End Function
  Public Function ChildHasBookingsTemplate(childGuid As String) As Boolean
    ' The inner join means only template rows whose session still exists in Sessions are counted.
    Return gblDBConnector.GetSQLValue($"Select Count(*) From BookingsTemplate Inner Join Sessions On BookingsTemplate.SessionGuid = Sessions.SessionsGuid Where ChildGuid = '{EscapeSql(childGuid)}'") > 0
  End Function

  Public Function ChildHasBookingsForYearWeek(childGuid As Guid, yearWeek As String) As Boolean
    Return ChildHasBookingsForYearWeek(childGuid.ToString, yearWeek)
  End Function
  Public Function ChildHasBookingsForYearWeek(childGuid As String, yearWeek As String) As Boolean
    ' Counts only EntryType 2 rows whose EntryGuid matches an existing session, for one week.
    Return gblDBConnector.GetSQLValue($"Select Count(*) From AccountTransactions Inner Join Sessions On AccountTransactions.EntryGuid = Sessions.SessionsGuid Where EntryType = 2 And YearWeek = '{EscapeSql(yearWeek)}' And ChildGuid = '{EscapeSql(childGuid)}'") > 0
  End Function

  Public Function GetTemplateData(childGuid As String) As DataTable
    ' Guid.Parse throws FormatException when childGuid is not a GUID, so a bad child string fails
    ' booking generation here.
    Return mDataGenerator.GetTemplateData(Guid.Parse(childGuid))
  End Function

  Public Function CanBookingBeDeleted(row As DataRow) As BookingCanNotBeDeletedReason
    ' If booking is new, allow it to be deleted.
    If row Is Nothing OrElse row.RowState = DataRowState.Added Then Return BookingCanNotBeDeletedReason.None
    ' Check if FeeGenerated column exists
    Dim IndexOfFeeGeneratedColumn = row.Table?.Columns?.IndexOf("FeeGenerated")
    If IndexOfFeeGeneratedColumn > -1 Then
      ' The Original version is read, so a FeeGenerated value changed in memory but not yet saved
      ' does not affect the answer.
      Dim wasFeeGenerated = $"{row.Item("FeeGenerated", DataRowVersion.Original)}"
      ' If it does, and if value is true, do not allow
      If wasFeeGenerated.Equals("True") Then Return BookingCanNotBeDeletedReason.FeeGenerated
    End If
    ' Otherwise allow it
    Return BookingCanNotBeDeletedReason.None
  End Function

  Public Function GetChildFamilyGuid(childGuid As String) As String
    ' Interpolation turns a Nothing or DBNull result into an empty string instead of throwing.
    Return $"{gblDBConnector.GetSQLValue($"Select FamilyGuid From Children Where ChildrenGuid = '{EscapeSql(childGuid)}'")}"
  End Function

  Public Shared Function IsISSSession(sessionName As String) As Boolean
    ' "ISS Care" and "Care ISS" match, but "ISS" alone and "MISSION" do not, since a space must
    ' sit next to ISS.
    Return Not String.IsNullOrWhiteSpace(sessionName) AndAlso (sessionName.Contains("ISS ") OrElse sessionName.Contains(" ISS"))
  End Function

  Private Shared Function EscapeSql(value As String) As String
    ' Doubles each single quote, e.g. O'Brien becomes O''Brien, so values can sit inside quoted
    ' SQL literals.
    Return Replace(value, "'", "''")
  End Function

End Class
