Imports Janus.Windows.GridEX
Imports EVNEFEN.modPublicVars


Public Module Vars

    Public gblDBConnector As AccessDB
    Private dsSuburb As DataSet
    Private dsReligion As DataSet
    ''' <summary>
    ''' Only this assignment is used; the value is not read or changed anywhere else in this module.
    ''' </summary>
    Public MdiExtraHeight As Integer = 200 'Version 5.4.2

#Region "Global XML DB Variable"
    ''' <summary>
    ''' Starts with its own instance, and the setter below ignores Nothing, so gblXMLDB never
    ''' returns Nothing.
    ''' </summary>
    Private _gblXMLDB As New XMLDBNEW
    Public Property gblXMLDB As XMLDBNEW
        Get
            Return _gblXMLDB
        End Get
        Set(ByVal Value As XMLDBNEW)
            If Not Value Is Nothing Then
                _gblXMLDB = Value
            End If
        End Set
    End Property
#End Region

#Region "Conversion Functions"
    ''' <summary>
    ''' DBNull becomes False. Anything else goes through CBool, so nonzero numbers (including the -1
    ''' that Access stores for true) give True, and a non-boolean string throws.
    ''' </summary>
    Public Function DBToBool(ByVal obj As Object) As Boolean
        If IsDBNull(obj) Then
            DBToBool = False
        Else
            DBToBool = CBool(obj)
        End If
    End Function

#Region "String related functions"
    ''' <summary>
    ''' To trim the length of a string to specified maximum length. Then returns the trimmed string.
    ''' </summary>
    ''' <param name="str">Original string to be trimmed</param>
    ''' <param name="maxLength">Maximum length of the string</param>
    ''' <returns>The trimmed string</returns>
    ''' <remarks>If the Original string is Nothing, Nothing will be returned</remarks>
    Public Function SubStringToMaximumLength(ByVal str As String, ByVal maxLength As Integer) As String
        ' A Nothing input is passed straight back. A string already within maxLength is returned
        ' as is, so Substring only runs when there is something to cut off.
        If str Is Nothing Then Return str
        If str.Length <= maxLength Then Return str
        Return str.Substring(0, maxLength)
    End Function
#End Region

    'Version 5.4.2
    ''' <summary>
    ''' Return a DateTime object with the same date as today and the specified time.
    ''' </summary>
    ''' <param name="hour">Hours of time</param>
    ''' <param name="minute">Minute of time</param>
    ''' <param name="sec">Second of time</param>
    ''' <returns>The target DateTime object</returns>
    Public Function GetTodayTime(hour As Integer, minute As Integer, sec As Integer)
        ' Builds the value from today's date, so GetTodayTime(9, 30, 0) gives today at 09:30:00;
        ' an hour, minute or second out of range makes the DateTime constructor throw.
        Return New DateTime(Today.Year, Today.Month, Today.Day, hour, minute, sec)
    End Function

    ''' <summary>
    ''' Keeps only the time of day from obj and puts it on today's date. A DBNull or an
    ''' unconvertible value gives defaultDate, which is DateTime.MinValue when omitted.
    ''' </summary>
    Public Function DBToTimeDTP(ByVal obj As Object, Optional ByVal defaultDate As DateTime = Nothing) As DateTime
        If IsDBNull(obj) Then
            DBToTimeDTP = defaultDate
        Else
            Try
                ' CDate(obj) is evaluated three times, once per component. Any conversion failure
                ' drops to the Catch and returns defaultDate instead of throwing.
                DBToTimeDTP = New DateTime(Today.Year, Today.Month, Today.Day, CDate(obj).Hour, CDate(obj).Minute, CDate(obj).Second)
            Catch ex As Exception
                DBToTimeDTP = defaultDate
            End Try
        End If
    End Function

    ''' <summary>
    ''' Same as DBToTimeDTP but anchors the time to 1 January of year 1. Two results then differ
    ''' only by time of day and can be compared directly.
    ''' </summary>
    Public Function DBToTime(ByVal obj As Object, Optional ByVal defaultDate As DateTime = Nothing) As DateTime
        If IsDBNull(obj) Then
            DBToTime = defaultDate
        Else
            Try
                DBToTime = New DateTime(1, 1, 1, CDate(obj).Hour, CDate(obj).Minute, CDate(obj).Second)
            Catch ex As Exception
                DBToTime = defaultDate
            End Try
        End If
    End Function


    Public Function DBDecToCurrStr(ByVal obj As Object) As String
        If IsDBNull(obj) Then
            DBDecToCurrStr = ""
        Else
            ' The "C" format follows the current culture's currency settings, so 12.5 shows as
            ' 12.50 with that culture's symbol. A Nothing (as opposed to DBNull) converts to 0 and
            ' prints as zero currency.
            DBDecToCurrStr = String.Format("{0:C}", CDec(obj))
        End If
    End Function

    Public Function DBToDec(ByVal obj As Object) As Decimal
        If IsDBNull(obj) Then
            DBToDec = 0
        Else
            ' CDec throws on text that is not numeric; only DBNull is turned into 0.
            DBToDec = CDec(obj)
        End If
    End Function

    Public Function DBToInt(ByVal obj As Object) As Integer
        If IsDBNull(obj) Then
            DBToInt = 0
        Else
            ' CInt rounds to the nearest even integer on halves, so 2.5 gives 2 and 3.5 gives 4;
            ' non-numeric input throws.
            DBToInt = CInt(obj)
        End If
    End Function

    'Version 5.4.2
    ''' <summary>
    ''' Return the String format of a Date object input. If input is null or empty, return empty string.
    ''' </summary>
    ''' <param name="obj">Date input</param>
    ''' <returns>String format</returns>
    Public Function DBDateToString(ByVal obj As Object) As String
        If IsDBNull(obj) Then
            DBDateToString = ""
        Else
            ' The escaped slashes force a literal "/" whatever the culture's date separator is, so
            ' day 5 of month 3 always prints as 05/03 followed by the four-digit year.
            DBDateToString = CDate(obj).ToString("dd\/MM\/yyyy")
        End If
    End Function

    'Version 5.4.2
    ''' <summary>
    ''' Return the Date value of a String input. If the input cannot be converted to Date, return DBNull.Value.
    ''' </summary>
    ''' <param name="str">String input</param>
    ''' <returns>Date object</returns>
    Public Function StringToDBDate(ByVal str As String) As Object
        Try
            ' DateTime.Parse uses the current culture, and Nothing or empty text throws. Any
            ' failure therefore ends as DBNull.Value rather than an exception.
            StringToDBDate = DateTime.Parse(str)
        Catch ex As Exception
            StringToDBDate = DBNull.Value
        End Try
    End Function

    'Version 5.4.2
    ''' <summary>
    ''' Return the Decimal value of a String input. If the input cannot be converted to Decimal, return 0.
    ''' </summary>
    ''' <param name="str">String input</param>
    ''' <returns>Decimal object</returns>
    Public Function StringToDec(ByVal str As String) As Decimal
        Try
            ' NumberStyles.Any accepts currency symbols, thousands separators, parentheses and
            ' exponents, so "1.5E2" gives 150. Math.Round on Decimal rounds halves to even:
            ' "1.005" gives 1.00 and "1.015" gives 1.02.
            StringToDec = Math.Round(Decimal.Parse(str, Globalization.NumberStyles.Any), 2) '200421 Edit enable scientific ('E') types of numbers. Add rounding to 2 decimal places
        Catch ex As Exception
            StringToDec = 0
        End Try
    End Function

    'Version 5.4.2
    ''' <summary>
    ''' Return the Decimal value of a String input. If the input cannot be converted to Decimal, return DBNull.Vale. If the input is empty or contains empty spaces only, return DBNull.Value.
    ''' </summary>
    ''' <param name="str">String input</param>
    ''' <returns>Decimal object</returns>
    Public Function StringDecToDB(ByVal str As String) As Object
        Try
            ' Trim turns Nothing into "", so a Nothing input also maps to DBNull. Unlike
            ' StringToDec, the parsed value is not rounded.
            If Trim(str) = "" Then
                StringDecToDB = DBNull.Value
            Else
                StringDecToDB = Decimal.Parse(str, Globalization.NumberStyles.Any)
            End If
        Catch ex As Exception
            StringDecToDB = DBNull.Value
        End Try
    End Function
#End Region

#Region "Suburb Data"
    ''' <summary>Reads the classifications of one type into a new DataSet, as the table tableName.</summary>
    Private Function LoadClassificationSet(ByVal typeID As TypeOfClassification, ByVal tableName As String) As DataSet
        Dim ds As New DataSet
        ' The enum value is concatenated into the SQL, so the query filters on its numeric TypeID.
        Dim dt As DataTable = gblDBConnector.GetDataTable("Select * from Classifications where TypeID=" & typeID)
        dt.TableName = tableName
        ds.Tables.Add(dt)
        Return ds
    End Function

    Private Sub EnsureSuburbsLoaded()
        ' Lazy cache: the first caller loads every suburb classification, and later callers reuse
        ' that DataSet for the life of the process. GetSuburbList can fill the same field first
        ' with a narrower query, and whichever runs first decides what the cache holds.
        If dsSuburb Is Nothing Then dsSuburb = LoadClassificationSet(TypeOfClassification.SuburbNamesType, "Suburbs")
    End Sub

    Public Function GetSuburbRowByName(ByVal suburb As String) As DataRow
        EnsureSuburbsLoaded()
        ' Forwards to the overload below using the cached "Suburbs" table.
        Return GetSuburbRowByName(suburb, dsSuburb.Tables("Suburbs"))
    End Function

    Public Function GetSuburbRowByName(ByVal suburb As String, ByVal dt As DataTable) As DataRow
        Dim dr As DataRow() = Nothing
        GetSuburbRowByName = Nothing

        ' The name is upper-cased and trimmed before matching, and single quotes are doubled so a
        ' name such as O'CONNOR stays inside the filter's string literal.
        suburb = UCase(Trim(suburb))
        ' The > ' ' tests skip rows whose Text1 or Text2 is null, empty or blank. A name only
        ' counts as a suburb row when both extra columns hold text.
        dr = dt.Select("Name = '" & Replace(suburb, "'", "''") & "' and Text1 > ' ' and Text2 > ' ' ")

        If dr IsNot Nothing Then
            If dr.Length > 0 Then

                If Not IsDBNull(dr(0)("ID")) Then
                    ' Only the first match is returned, and only if it has an ID. Otherwise the
                    ' function returns Nothing.
                    GetSuburbRowByName = dr(0)
                End If
            End If
        End If

    End Function

    Public Function GetSuburbID(ByVal suburb As String, ByVal state As String, ByVal postcode As String) As Integer
        EnsureSuburbsLoaded()
        Return GetSuburbID(suburb, state, postcode, dsSuburb, "Suburbs")
    End Function

    Public Function GetSuburbID(ByVal suburb As String, ByVal state As String, ByVal postcode As String, ByVal ds As DataSet, ByVal tableName As String) As Integer
        ' Returns the existing ID when the name is cached, otherwise adds the suburb to the table
        ' and the database and returns the new ID. The result stays -1 when no ID can be found.
        Dim idx As Integer = -1

        idx = GetSuburbID(suburb, ds, tableName)

        suburb = UCase(Trim(suburb))

        ' A blank name is never inserted; the lookup result (normally -1) is returned as is.
        If suburb = "" Then Return idx

        If idx < 0 Then
            'the suburb is not in the database add it
            Dim dr As DataRow = ds.Tables(tableName).NewRow
            ' The stored name is the upper-cased, trimmed form, matching how the lookups normalise
            ' their input.
            dr("Name") = suburb
            dr("Text1") = UCase(Trim(state))
            dr("Text2") = postcode
            'Change to current Type
            dr("TypeID") = TypeOfClassification.SuburbNamesType
            ds.Tables(tableName).Rows.Add(dr)
            ' SaveSuburb must run before the ID is read, since the row only gets its database ID
            ' through the update.
            SaveSuburb(ds, tableName)
            'With Access the ID column is not returned...
            If gblDBConnector.ConnectionType = "ACCDB" Then
                ' For an ACCDB connection the added row is dropped from the table. The suburb is
                ' refetched by name into the same table, and the lookup is repeated to pick up the
                ' ID the database assigned.
                ds.Tables(tableName).Rows.Remove(dr)
                gblDBConnector.GetDataAdapter(gblDBConnector.GetDbConnection, String.Format("select * from Classifications where Name = '{0}'", Replace(suburb, "'", "''")), Nothing, Nothing, Nothing, tableName).Fill(ds)
                idx = GetSuburbID(suburb, ds, tableName)
            Else
                ' On other connections the ID is read back from the saved row itself; CInt throws
                ' if the update left it empty.
                idx = CInt(dr("ID"))
            End If
        End If

        GetSuburbID = idx
    End Function

    Private Function GetSuburbID(ByVal suburb As String, ByVal ds As DataSet, ByVal tableName As String) As Integer
        Dim dr As DataRow() = Nothing
        Dim idx As Integer = -1
        suburb = UCase(Trim(suburb))

        ' Unlike GetSuburbRowByName, this lookup ignores Text1 and Text2, so a row with a missing
        ' state or postcode still counts as a match.
        dr = ds.Tables(tableName).Select("Name = '" & Replace(suburb, "'", "''") & "'")
        If dr IsNot Nothing Then
            If dr.Length > 0 Then
                If Not IsDBNull(dr(0)("ID")) Then
                    idx = CInt(dr(0)("ID"))
                End If
            End If
        End If
        GetSuburbID = idx
    End Function

    Public Sub SaveSuburb(ByVal ds As DataSet, ByVal tableName As String)
        ' The adapter is built over the whole Classifications table. Update writes the DataSet's
        ' pending added, changed and deleted rows for tableName back to the database.
        gblDBConnector.BuildDataAdapter(gblDBConnector.GetDbConnection, "Select * from Classifications", tableName).Update(ds)
    End Sub
#End Region

#Region "GuidID Data"
    '--------------------GUID----------------------
    Private Sub EnsureReligionsLoaded()
        ' Same lazy caching as the suburbs, for religion classifications in a table named
        ' "Religions".
        If dsReligion Is Nothing Then dsReligion = LoadClassificationSet(TypeOfClassification.ReligionType, "Religions")
    End Sub

    Public Function GetReligionID(ByVal religion As String) As String
        EnsureReligionsLoaded()
        Return GetReligionID(religion, dsReligion, "Religions")
    End Function

    Public Function GetReligionID(ByVal religion As String, ByVal ds As DataSet, ByVal tableName As String) As String
        ' Religions are keyed by their ClassificationsGuid text rather than a numeric ID. An empty
        ' string plays the role that -1 plays for suburbs.
        Dim idx As String = ""

        idx = GetReligonIDFromDataSet(religion, ds, tableName)

        religion = UCase(Trim(religion))

        If religion = "" Then Return idx

        Dim dr As DataRow
        If idx = "" Then
            dr = ds.Tables(tableName).NewRow
            ' The guid is created on the client before saving, so on non-ACCDB connections it can
            ' be read straight back from the row.
            dr("ClassificationsGuid") = System.Guid.NewGuid
            dr("Name") = religion
            'Change to current Type
            dr("TypeID") = TypeOfClassification.ReligionType
            ds.Tables(tableName).Rows.Add(dr)
            SaveReligion(ds, tableName)
            'With Access the ID column is not returned...
            If gblDBConnector.ConnectionType = "ACCDB" Then
                ds.Tables(tableName).Rows.Remove(dr)
                gblDBConnector.GetDataAdapter(gblDBConnector.GetDbConnection, String.Format("select * from Classifications where Name = '{0}'", Replace(religion, "'", "''")), Nothing, Nothing, Nothing, tableName).Fill(ds)
                ' After the refill, this overload is called again, and it now finds the refetched
                ' row and returns its guid.
                idx = GetReligionID(religion, ds, tableName)
            Else
                idx = CStr(dr("ClassificationsGuid"))
            End If
        End If

        GetReligionID = idx
    End Function

    Private Function GetReligonIDFromDataSet(ByVal religion As String, ByVal ds As DataSet, ByVal tableName As String) As String
        Dim dr As DataRow() = Nothing
        Dim idx As String = ""

        religion = UCase(Trim(religion))

        dr = ds.Tables(tableName).Select("Name = '" & Replace(religion, "'", "''") & "'")
        If dr IsNot Nothing Then
            If dr.Length > 0 Then
                ' A matching row whose ClassificationsGuid is null yields "", the same as no
                ' match.
                If Not IsDBNull(dr(0)("ClassificationsGuid")) Then
                    idx = CStr(dr(0)("ClassificationsGuid"))
                End If
            End If
        End If
        GetReligonIDFromDataSet = idx
    End Function

    Public Sub SaveReligion(ByVal ds As DataSet, ByVal tableName As String)
        gblDBConnector.BuildDataAdapter(gblDBConnector.GetDbConnection, "select * from Classifications", tableName).Update(ds)
    End Sub



    Public Function IsUnique(ByVal tableName As String, ByVal fldName As String, ByVal value As String) As Boolean
        Dim dt As New DataTable
        Dim cmd = gblDBConnector.GetCommand()
        ' The field and table names are formatted into the SQL text; only the compared value is
        ' passed as a parameter.
        cmd.CommandText = String.Format("select {0} from {1} where {0} = {2}", fldName, tableName, gblDBConnector.GetParamName(fldName))
        cmd.Parameters.Add(gblDBConnector.GetParameter(fldName, value))
        Using rdr = gblDBConnector.ExecuteQuery(cmd, Nothing)
            dt.Load(rdr)
        End Using
        ' dt is always a new table here, so the result depends only on whether any row holds this
        ' value: none gives True.
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then
            Return True
        End If
        Return False
    End Function
#End Region

#Region "GetSuburbs and Religins"
    Public Function GetSuburbByID(ByVal id As Integer) As DataRow
        EnsureSuburbsLoaded()
        Dim dr As DataRow()
        ' Tables(0) is the cached "Suburbs" table. Zero matches and duplicate IDs both return
        ' Nothing, because exactly one row is required.
        dr = dsSuburb.Tables(0).Select("ID = " & id)
        If dr.Length = 1 Then
            GetSuburbByID = dr(0)
        Else
            GetSuburbByID = Nothing
        End If
    End Function

    Public Function GetSuburbByGuid(ByVal guid As String) As DataRow
        EnsureSuburbsLoaded()
        Dim dr As DataRow()
        dr = dsSuburb.Tables(0).Select(String.Format("ClassificationsGuid = '{0}'", Replace(guid, "'", "''")))
        If dr.Length = 1 Then
            GetSuburbByGuid = dr(0)
        Else
            GetSuburbByGuid = Nothing
        End If
    End Function

    Public Function GetSuburbDetails(ByVal SuburbGuid As String) As DataRow
        Dim dt As DataTable
        Dim retVal As DataRow = Nothing

        ' Reads straight from the database, not the cache, so suburbs added elsewhere are found.
        ' The first matching row wins, and no row gives Nothing.
        dt = gblDBConnector.GetDataTable("Select * from Classifications where ClassificationsGuid = '" & Replace(Trim(SuburbGuid), "'", "''") & "'")
        If dt.Rows.Count > 0 Then
            retVal = dt.Rows(0)
        End If

        Return retVal

    End Function

    Public Function GetSuburbGuid(ByVal SuburbName As String, ByVal SuburbState As String, ByVal SuburbPostCode As String) As String
        Dim retVal As String = ""
        Dim searchGuid As String
        Dim Guid As String

        ' The name is compared upper-cased on both sides, and only rows that have both Text1 and
        ' Text2 filled in count as a match.
        searchGuid = gblDBConnector.GetSQLValue("Select Classifications.ClassificationsGuid From Classifications Where TypeID = " & TypeOfClassification.SuburbNamesType & " and UCase(Name) = '" & Replace(UCase(SuburbName), "'", "''") & "' and Text1 > ' ' and Text2 > ' ' ")


        If Not String.IsNullOrEmpty(searchGuid) Then
            retVal = searchGuid
        Else
            Guid = System.Guid.NewGuid.ToString
            ' When no match exists, a row is inserted with a new guid and the name exactly as
            ' passed, not upper-cased. The insert goes directly to the database and is not added
            ' to the cached suburb set.
            gblDBConnector.ExecuteNonQuery("Insert Into Classifications (ClassificationsGuid, Name, Text1, Text2, TypeID) Values ('" & Guid & "', '" & Replace(SuburbName, "'", "''") & "',  '" & Replace(SuburbState, "'", "''") & "', '" & Replace(SuburbPostCode, "'", "''") & "', " & TypeOfClassification.SuburbNamesType & ")")
            retVal = Guid
        End If

        Return retVal

    End Function

    Public Function GetSuburbList() As AutoCompleteStringCollection
        Dim dt As DataTable
        ' Fills the shared suburb cache only if nothing has loaded it yet. This query also drops
        ' rows with a null Name or Text1, which then affects the lookups that share the cache.
        If dsSuburb Is Nothing Then
            Dim ds As New DataSet
            dt = gblDBConnector.GetDataTable("Select * from Classifications where TypeID = " & TypeOfClassification.SuburbNamesType & " and Name Is Not Null and Text1 Is Not Null")
            dt.TableName = "Suburbs"
            ds.Tables.Add(dt)
            dsSuburb = ds
        End If

        Dim acsc As New AutoCompleteStringCollection

        For Each dr As DataRow In dsSuburb.Tables("Suburbs").Rows
            ' Formatting through "{0}" turns DBNull into "", so rows missing a state or postcode
            ' are left out of the autocomplete list.
            If Not String.IsNullOrEmpty(String.Format("{0}", dr("Text1"))) _
                AndAlso Not String.IsNullOrEmpty(String.Format("{0}", dr("Text2"))) _
            Then
                acsc.Add(dr("Name").ToString)
            End If
        Next

        Return acsc
    End Function


    Public Function GetReligionByGuid(ByVal Guid As String) As DataRow
        EnsureReligionsLoaded()
        Dim dr As DataRow()
        ' Requires exactly one cached religion with this guid, and returns Nothing for none or
        ' several.
        dr = dsReligion.Tables(0).Select("ClassificationsGuid = '" & Replace(Guid, "'", "''") & "'")
        If dr.Length = 1 Then
            GetReligionByGuid = dr(0)
        Else
            GetReligionByGuid = Nothing
        End If
    End Function

    Public Function GetReligionByID(ByVal GuidID As String) As DataRow
        EnsureReligionsLoaded()
        Dim dr As DataRow()
        ' Despite its name, this matches on ClassificationsGuid exactly like GetReligionByGuid.
        dr = dsReligion.Tables(0).Select("ClassificationsGuid = '" & Replace(GuidID, "'", "''") & "'")
        If dr.Length = 1 Then
            GetReligionByID = dr(0)
        Else
            GetReligionByID = Nothing
        End If
    End Function

    Public Function GetReligion(ByVal religion As String) As DataRow
        EnsureReligionsLoaded()
        Dim dr As DataRow()

        religion = UCase(Trim(religion))

        ' Select never returns Nothing, so when no name matches the function ends without
        ' assigning and returns Nothing.
        dr = dsReligion.Tables(0).Select("Name = '" & Replace(religion, "'", "''") & "'")

        If dr IsNot Nothing Then
            If dr.Length > 0 Then
                GetReligion = dr(0)
            End If
        Else
            GetReligion = Nothing
        End If
    End Function

#Disable Warning IDE1006 ' Naming Styles
    Public Function GetReligionList() As DataSet
#Enable Warning IDE1006 ' Naming Styles
        Dim ds As New DataSet
        ' Always queries the database afresh and keeps only religions whose Visible column holds
        ' -1, the value Access uses for true.
        Dim dt As DataTable = gblDBConnector.GetDataTable("Select * from Classifications where TypeID=" & TypeOfClassification.ReligionType & " and Visible = -1 ")
        dt.TableName = "Religions"
        ds.Tables.Add(dt)
        GetReligionList = ds
    End Function

    Public Sub AddReligion(ByVal name As String)
        Dim dr As DataRow
        EnsureReligionsLoaded()
        dr = GetReligion(name)
        If dr Is Nothing Then
            ' A new religion is added only when no cached row has the upper-cased name. The name
            ' is stored as passed, and the row is saved through the shared cached DataSet.
            dr = dsReligion.Tables(0).NewRow
            dr("Name") = name
            'Change to current Type
            dr("TypeID") = TypeOfClassification.ReligionType
            dsReligion.Tables(0).Rows.Add(dr)
            SaveReligion(dsReligion, "Religions")
        End If
    End Sub

#End Region


    Public Function ChildVisible(ByVal childId As Integer)
        'Check if the child is visible
        Return gblDBConnector.GetDataTable("Select * from Children where ID = " & childId & " and Visible=" & gblDBConnector.GetBool(True)).Rows.Count > 0
    End Function

    Public Function ChildActive(ByVal childId As Integer)
        'Check if the child is active
        Return gblDBConnector.GetDataTable("Select * from Children where ID = " & childId & " and Active=" & gblDBConnector.GetBool(True)).Rows.Count > 0
    End Function

    Public Function ChildActiveAndVisible(ByVal childId As Integer)
        'Check if the child is active and visible
        Return ChildVisible(childId) AndAlso ChildActive(childId)
    End Function

    Public Function GetDayOfWeek(ByVal dt As DateTime) As String
        ' Returns culture-independent three-letter English abbreviations.
        Select Case dt.DayOfWeek
            Case DayOfWeek.Friday
                Return "Fri"
            Case DayOfWeek.Monday
                Return "Mon"
            Case DayOfWeek.Saturday
                Return "Sat"
            Case DayOfWeek.Sunday
                Return "Sun"
            Case DayOfWeek.Thursday
                Return "Thu"
            Case DayOfWeek.Tuesday
                Return "Tue"
            Case DayOfWeek.Wednesday
                Return "Wed"
            Case Else
                Return ""
        End Select
    End Function

    Public Function GetDayNumber(ByVal dt As DateTime) As Integer
        ' Numbers Sunday as 1 through Saturday as 7, the same as Weekday with its default Sunday
        ' start.
        Select Case dt.DayOfWeek
            Case DayOfWeek.Sunday
                Return 1
            Case DayOfWeek.Monday
                Return 2
            Case DayOfWeek.Tuesday
                Return 3
            Case DayOfWeek.Wednesday
                Return 4
            Case DayOfWeek.Thursday
                Return 5
            Case DayOfWeek.Friday
                Return 6
            Case DayOfWeek.Saturday
                Return 7
            Case Else
                Return 0
        End Select
    End Function


End Module
