Imports EVNEFEN.clsCentreDetails
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Guid
Imports System.Text
Imports MigraDoc.RtfRendering
Imports VALLANOR.CCS.Entities
Imports KindyManager.Services
Imports KindyManager.Library

''' <summary>
''' Stateless helpers built on shared globals such as gblConnectionString, gblDBConnector,
''' CentreType and the service expiry dates; most database helpers open and close their own
''' connection on each call.
''' </summary>
Module modLibrary
    ''' <summary>
    ''' The doubled quote pairs inside the literal produce real quote marks around the word Download
    ''' in the shown text.
    ''' </summary>
    Public Const KM4VERSION_MSG As String = "New version of Kindy Manager is available on the net. Please click on ""Download"" button to download it now"
    ''' <summary>
    ''' Left-pads with zeros until the text reaches the length, so ZeroFill("42", 5) gives "00042".
    ''' Text already at or past the length comes back unchanged, never truncated.
    ''' </summary>
    Public Function ZeroFill(inValue As String, length As Integer) As String
        While inValue.Length < length
            inValue = "0" & inValue
        End While
        Return inValue
    End Function

    ''' <summary>
    ''' The attribute makes the debugger step over this helper. DBNull fails CStr and lands in the
    ''' Catch, and CStr(Nothing) yields Nothing, which the IsNothing test turns into "", so callers
    ''' always get a non-null string.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function dbNullCheck(inValue As Object) As String
        Try
            dbNullCheck = CStr(inValue)
            If IsNothing(inValue) = True Then
                dbNullCheck = ""
            End If
        Catch ex As Exception
            dbNullCheck = ""
        End Try
    End Function

    ''' <summary>
    ''' DBNull, Nothing and blank or whitespace text all give 0, because Trim of Nothing is an empty
    ''' string. Text that CLng cannot convert also gives 0 through the Catch. Fractions are rounded
    ''' to even, so "2.5" gives 2 and "3.5" gives 4.
    ''' </summary>
    Public Function NumCheck(inValue As Object) As Long
        Try
            If IsDBNull(inValue) = True Then
                NumCheck = 0
                Exit Function
            End If

            If Len(Trim(CStr(inValue))) = 0 Then
                NumCheck = 0
                Exit Function
            End If

            If IsNothing(inValue) = False Then
                NumCheck = CLng(inValue)
            End If

        Catch ex As Exception
            NumCheck = 0
        End Try
    End Function

    ''' <summary>
    ''' DBNull, blank text and unparsable text all give Guid.Empty. A Guid or any object whose
    ''' ToString is in a Guid format is parsed, and a failed TryParse leaves rtnVal as Guid.Empty.
    ''' </summary>
    Public Function GuidCheck(inValue As Object) As Guid
        Dim rtnVal As Guid = Guid.Empty
        Try
            If IsDBNull(inValue) = True Then
                Return Guid.Empty
            End If

            If Len(Trim(CStr(inValue))) = 0 Then
                Return Guid.Empty
            End If

            If IsNothing(inValue) = False Then
                Guid.TryParse(inValue.ToString(), rtnVal)
            End If

        Catch ex As Exception

        End Try
        Return rtnVal
    End Function

    ''' <summary>
    ''' DBNull exits early with 0. CDec(Nothing) is already 0, and any value CDec rejects also
    ''' returns 0 through the Catch, so callers can add the result without further checks.
    ''' </summary>
    Public Function DecCheck(inValue As Object) As Decimal
        Try
            If IsDBNull(inValue) = True Then
                DecCheck = 0
                Exit Function
            End If

            DecCheck = CDec(inValue)
            If IsNothing(inValue) = True Then
                DecCheck = 0
            End If
        Catch ex As Exception
            DecCheck = 0
        End Try
    End Function

    ''' <summary>
    ''' Builds a Jet date literal in month-first order, such as #MM/dd/yyyy#. DBNull becomes
    ''' Date.MinValue, giving the year-0001 date. The slashes in this format follow the current
    ''' culture's date separator, unlike the escaped \/ used later in the module.
    ''' </summary>
    Public Function SqlDate(InValue As Object) As String
        If IsDBNull(InValue) = True Then
            InValue = Date.MinValue
        End If
        SqlDate = "#" & Format(InValue, "MM/dd/yyyy") & "#"
    End Function

    ''' <summary>
    ''' Text is read day-first under en-AU, so "03/04/…" is the third of April. DBNull and
    ''' unparsable text both return Nothing, which for a Date is Date.MinValue.
    ''' </summary>
    Public Function DateFromStr(inValue As Object) As Date
        Try
            If IsDBNull(inValue) = True Then
                DateFromStr = Nothing
            Else
                DateFromStr = Date.Parse(CStr(inValue), New CultureInfo("en-AU"))
            End If
        Catch ex As Exception
            DateFromStr = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Converts the value to a Date, writes it in en-AU form and reads it back through CDate.
    ''' DBNull, Nothing or text that is not a date fails the cast and returns Date.MinValue.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function DateCheck(inValue As Object) As Date
        Try
            DateCheck = CDate(CDate(inValue).ToString(New CultureInfo("en-AU")))

            ' 30 December 1899 is the zero of the OLE Automation date scale, so a value that only
            ' carries that zero is treated as no date.
            If DateCheck = #12/30/1899# Then
                DateCheck = Nothing
            End If
        Catch ex As Exception
            DateCheck = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Turns a value into a quoted SQL date literal, or into the bare word null. Callers splice the
    ''' result straight into statement text, so the quotes are already included.
    ''' </summary>
    Public Function DateCheckDB(inValue As Object, Optional minDate As Boolean = False, Optional Time As Boolean = False) As String
        Try
            ' The minDate switch swaps null for a midnight time literal when the column must not
            ' be empty.
            If IsDBNull(inValue) = True OrElse inValue = Date.MinValue Then
                If minDate Then
                    Return "'12:00:00 AM'"
                End If
                Return "null"
            Else
                ' The \/ escapes force a literal slash whatever the culture's separator. With Time
                ' set, seconds are always written as :00, so 14:07:45 becomes '…14:07:00'.
                If Not Time Then
                    Return "'" & CDate(inValue).ToString("yyyy\/MM\/dd") & "'"
                ElseIf Time Then
                    Return "'" & CDate(inValue).ToString("yyyy\/MM\/dd HH:mm") & ":00'"
                End If
            End If
        Catch ex As Exception
        End Try
        ' Reached when the conversion throws, for example on non-date text, so bad input also
        ' yields null.
        Return "null"
    End Function

    ''' <summary>
    ''' Relies on DateCheck returning Date.MinValue for missing or zero dates, which shows here as
    ''' "". Any other date is written day-first with literal slashes.
    ''' </summary>
    Public Function DateCheckToStr(inValue As Object) As String
        Dim dt As Date = DateCheck(inValue)
        If dt = Nothing Then Return ""
        Return dt.ToString("dd\/MM\/yyyy")
    End Function

    ''' <summary>
    ''' Same conversion as DateCheck, but a missing, zero or unconvertible date becomes
    ''' Date.MaxValue. A missing end date therefore compares as later than any real date.
    ''' </summary>
    Public Function DateCheckMax(inValue As Object) As Date
        Try
            DateCheckMax = CDate(CDate(inValue).ToString(New CultureInfo("en-AU")))
            If DateCheckMax = #12/30/1899# Then
                DateCheckMax = Date.MaxValue
            End If
        Catch ex As Exception
            DateCheckMax = Date.MaxValue
        End Try
    End Function

    Public Function lvProgressText(lv As ListView, lvText As String) As Boolean
        lv.Items.Add(lvText)
    End Function

    ''' <summary>
    ''' Returns whatever CBool gives. When CBool gives False, the CLng test can only assign False
    ''' again, and anything CBool cannot convert (DBNull, non-boolean text) returns False through
    ''' the Catch.
    ''' </summary>
    Public Function BoolCheck(inValue As Object) As Boolean
        Try
            BoolCheck = CBool(inValue)
            If BoolCheck = True Then
                BoolCheck = True
                Exit Function
            End If

            If CLng(inValue) > 0 Then
                BoolCheck = False
            End If
        Catch ex As Exception
            BoolCheck = False
        End Try

    End Function

    ''' <summary>
    ''' Accepts "True"/"False" text and numbers, where non-zero is True. Anything CBool rejects
    ''' becomes False.
    ''' </summary>
    Public Function BoolCheckStr(inValue As Object) As Boolean
        Try
            BoolCheckStr = CBool(inValue)

        Catch ex As Exception
            BoolCheckStr = False
        End Try
    End Function

    ''' <summary>
    ''' Wraps the time in # delimiters as a Jet literal. ToLongTimeString follows the current
    ''' culture's long time pattern.
    ''' </summary>
    Public Function SqlTime(inValue As Date) As String
        SqlTime = "#" & inValue.ToLongTimeString & "#"
    End Function

    ''' <summary>
    ''' Value is inserted verbatim, so callers pass an already-formatted literal, such as one from
    ''' DateCheckDB or a quoted string. The statement updates every row the WhereClause matches.
    ''' </summary>
    Public Sub SetData(FieldName As String, TableName As String, WhereClause As String, Value As String)
        Dim SQL As String

        SQL = "update " & TableName & " set " & FieldName & " = " & Value & " where " & WhereClause

        Dim cmd As New OleDbCommand
        cmd.Connection = New OleDbConnection(gblConnectionString)
        cmd.Connection.Open()
        cmd.CommandType = CommandType.Text
        cmd.CommandText = SQL
        cmd.ExecuteNonQuery()
        cmd.Connection.Dispose()
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the first row's value as text, or "" when no row matches. The field is aliased to
    ''' Field1, so FieldName can be an expression. A DBNull value also gives "" through ToString.
    ''' </summary>
    Public Function GetData(FieldName As String, TableName As String, Optional WhereClause As String = "") As String
        Dim SQL As String
        Dim rtnStr As String

        rtnStr = ""
        SQL = "Select " & FieldName & " as Field1 from " & TableName & IIf(Trim(WhereClause) <> "", " Where " & WhereClause, "")

        Dim db As IDbConnection
        Dim rst As OleDbDataReader
        db = gblDBConnector.GetDbConnection
        db.Open()
        rst = gblDBConnector.GetDataReader(SQL, db)
        If rst.Read Then
            rtnStr = rst("Field1").ToString
        End If
        rst.Close()
        db.Close()
        db.Dispose()
        GetData = rtnStr
    End Function

    ''' <summary>
    ''' With several comma-separated names, the alias attaches only to the last one.
    ''' </summary>
    Public Function Create_Reader_RecordSet(FieldNames As String, TableName As String, Optional WhereClause As String = "") As OleDbDataReader

        Dim SQL As String

        SQL = "Select " & FieldNames & " as Field1 from " & TableName & IIf(Trim(WhereClause) <> "", " Where " & WhereClause, "")

        Dim cmd As New OleDbCommand
        cmd.Connection = New OleDbConnection(gblConnectionString)
        cmd.Connection.Open()
        cmd.CommandType = CommandType.Text
        cmd.CommandText = SQL
        ' CloseConnection ties the connection's life to the reader. The caller must close the
        ' returned reader, and that also closes the connection opened here.
        Create_Reader_RecordSet = cmd.ExecuteReader(CommandBehavior.CloseConnection)
        cmd.Dispose()
    End Function

    ''' <summary>
    ''' Hours are truncated to whole numbers and padded to at least three digits, then followed by
    ''' the minute component. A span of 1 day 2 h 5 min has TotalHours ≈ 26.08, giving "026:05".
    ''' </summary>
    Public Function ReturnHourAsString(inHours As TimeSpan) As String
        ReturnHourAsString = String.Format("{0:000}", CInt(Math.Truncate(inHours.TotalHours))) & ":" & String.Format("{0:00}", inHours.Minutes)
    End Function

    ''' <summary>
    ''' Formats decimal hours as "hhh:mm". For example, 3.75 goes through CInt to 4, which is more
    ''' than 3.75, so it drops to 3; the minutes are 0.75×60 = 45, giving "003:45".
    ''' </summary>
    Public Function ReturnHourAsString(inHours As Decimal) As String
        Dim rtnVal As String
        Dim dummy As String

        If inHours = 0 Then
            rtnVal = "000:00"
        Else
            Dim intHrs As Integer
            ' CInt rounds half to even, so the adjustment below brings the result back down to the
            ' whole-hour floor for positive values.
            intHrs = CInt(inHours)
            If intHrs > inHours Then
                intHrs -= 1
            End If
            dummy = CStr(intHrs)
            ' Mid takes as many zeros as the hour text is short of three digits, so 7 becomes
            ' "007".
            dummy = Mid("000", 1, 3 - Len(dummy)) & intHrs

            Dim dMins As String
            dMins = CInt((inHours - intHrs) * 60)
            ' Rounding can produce 60 minutes. For 1.999, the minutes are CInt(59.94) = 60, so
            ' they roll into the hour and the result is "002:00".
            If dMins = "60" Then
                intHrs += 1
                dMins = "0"
                dummy = CStr(intHrs)
                dummy = Mid("000", 1, 3 - Len(dummy)) & intHrs
            End If
            dMins = Mid("00", 1, 2 - Len(dMins)) & dMins

            rtnVal = dummy & ":" & dMins
        End If
        Return rtnVal
    End Function

    ''' <summary>
    ''' Drops the leading zeros of the hour part while keeping one zero before the colon. "000:45"
    ''' becomes "0:45", and "-002:30" becomes "-2:30". Every "-" is removed before the leading sign
    ''' is restored.
    ''' </summary>
    Public Function TrimHourString(inString As String) As String
        Dim IsMinus As Boolean = False
        If Trim(inString).StartsWith("-") Then
            IsMinus = True
            inString = Trim(inString).Replace("-", "")
        End If
        TrimHourString = Trim(inString).TrimStart("0")
        If TrimHourString.StartsWith(":") Then
            TrimHourString = "0" & TrimHourString
        End If
        If IsMinus Then
            TrimHourString = "-" & TrimHourString
        End If
    End Function

    ''' <summary>
    ''' Inverse of ReturnHourAsString for the "hhh:mm" layout. It reads three hour characters and
    ''' the two minute characters from position 5, so "002:30" gives 2 + 30/60 = 2.5. Text shorter
    ''' than five characters gives 0.
    ''' </summary>
    Public Function ReturnStringAsHours(inString As String) As Decimal
        If Len(inString) < 5 Then
            ReturnStringAsHours = 0
            Exit Function
        End If
        Dim inMins As Decimal
        inMins = CDec(Mid(inString, 5, 2))
        ReturnStringAsHours = CDec(Mid(inString, 1, 3)) + inMins / 60
    End Function

    ''' <summary>
    ''' Accepts the key codes for the top-row and keypad digits plus Back and Delete. Any other code
    ''' is zeroed through ByRef so the caller can suppress the keystroke, with a beep and a False
    ''' result.
    ''' </summary>
    Public Function IntKeyPress(ByRef KeyAscii As Integer) As Boolean
        IntKeyPress = True
        Select Case KeyAscii
            Case Keys.D0 To Keys.D9, Keys.NumPad0 To Keys.NumPad9, Keys.Back, Keys.Delete:
            Case Else
                KeyAscii = 0
                Beep()
                IntKeyPress = False
        End Select
    End Function

    ''' <summary>
    ''' SUM over no rows is DBNull, in which case the Decimal return keeps its default of 0.
    ''' </summary>
    Public Function CalcBond(childGuid As Guid) As Decimal
        Dim result As Object = gblDBConnector.GetSQLValue("select sum(Payments) from Bonds where childGuid = '" & childGuid.ToString & "'")
        If Not IsDBNull(result) Then
            CalcBond = CDec(result)
        End If
    End Function

    ''' <summary>
    ''' Balance for one child's AccountTransactions between two dates, both inclusive: generated
    ''' fees plus payment rows as stored, minus benefit entries, plus excursion costs on generated
    ''' fees. Each term is a separate scalar query on one open connection.
    ''' </summary>
    Public Function Calc_OB_UsingGuid(ChildGuid As String, Startdate As Date, EndDate As Date) As Decimal
        Dim cb As New OleDbConnection(gblConnectionString)
        Dim cm As New OleDbCommand
        Dim stSql As String
        Dim stSqlFee As String, stSqlPayments As String, stSqlBenefits As String, _
            stSqlExcursions As String, stSqlThirdParty As String
        Dim dtStartDate As Date = Nothing
        ' With no start date, dtStartDate stays Date.MinValue, so the lower bound ">= 0001/01/01"
        ' admits every earlier row.
        If Startdate <> Nothing Then
            dtStartDate = Startdate
            Dim str As String = String.Format(" and TransDate < #{0}#", dtStartDate.ToString("yyyy/MM/dd"))
        End If

        Dim dtEndDate As Date = Nothing
        If EndDate <> Nothing Then
            dtEndDate = EndDate
            Dim str As String = String.Format(" and TransDate < #{0}#", dtEndDate.ToString("yyyy/MM/dd"))
        End If

        ' CInt(True) is -1 in VB, which is the value Access stores for a Yes field, so this
        ' matches fees flagged as generated.
        stSqlFee = " SELECT Sum(AccountTransactions.Amount) AS SumOfAmount " & _
             " FROM AccountTransactions " & _
             " Where  AccountTransactions.EntryType = " & EntryTypes.Fee & " and AccountTransactions.FeeGenerated = " & CInt(True) & " and ChildGuid = ? and AccountTransactions.TransDate <= #" & dtEndDate.ToString("yyyy/MM/dd") & "# and AccountTransactions.TransDate >= #" & dtStartDate.ToString("yyyy/MM/dd") & "#"

        stSqlPayments = " SELECT Sum(AccountTransactions.Amount) AS SumOfAmount " & _
             " FROM AccountTransactions " & _
             " Where  (  AccountTransactions.EntryType = " & EntryTypes.PaymentFromParent & " Or AccountTransactions.EntryType = " & EntryTypes.PaymentAllocation & ") and ChildGuid = ?" & _
             " and AccountTransactions.TransDate <= #" & dtEndDate.ToString("yyyy/MM/dd") & "# and AccountTransactions.TransDate >= #" & dtStartDate.ToString("yyyy/MM/dd") & "#"

        stSqlBenefits = " SELECT Sum(AccountTransactions.Amount) AS SumOfAmount " & _
             " FROM AccountTransactions " & _
             " Where  (  AccountTransactions.EntryType = " & EntryTypes.Fund & " Or AccountTransactions.EntryType = " & EntryTypes.FundCareSupport & " Or AccountTransactions.EntryType = " & EntryTypes.CCR & " Or AccountTransactions.EntryType = " & EntryTypes.FinanceComponentReduction & " Or AccountTransactions.EntryType = " & EntryTypes.FinanceAdditionalComponentReduction & " Or AccountTransactions.EntryType = " & EntryTypes.CCBAmountPaidToCentre & " Or AccountTransactions.EntryType = " & EntryTypes.AbsenceDueToBCM & ") and ChildGuid = ?" & _
             " and AccountTransactions.TransDate <= #" & dtEndDate.ToString("yyyy/MM/dd") & "# and AccountTransactions.TransDate >= #" & dtStartDate.ToString("yyyy/MM/dd") & "#"

        stSqlExcursions = " SELECT Sum(AccountTransactions.ExcursionCost) AS SumOfExcursions " & _
            " FROM AccountTransactions " & _
            " Where   AccountTransactions.EntryType = " & EntryTypes.Fee & " and ChildGuid = ? and AccountTransactions.FeeGenerated = " & CInt(True) & _
            " and AccountTransactions.TransDate <= #" & dtEndDate.ToString("yyyy/MM/dd") & "# and AccountTransactions.TransDate >= #" & dtStartDate.ToString("yyyy/MM/dd") & "#"

        stSql = String.Format(" select CCMSOB from children where ChildGuid = {0}", "'" & ChildGuid & "'")
        Dim objvalue As Object
        Dim intvalue As Decimal
        Try
            cm.Connection = cb
            ' Each of the four queries has exactly one ? placeholder, so this single positional
            ' parameter serves every CommandText assigned below. An empty string stands in for
            ' Nothing.
            cm.Parameters.AddWithValue("@ChildGuid", If(ChildGuid, ""))

            cm.CommandText = stSqlFee
            cb.Open()

            ' The first non-null sum sets the result. Later terms adjust it, and a DBNull term is
            ' simply skipped, leaving the running total unchanged.
            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                Calc_OB_UsingGuid = CDec(objvalue)
            End If

            cm.CommandText = stSqlPayments
            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                Calc_OB_UsingGuid += objvalue
            End If

            cm.CommandText = stSqlBenefits
            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                Calc_OB_UsingGuid -= objvalue
            End If

            cm.CommandText = stSqlExcursions
            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                Calc_OB_UsingGuid += DecCheck(objvalue)
            End If
        Catch ex As Exception
            ' The error is shown but not rethrown, so the caller receives whatever total had built
            ' up before the failure.
            MsgBox("You Failed - Calculating the OB")
        Finally
            cb.Close()
            cb.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same balance as Calc_OB_UsingGuid, but over the Transactions table, keyed by the numeric
    ''' ChildID embedded in the text. PaymentReversal counts with payments and ThirdPartyPayment
    ''' with benefits. No excursion term is added here.
    ''' </summary>
    Public Function Calc_OB(ChildID As Long, Startdate As Date, EndDate As Date) As Decimal
        Dim cb As New OleDbConnection(gblConnectionString)
        Dim cm As New OleDbCommand
        Dim stSql As String
        Dim stSqlFee As String, stSqlPayments As String, stSqlBenefits As String, _
            stSqlExcursions As String, stSqlThirdParty As String
        Dim dtStartDate As Date = Nothing
        If Startdate <> Nothing Then
            dtStartDate = Startdate
            Dim str As String = String.Format(" and TransDate < #{0}#", dtStartDate.ToString("yyyy/MM/dd"))
        End If

        Dim dtEndDate As Date = Nothing
        If EndDate <> Nothing Then
            dtEndDate = EndDate
            Dim str As String = String.Format(" and TransDate < #{0}#", dtEndDate.ToString("yyyy/MM/dd"))
        End If

        stSqlFee = " SELECT Sum(Transactions.Amount) AS SumOfAmount " & _
             " FROM Transactions " & _
             " Where  Transactions.EntryType = " & EntryTypes.Fee & " and Transactions.FeeGenerated = " & CInt(True) & " and ChildID = " & ChildID & " and Transactions.TransDate <= #" & dtEndDate.ToString("yyyy/MM/dd") & "# and Transactions.TransDate >= #" & dtStartDate.ToString("yyyy/MM/dd") & "#"

        stSqlPayments = " SELECT Sum(Transactions.Amount) AS SumOfAmount " & _
             " FROM Transactions " & _
             " Where  (  Transactions.EntryType = " & EntryTypes.PaymentFromParent & " Or Transactions.EntryType = " & EntryTypes.PaymentAllocation & " Or Transactions.EntryType = " & EntryTypes.PaymentReversal & ") and ChildID = " & ChildID & _
             " and Transactions.TransDate <= #" & dtEndDate.ToString("yyyy/MM/dd") & "# and Transactions.TransDate >= #" & dtStartDate.ToString("yyyy/MM/dd") & "#"

        stSqlBenefits = " SELECT Sum(Transactions.Amount) AS SumOfAmount " & _
             " FROM Transactions " & _
             " Where  (  Transactions.EntryType = " & EntryTypes.Fund & " Or Transactions.EntryType = " & EntryTypes.FundCareSupport & " Or Transactions.EntryType = " & EntryTypes.CCR & " Or Transactions.EntryType = " & EntryTypes.FinanceComponentReduction & " Or Transactions.EntryType = " & EntryTypes.FinanceAdditionalComponentReduction & " Or Transactions.EntryType = " & EntryTypes.CCBAmountPaidToCentre & " Or Transactions.EntryType = " & EntryTypes.AbsenceDueToBCM & " or Transactions.EntryType = " & EntryTypes.ThirdPartyPayment & ") and ChildID = " & ChildID & _
             " and Transactions.TransDate <= #" & dtEndDate.ToString("yyyy/MM/dd") & "# and Transactions.TransDate >= #" & dtStartDate.ToString("yyyy/MM/dd") & "#"

        stSqlExcursions = " SELECT Sum(Transactions.ExcursionCost) AS SumOfExcursions " & _
            " FROM Transactions " & _
            " Where   Transactions.EntryType = " & EntryTypes.Fee & " and ChildID = " & ChildID & " and Transactions.FeeGenerated = " & CInt(True) & _
            " and Transactions.TransDate <= #" & dtEndDate.ToString("yyyy/MM/dd") & "# and Transactions.TransDate >= #" & dtStartDate.ToString("yyyy/MM/dd") & "#"

        stSql = String.Format(" select CCMSOB from children where id = {0}", ChildID)
        Dim objvalue As Object
        Dim intvalue As Decimal
        Try
            cm.Connection = cb

            cm.CommandText = stSqlFee
            cb.Open()

            ' The three sums run in order on the one connection. The result is fees, plus the
            ' payments sum, minus the benefits sum, with each DBNull sum skipped.
            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                Calc_OB = CDec(objvalue)
            End If

            cm.CommandText = stSqlPayments
            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                Calc_OB += objvalue
            End If

            cm.CommandText = stSqlBenefits
            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                Calc_OB -= objvalue
            End If
        Catch ex As Exception
            ' Failures are reported and swallowed, returning a partial total.
            MsgBox("You Failed - Calculating the OB")
        Finally
            cb.Close()
            cb.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Owing balance up to and including EndDate. Fee rows contribute their full charge, and
    ''' payment and benefit rows then reduce it; there is no start date, so all history counts.
    ''' </summary>
    Public Function Calc_OB_CCS(ChildGuid As Guid, EndDate As Date) As Decimal
        Dim cb As New OleDbConnection(gblConnectionString)
        Dim cm As New OleDbCommand
        Dim stSql As String
        Dim stSqlFee As String, stSqlPayments As String, stSqlBenefits As String
        Dim dtStartDate As Date = Nothing

        Dim dtEndDate As Date = Nothing
        If EndDate <> Nothing Then
            ' Adding a day makes the bound exclusive while still covering the whole end day,
            ' including rows with a time part. An end on the 30th therefore becomes "< the 1st" of
            ' the next month.
            dtEndDate = DateAdd(DateInterval.Day, 1, EndDate)
            Dim str As String = String.Format(" and TransDate < #{0}#", dtEndDate.ToString("yyyy/MM/dd"))
        End If

        ' Each fee row contributes Amount plus additional fee plus excursion cost minus the
        ' third-party share. The IIf calls treat a null column as 0, so one null does not void the
        ' row.
        stSqlFee = " SELECT Sum(AccountTransactions.Amount + IIf(AccountTransactions.AdditionalFeeAmount is null, 0, AccountTransactions.AdditionalFeeAmount) + IIf(AccountTransactions.ExcursionCost is null, 0, AccountTransactions.ExcursionCost) - IIf(AccountTransactions.ThirdPartyAmount is null, 0, AccountTransactions.ThirdPartyAmount)) AS SumOfAmount " & _
             " FROM AccountTransactions " & _
             " Where  AccountTransactions.EntryType = " & EntryTypes.Fee & " and AccountTransactions.FeeGenerated = " & CInt(True) & " and ChildGuid = '" & ChildGuid.ToString & "'" & " and AccountTransactions.TransDate < #" & dtEndDate.ToString("yyyy/MM/dd") & "#"

        ' Every matching row's Amount is negated unless its EntryType equals PaymentRefund, so
        ' payments lower the balance when this sum is added below.
        stSqlPayments = " SELECT Sum(IIf(AccountTransactions.EntryType = " & EntryTypes.PaymentRefund & ", AccountTransactions.Amount, -AccountTransactions.Amount)) AS SumOfAmount " & _
             " FROM AccountTransactions " & _
             " Where  (  AccountTransactions.EntryType = " & EntryTypes.PaymentFromParent & " Or AccountTransactions.EntryType = " & EntryTypes.PaymentAllocation & " Or AccountTransactions.EntryType = " & EntryTypes.PaymentReversal & ") and ChildGuid = '" & ChildGuid.ToString & "'" & _
             " and AccountTransactions.TransDate < #" & dtEndDate.ToString("yyyy/MM/dd") & "#"

        ' Benefit entries, including third-party payments, are subtracted from the balance.
        stSqlBenefits = " SELECT Sum(AccountTransactions.Amount) AS SumOfAmount " & _
             " FROM AccountTransactions " & _
             " Where  (  AccountTransactions.EntryType = " & EntryTypes.Fund & " Or AccountTransactions.EntryType = " & EntryTypes.FundCareSupport & " Or AccountTransactions.EntryType = " & EntryTypes.CCR & " Or AccountTransactions.EntryType = " & EntryTypes.FinanceComponentReduction & " Or AccountTransactions.EntryType = " & EntryTypes.FinanceAdditionalComponentReduction & " Or AccountTransactions.EntryType = " & EntryTypes.CCBAmountPaidToCentre & " Or AccountTransactions.EntryType = " & EntryTypes.AbsenceDueToBCM & " or AccountTransactions.EntryType = " & EntryTypes.ThirdPartyPayment & ") and ChildGuid = '" & ChildGuid.ToString & "'" & _
             " and AccountTransactions.TransDate < #" & dtEndDate.ToString("yyyy/MM/dd") & "#"

        Dim objvalue As Object
        Dim intvalue As Decimal
        Try
            cm.Connection = cb

            cm.CommandText = stSqlFee
            cb.Open()

            ' The result is the fees sum, plus the signed payments sum, minus the benefits sum. A
            ' missing sum is skipped.
            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                Calc_OB_CCS = CDec(objvalue)
            End If

            cm.CommandText = stSqlPayments
            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                Calc_OB_CCS += objvalue
            End If

            cm.CommandText = stSqlBenefits
            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                Calc_OB_CCS -= objvalue
            End If
        Catch ex As Exception
            MsgBox("You Failed - Calculating the OB")
        Finally
            cb.Close()
            cb.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Third-party share of generated fees up to and including EndDate, less entries of type
    ''' PaymentToStaffStore. It uses the same day-after exclusive bound as Calc_OB_CCS.
    ''' </summary>
    Public Function Calc_OB_ThirdParty(ChildGuid As Guid, EndDate As Date) As Decimal
        Dim cb As New OleDbConnection(gblConnectionString)
        Dim cm As New OleDbCommand
        Dim stSql As String
        Dim stSqlFee As String, stSqlPayments As String, stSqlBenefits As String, _
            stSqlExcursions As String, stSqlThirdParty As String
        Dim dtStartDate As Date = Nothing

        Dim dtEndDate As Date = Nothing
        If EndDate <> Nothing Then
            dtEndDate = DateAdd(DateInterval.Day, 1, EndDate)
            Dim str As String = String.Format(" and TransDate < #{0}#", dtEndDate.ToString("yyyy/MM/dd"))
        End If

        ' Only the ThirdPartyAmount column of generated fee rows counts here, not the fee Amount.
        stSqlFee = " SELECT Sum(AccountTransactions.ThirdPartyAmount)  AS SumOfAmount " & _
             " FROM AccountTransactions " & _
             " Where  AccountTransactions.EntryType = " & EntryTypes.Fee & " and AccountTransactions.FeeGenerated = " & CInt(True) & " and ChildGuid = '" & ChildGuid.ToString & "' and AccountTransactions.TransDate < #" & dtEndDate.ToString("yyyy/MM/dd") & "#"

        stSqlPayments = " SELECT Sum(AccountTransactions.Amount) AS SumOfAmount " & _
             " FROM AccountTransactions " & _
             " Where  AccountTransactions.EntryType = " & EntryTypes.PaymentToStaffStore & " and ChildGuid = '" & ChildGuid.ToString & "'" & _
             " and AccountTransactions.TransDate < #" & dtEndDate.ToString("yyyy/MM/dd") & "#"

        Dim objvalue As Object
        Dim intvalue As Decimal
        Try
            cm.Connection = cb

            cm.CommandText = stSqlFee
            cb.Open()

            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                Calc_OB_ThirdParty = CDec(objvalue)
            End If

            cm.CommandText = stSqlPayments
            objvalue = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                ' A DBNull payments sum leaves the fee share as the result.
                Calc_OB_ThirdParty -= objvalue
            End If
        Catch ex As Exception
            MsgBox("You Failed - Calculating the OB for Third Party")
        Finally
            cb.Close()
            cb.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' What the third party owes for the child up to the end date, counted as
    ''' Calc_OB_ThirdParty counts a child's (its share of generated session fees less its payments),
    ''' but of this third party only.
    ''' </summary>
    Public Function ThirdPartyOwing(childGuid As String, thirdPartyGuid As String, endDate As Date) As Decimal
        ' A single query nets both sides: payment rows add -Amount and generated fee rows add
        ' ThirdPartyAmount. The Using block disposes both the command and the connection even if
        ' the query throws.
        Using cn As New OleDbConnection(gblConnectionString),
              cmd As New OleDbCommand("Select Sum(IIf(EntryType = ?, -Amount, ThirdPartyAmount)) From AccountTransactions " &
                                      "Where ChildGuid = ? And ThirdPartyGuid = ? And TransDate < ? And (EntryType = ? Or (EntryType = ? And FeeGenerated = True))", cn)
            ' OleDb binds ? placeholders by position, not by name. The adds must therefore follow
            ' placeholder order: the IIf payment type, child, third party, date bound, then the
            ' payment and fee types in the WHERE clause.
            cmd.Parameters.AddWithValue("@PaymentType", CInt(EntryTypes.ThirdPartyPayment))
            cmd.Parameters.AddWithValue("@ChildGuid", childGuid)
            cmd.Parameters.AddWithValue("@ThirdPartyGuid", thirdPartyGuid)
            ' The date is typed explicitly and set to the day after endDate with its time dropped,
            ' so "< ?" covers all of the end day.
            cmd.Parameters.Add("@TransDate", OleDbType.Date).Value = endDate.Date.AddDays(1)
            cmd.Parameters.AddWithValue("@Payment", CInt(EntryTypes.ThirdPartyPayment))
            cmd.Parameters.AddWithValue("@Fee", CInt(EntryTypes.Fee))
            cn.Open()
            ' With no matching rows the sum is DBNull, which DecCheck turns into 0.
            Return DecCheck(cmd.ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' Totals the EziPayment rows marked 'UPLOADED' for the child, or 0 when none exist. Unlike the
    ''' Calc_OB functions, errors are shown and then rethrown to the caller.
    ''' </summary>
    Public Function CalcEziUploaded(ChildID As Long) As Decimal
        CalcEziUploaded = 0
        Dim cb As New OleDbConnection(gblConnectionString)
        Dim cm As New OleDbCommand
        Dim stSql As String = String.Format("select sum(EziPaymentAmount) from EziPayment where ChildID = {0} and (EziKMStatus = 'UPLOADED' )  ", ChildID)

        Try
            cm.Connection = cb
            cm.CommandText = stSql
            cb.Open()

            Dim objvalue As Object = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                CalcEziUploaded = CDec(objvalue)
            End If
        Catch ex As Exception
            MsgBox("Failed - Calculating the OB")
            Throw
        Finally
            cb.Close()
            cb.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Same total as CalcEziUploaded, but over EziDebitPayments keyed by ChildGuid through a
    ''' positional parameter. Nothing becomes an empty string.
    ''' </summary>
    Public Function CalcEziDebitUploaded(ChildGuid As String) As Decimal
        CalcEziDebitUploaded = 0
        Dim cb As New OleDbConnection(gblConnectionString)
        Dim cm As New OleDbCommand
        Dim stSql As String = "select sum(EziPaymentAmount) from EziDebitPayments where ChildGuid = ? and (EziKMStatus = 'UPLOADED' )  "

        Try
            cm.Connection = cb
            cm.Parameters.AddWithValue("@ChildGuid", If(ChildGuid, ""))
            cm.CommandText = stSql
            cb.Open()

            Dim objvalue As Object = cm.ExecuteScalar
            If Not IsDBNull(objvalue) Then
                CalcEziDebitUploaded = CDec(objvalue)
            End If
        Catch ex As Exception
            MsgBox("Failed - Calculating the OB")
            Throw
        Finally
            cb.Close()
            cb.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Sums due minus paid and refunded across weekly CCBSummary rows, from CCMSStartWeek up to
    ''' uptoWeekNo. YearWeek is compared as text, so both bounds are inclusive string comparisons.
    ''' </summary>
    Public Function Calc_OB_FromSummary(ChildID As Long, uptoWeekNo As String) As Decimal
        Calc_OB_FromSummary = 0
        Dim cb As New OleDbConnection(gblConnectionString)
        Dim cm As New OleDbCommand
        Dim dr As IDataReader
        Dim stSql As String, stSqlSingle As String
        ' Any non-empty ProgramConverted sorts above "", so this picks the BSC/ASC column set;
        ' otherwise it picks the Before/After columns.
        If dbNullCheck(ProgramConverted) > "" Then
            stSql = String.Format("select AmountDue, AmountDueBSC, AmountDueASC, AmountDueVAC, AmountPaid, RefundGiven from CCBSummary where ChildID = {0} and YearWeek >= '{1}'", ChildID, CCMSStartWeek)
        Else
            stSql = String.Format("select AmountDue, AmountDueBefore, AmountDueAfter, AmountDueVAC, AmountPaid, RefundGiven from CCBSummary where ChildID = {0} and YearWeek >= '{1}'", ChildID, CCMSStartWeek)
        End If
        ' A blank uptoWeekNo leaves the range open-ended. Only then is no parameter added, so the
        ' parameter count always matches the ? count.
        If Trim(uptoWeekNo) <> "" Then
            stSql &= " and YearWeek <= ?"
            cm.Parameters.AddWithValue("@uptoWeekNo", uptoWeekNo)
        End If
        stSqlSingle = String.Format(" select CCMSOB from children where id = {0}", ChildID)

        Try

            cm.Connection = cb
            cm.CommandText = stSql
            cb.Open()

            dr = cm.ExecuteReader
            Dim AmountDue As Decimal = 0
            Dim AmountPaid As Decimal = 0
            Dim RefundGiven As Decimal = 0

            ' Per row: AmountDue + the two session columns + the vacation column − AmountPaid −
            ' RefundGiven. DecCheck makes null columns count as 0.
            While dr.Read
                If dbNullCheck(ProgramConverted) > "" Then
                    Calc_OB_FromSummary += DecCheck(dr("AmountDue")) + DecCheck(dr("AmountDueBSC")) + DecCheck(dr("AmountDueASC")) + DecCheck(dr("AmountDueVac")) - DecCheck(dr("AmountPaid")) - DecCheck(dr("RefundGiven"))
                Else
                    Calc_OB_FromSummary += DecCheck(dr("AmountDue")) + DecCheck(dr("AmountDueBefore")) + DecCheck(dr("AmountDueAfter")) + DecCheck(dr("AmountDueVac")) - DecCheck(dr("AmountPaid")) - DecCheck(dr("RefundGiven"))
                End If
            End While
            dr.Close()

            ' In the unconverted case, the child's CCMSOB opening balance is added on top of the
            ' weekly sums.
            If dbNullCheck(ProgramConverted) <= "" Then
                ' The reader is already closed, so the connection can run the next query. The week
                ' parameter is cleared because the second query has no placeholder.
                cm.Parameters.Clear()
                cm.CommandText = stSqlSingle
                Dim objValue As Object = cm.ExecuteScalar
                If Not IsDBNull(objValue) Then Calc_OB_FromSummary += objValue
            End If
        Catch ex As Exception
            MsgBox("Failed - Calculating the OB")
            Throw
        Finally
            cb.Close()
            cb.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Sums AmountDue − AmountPaid − RefundGiven over the child's AccountSummary rows, optionally
    ''' up to an inclusive YearWeek.
    ''' </summary>
    Public Function Calc_OB_FromAccountSummary(ChildGuid As String, uptoWeekNo As String) As Decimal
        Calc_OB_FromAccountSummary = 0
        Dim cb As New OleDbConnection(gblConnectionString)
        Dim cm As New OleDbCommand
        Dim dr As IDataReader
        Dim stSql As String
        ' String.Format with no arguments returns the text unchanged, since it holds no braces.
        stSql = String.Format("select AmountDue, AmountPaid, RefundGiven from AccountSummary where ChildGuid = ?")
        ' Added first because the ChildGuid placeholder comes before the optional week
        ' placeholder.
        cm.Parameters.AddWithValue("@ChildGuid", If(ChildGuid, ""))
        If Trim(uptoWeekNo) <> "" Then
            stSql &= " and YearWeek <= ?"
            cm.Parameters.AddWithValue("@uptoWeekNo", uptoWeekNo)
        End If

        Try

            cm.Connection = cb
            cm.CommandText = stSql
            cb.Open()

            dr = cm.ExecuteReader
            Dim AmountDue As Decimal = 0
            While dr.Read
                Calc_OB_FromAccountSummary += DecCheck(dr("AmountDue")) - DecCheck(dr("AmountPaid")) - DecCheck(dr("RefundGiven"))
            End While
            dr.Close()
        Catch ex As Exception
            MsgBox("Failed - Calculating the OB")
            Throw
        Finally
            cb.Close()
            cb.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Removes the {0} and {1} markers that MakeSql leaves behind. Call it once, after the last
    ''' MakeSql, before running the SQL. A brace index above 1 would make String.Format throw.
    ''' </summary>
    Public Sub CleanSql(ByRef sql As String)
        sql = String.Format(sql, "", "")
    End Sub

    ' When update = True - then we are assuming that Sql starts with an Update Clause
    ' If it is False - then we are assuming that Sql starts with an Insert SQL
    Public Sub MakeSql(ByRef currSql As String, fieldName As String, value As String, Optional update As Boolean = False, Optional first As Boolean = False)
        ' Each update call puts "field = value" in place of {0} and then a fresh {0}. For example,
        ' "update Children set {0} where ID = 5" with first=True for Name, then Age, gives "set
        ' Name = 'Ann', Age = 4{0} where ID = 5". Values must not contain braces, because the next
        ' Format call would read them as format items.
        If update = True Then
            currSql = String.Format(currSql, IIf(first, "", ", ") & fieldName & " = " & value & "{0}")
        Else
            ' Insert templates need both {0} and {1}, as in "insert into T ({0}) values ({1})".
            ' One call becomes "(Name{0}) values ('Ann'{1})", and later calls append ", field" and
            ' ", value" in step.
            currSql = String.Format(currSql, IIf(first, "", ", ") & fieldName & "{0}", IIf(first, "", ", ") & value & "{1}")
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the child's receipt allocations. Payments in date order are matched to consecutive
    ''' weekly CCBSummary rows, and each receipt's carried-forward balance is written back to
    ''' Transactions.
    ''' </summary>
    Public Sub AllocateAllReceipts(inChildID As Long)
        Dim cn As OleDbDataAdapter
        Dim ct As OleDbCommand
        Dim dr As OleDbDataAdapter
        Dim dtTrans As DataTable
        Dim dtAllocations As DataTable
        Dim dg As OleDbDataAdapter
        Dim dtSummary As DataTable

        Dim ParentRunningBal As New Decimal
        Dim ParentAllocationToDate As Decimal

        Dim cb As New OleDbConnection(gblConnectionString)
        ' The join keeps only payment transactions that have a Receipt row. YearWeek is filtered
        ' as text, so only weeks from '0027' upward are included.
        cn = New OleDbDataAdapter("SELECT Transactions.*, Receipt.ReceiptNo " & _
                          "  From Transactions INNER JOIN Receipt ON Transactions.EntryID = Receipt.ID " & _
                            " Where Transactions.EntryType = " & EntryTypes.Payment & " and ChildID = " & inChildID & _
                            " and Transactions.YearWeek Between '0027' and '5000' ORDER BY Transactions.TransDate  ", _
                            gblConnectionString)
        dtTrans = New DataTable
        cn.Fill(dtTrans)

        dtAllocations = New DataTable
        ' Only the schema is loaded, giving an empty table shaped like ReceiptAllocations to
        ' collect new rows.
        dr = New OleDbDataAdapter("Select * from ReceiptAllocations", gblConnectionString)
        dr.FillSchema(dtAllocations, SchemaType.Source)

        ' Existing allocations for the child are deleted before anything is rebuilt.
        ct = New OleDbCommand("Delete from ReceiptAllocations Where ChildID = " & inChildID, cb)
        cb.Open()
        ct.ExecuteNonQuery()
        cb.Close()
        cb.Dispose()

        dg = New OleDbDataAdapter("Select * From CCBSummary " & _
                                  " Where ChildId = " & inChildID & _
                                  " and YearWeek > '0026' Order by YearWeek ", gblConnectionString)
        dtSummary = New DataTable
        dg.Fill(dtSummary)

        ParentRunningBal = 0
        ' The old allocations are already gone by now, so a child with no payments is left with
        ' none.
        If dtTrans.Rows.Count = 0 Then Exit Sub
        Dim SummaryIndex As Integer = 0
        Dim currentSummaryDueAmt As Decimal = 0
        ' SummaryIndex and ParentRunningBal persist across receipts. Weeks are consumed once, in
        ' order, and leftover money flows to the next receipt through the bf and cf columns.
        For Each dr1 As DataRow In dtTrans.Rows
            dr1("bf") = ParentRunningBal
            ' The money available is this receipt plus what is left from earlier receipts.
            ParentAllocationToDate = DecCheck(dr1("Amount")) + ParentRunningBal
            Dim rowTransID As Long = dr1("ID")
            Dim rowTransDate As Date = DateCheck(dr1("TransDate"))
            Dim rowAmount As Decimal = DecCheck(dr1("Amount"))
            Dim rowReceiptNo As Long = NumCheck(dr1("ReceiptNo"))

            With dtSummary
                If .Rows.Count > 0 Then
                    ' The OSHC centre type totals the before-school, after-school and vacation
                    ' dues; others use AmountDue alone.
                    If SummaryIndex < .Rows.Count Then
                        If CentreType = TypeOfCentre.OSHC Then
                            currentSummaryDueAmt = DecCheck(.Rows(SummaryIndex)("AmountDueBSC")) + DecCheck(.Rows(SummaryIndex)("AmountDueASC")) + DecCheck(.Rows(SummaryIndex)("AmountDueVac"))
                        Else
                            currentSummaryDueAmt = DecCheck(.Rows(SummaryIndex)("AmountDue"))
                        End If
                    End If
                    ' Whole weeks are allocated only while the pot is positive and covers the next
                    ' week's due. For example, receipts of 100 then 50 against weeks due 60, 60,
                    ' 60 give week 1 to the first receipt (40 left), week 2 to the second (30
                    ' left), and leave week 3 unallocated.
                    Do While SummaryIndex < .Rows.Count AndAlso (ParentAllocationToDate > 0 AndAlso ParentAllocationToDate >= currentSummaryDueAmt)
                        Dim summaryRow As DataRow = .Rows(SummaryIndex)
                        SummaryIndex += 1
                        Dim r As DataRow = dtAllocations.NewRow
                        With r
                            .Item("TransID") = rowTransID
                            .Item("YearWeek") = dbNullCheck(summaryRow("YearWeek"))
                            If CentreType = TypeOfCentre.OSHC Then
                                .Item("Hours") = DecCheck(summaryRow("WeeklyHoursBSC")) + DecCheck(summaryRow("WeeklyHoursASC")) + DecCheck(summaryRow("WeeklyHoursVac"))
                                .Item("CCBAmount") = Math.Round(DecCheck(summaryRow("CCBAmountBSC")) + DecCheck(summaryRow("CCBAmountASC")) + DecCheck(summaryRow("CCBAmountVac")), 2)
                                .Item("AllocatedAmount") = Math.Round(DecCheck(summaryRow("AmountDueBSC")) + DecCheck(summaryRow("AmountDueASC")) + DecCheck(summaryRow("AmountDueVac")), 2)
                            Else
                                .Item("Hours") = DecCheck(summaryRow("WeeklyHours"))
                                .Item("CCBAmount") = Math.Round(DecCheck(summaryRow("CCBAmount")), 2)
                                .Item("AllocatedAmount") = Math.Round(DecCheck(summaryRow("AmountDue")), 2)
                            End If
                            .Item("ReceiptNo") = rowReceiptNo
                            .Item("ReceiptDate") = rowTransDate
                            .Item("ReceiptAmount") = rowAmount
                            .Item("ChildID") = inChildID
                            ' Looks up the family with a separate database query for every
                            ' allocation row.
                            .Item("FamilyID") = NumCheck(GetData("FamilyID", "Children", "ID = " & inChildID))
                            .Item("SummaryID") = summaryRow("ID")

                            If CentreType = TypeOfCentre.OSHC Then
                                ParentAllocationToDate = ParentAllocationToDate - DecCheck(summaryRow("AmountDueBSC")) - DecCheck(summaryRow("AmountDueASC")) - DecCheck(summaryRow("AmountDueVac"))
                            Else
                                ParentAllocationToDate = ParentAllocationToDate - DecCheck(summaryRow("AmountDue"))
                            End If
                        End With
                        dtAllocations.Rows.Add(r)
                        If SummaryIndex < .Rows.Count Then
                            If CentreType = TypeOfCentre.OSHC Then
                                currentSummaryDueAmt = DecCheck(.Rows(SummaryIndex)("AmountDueBSC")) + DecCheck(.Rows(SummaryIndex)("AmountDueASC")) + DecCheck(.Rows(SummaryIndex)("AmountDueVac"))
                            Else
                                currentSummaryDueAmt = DecCheck(.Rows(SummaryIndex)("AmountDue"))
                            End If
                        End If
                    Loop
                End If
            End With
            ' Whatever is unallocated is stored as this receipt's carry-forward and seeds the next
            ' receipt's bf.
            dr1("cf") = ParentAllocationToDate
            ParentRunningBal = CDec(dr1("cf"))
        Next
        Dim cbDr As OleDbCommandBuilder
        Dim drDr As OleDbDataAdapter

        ' The command builder generates insert, update and delete commands from the table's key.
        ' Only added rows exist here, so Update inserts the new allocations.
        drDr = New OleDbDataAdapter("select * from ReceiptAllocations", gblConnectionString)
        cbDr = New OleDbCommandBuilder(drDr)
        drDr.InsertCommand = cbDr.GetInsertCommand
        drDr.UpdateCommand = cbDr.GetUpdateCommand
        drDr.DeleteCommand = cbDr.GetDeleteCommand
        drDr.Update(dtAllocations)

        ' The modified bf and cf values go back to Transactions through generated update commands.
        drDr = New OleDbDataAdapter("select * from Transactions", gblConnectionString)
        cbDr = New OleDbCommandBuilder(drDr)
        drDr.InsertCommand = cbDr.GetInsertCommand
        drDr.UpdateCommand = cbDr.GetUpdateCommand
        drDr.DeleteCommand = cbDr.GetDeleteCommand
        drDr.Update(dtTrans)
    End Sub

    ''' <summary>
    ''' Returns False once the date is 7 or more days past the expiry date linked to the approval
    ''' ID. From 14 days before expiry it sets a reminder in msg; otherwise msg is left untouched.
    ''' </summary>
    Public Function CheckRegoDate(dt As Date, CCBApprovalID As String, ByRef msg As String) As Boolean

        ' Under UseSWTSystem, no expiry checking happens.
        If UseSWTSystem Then
            Return True
        End If
        Dim ExpiryDate As Date = Nothing
        ' An approval ID matching none of the service IDs leaves ExpiryDate at Date.MinValue, so
        ' any ordinary date gets the reminder and a False result.
        Select Case CCBApprovalID
            Case ServiceCCBApprovalIDASC
                ExpiryDate = ServiceExpiryDateASC
            Case ServiceCCBApprovalIDBSC
                ExpiryDate = ServiceExpiryDateBSC
            Case ServiceCCBApprovalIDFDC
                ExpiryDate = ServiceExpiryDateFDC
            Case ServiceCCBApprovalIDLDC
                ExpiryDate = ServiceExpiryDateLDC
            Case ServiceCCBApprovalIDOCC
                ExpiryDate = ServiceExpiryDateOCC
            Case ServiceCCBApprovalIDVAC
                ExpiryDate = ServiceExpiryDateVAC
        End Select

        ' With expiry on day E: a date of E−5 gives E+9, which is after E, so the reminder is set.
        ' A date of E−15 does not trigger it.
        If dt.AddDays(14) > ExpiryDate Then
            msg = "Reminder: Your registration expires on " & ExpiryDate.ToString("dd\/MM\/yyyy")
        End If
        ' Dates from E+7 onward fail, while E+6 still passes with the reminder.
        If dt >= ExpiryDate.AddDays(7) Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads the column from the first CentreDetails row. Empty or unparsable text returns
    ''' Date.MinValue, the default for a Date function. CDate parses using the current culture.
    ''' </summary>
    Public Function GetLastPaymentDownloadDate() As Date
        Dim strDate As String = GetData("CCMSPaymentsLastDownloaded", "CentreDetails", "")
        If Trim(strDate) <> "" Then
            Try
                GetLastPaymentDownloadDate = CDate(strDate)
            Catch
                GetLastPaymentDownloadDate = Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' The statement has no WHERE clause, so every CentreDetails row is updated. The \/ escapes
    ''' keep the slashes literal in any culture.
    ''' </summary>
    Public Sub SetLastPaymentDownloadDate(dt As Date)
        Dim SQL As String

        SQL = "update CentreDetails Set CCMSPaymentsLastDownloaded = '" & dt.ToString("yyyy\/MM\/dd") & "'"

        Dim cmd As New OleDbCommand
        cmd.Connection = New OleDbConnection(gblConnectionString)
        cmd.Connection.Open()
        cmd.CommandType = CommandType.Text
        cmd.CommandText = SQL
        cmd.ExecuteNonQuery()
        cmd.Connection.Dispose()
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' Output is 32 hex digits, or 36 characters when dashes are added. The first four bytes are
    ''' written in reverse order and the rest in array order. An array shorter than 16 bytes throws.
    ''' </summary>
    Private Function ByteToGuid(byt As Byte(), Optional addDash As Boolean = True) As String
        '3210-54-76-98-ABCDEF
        ByteToGuid = byt(3).ToString("X2")
        ByteToGuid &= byt(2).ToString("X2")
        ByteToGuid &= byt(1).ToString("X2")
        ByteToGuid &= byt(0).ToString("X2")
        If addDash Then ByteToGuid &= "-"
        ByteToGuid &= byt(4).ToString("X2")
        ByteToGuid &= byt(5).ToString("X2")
        If addDash Then ByteToGuid &= "-"
        ByteToGuid &= byt(6).ToString("X2")
        ByteToGuid &= byt(7).ToString("X2")
        If addDash Then ByteToGuid &= "-"
        ByteToGuid &= byt(8).ToString("X2")
        ByteToGuid &= byt(9).ToString("X2")
        If addDash Then ByteToGuid &= "-"
        ByteToGuid &= byt(10).ToString("X2")
        ByteToGuid &= byt(11).ToString("X2")
        ByteToGuid &= byt(12).ToString("X2")
        ByteToGuid &= byt(13).ToString("X2")
        ByteToGuid &= byt(14).ToString("X2")
        ByteToGuid &= byt(15).ToString("X2")
    End Function

    ''' <summary>
    ''' Returns the CCMS accepted VB day no for the Service Period Record
    ''' </summary>
    ''' <param name="dt">Date that needs to be converted to VB day no</param>
    Public Function GetVBDayNo(dt As Date) As Integer
        ' Maps .NET DayOfWeek, where Sunday is 0, to the VB FirstDayOfWeek values, where Sunday is
        ' 1 and Saturday is 7, so Wednesday gives 4. All seven days are listed, so the final
        ' Return yields 0 only for an out-of-range value.
        Select Case dt.DayOfWeek
            Case DayOfWeek.Friday
                Return FirstDayOfWeek.Friday
            Case DayOfWeek.Monday
                Return FirstDayOfWeek.Monday
            Case DayOfWeek.Saturday
                Return FirstDayOfWeek.Saturday
            Case DayOfWeek.Sunday
                Return FirstDayOfWeek.Sunday
            Case DayOfWeek.Thursday
                Return FirstDayOfWeek.Thursday
            Case DayOfWeek.Tuesday
                Return FirstDayOfWeek.Tuesday
            Case DayOfWeek.Wednesday
                Return FirstDayOfWeek.Wednesday
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns a date on the week (monDt) passed in for the day of the week passed in.
    ''' Note: Server uses the VB day no
    ''' </summary>
    Public Function GetDateFromVBDayOfWeek(monDt As Date, dow As Integer)
        ' Treats 8 as Sunday. With monDt a Monday: Monday (2) gives offset 0, Saturday (7) gives
        ' 5, and Sunday (1) gives 6, placing Sunday at the end of the week.
        If dow = 8 Then dow = 1
        GetDateFromVBDayOfWeek = monDt.AddDays(((dow - 2) + 7) Mod 7)
    End Function

    ''' <summary>
    ''' Returns a date on the week (monDt) passed in for the day of the week passed in.
    ''' Note: Server uses day no starting with Sunday as day no 0
    ''' </summary>
    Public Function GetDateFromDayOfWeek(monDt As Date, dow As Integer)
        ' With monDt a Monday: 1 gives offset 0, 6 gives 5, and 0 or 7 give 6, so Sunday lands at
        ' the end of the week. 8 is folded to 1.
        If dow = 8 Then dow = 1
        GetDateFromDayOfWeek = monDt.AddDays((dow - 1 + 7) Mod 7)
    End Function

    ''' <summary>
    ''' Stops at the first banned character and names it in a message box titled with the field
    ''' name. The double quote is checked separately after the loop. Empty text passes.
    ''' </summary>
    Public Function CheckForInvalidCharacters(PassedinStr As String, NameOfField As String) As Boolean
        CheckForInvalidCharacters = True
        For Each ch As Char In PassedinStr
            If InStr("'()*,[]^~<>=", ch) > 0 Then
                CheckForInvalidCharacters = False
                MsgBox(ch & "  is an invalid character. ", MsgBoxStyle.OkOnly, NameOfField)
                Exit Function
            End If
        Next

        If InStr(PassedinStr, """") > 0 Then
            CheckForInvalidCharacters = False
            MsgBox(Chr(34) & "  is an invalid character. ", MsgBoxStyle.OkOnly, NameOfField)
        End If
    End Function
    ''' <summary>
    ''' Encodes a new GUID's 16 bytes as Ascii85 text, where each four-byte group becomes five
    ''' characters. EnforceMarks is off.
    ''' </summary>
    Public Function GetUniqueID() As String
        Dim encoder As Ascii85.Ascii85
        Dim strBase85String As String
        Dim guidId As Guid

        encoder = New Ascii85.Ascii85
        guidId = Guid.NewGuid()
        encoder.EnforceMarks = False
        strBase85String = encoder.Encode(guidId.ToByteArray())

        ' Retries with a fresh ID until none of the characters that CheckForInvalidCharacters
        ' rejects remain. The loop re-tests each replacement, so the returned ID always passes
        ' that check.
        While strBase85String.Contains("'") OrElse strBase85String.Contains(Chr(34)) OrElse _
           strBase85String.Contains("(") OrElse strBase85String.Contains(")") OrElse _
           strBase85String.Contains("*") OrElse strBase85String.Contains(",") OrElse _
           strBase85String.Contains("[") OrElse strBase85String.Contains("]") OrElse _
           strBase85String.Contains("^") OrElse strBase85String.Contains("~") OrElse _
           strBase85String.Contains("<") OrElse strBase85String.Contains(">") OrElse _
           strBase85String.Contains("=")
            strBase85String = GetUniqueID()
        End While

        Return strBase85String
    End Function

    ''' <summary>
    ''' Builds a reference from the prefix and family ID, then appends a check digit.
    ''' </summary>
    Public Function AssignBPayNumber(inFamilyID As Long) As String
        Dim retVal As String = ""
        retVal = ""
        ' Keeps the last six digits after zero padding, so 42 becomes "000042" and 1234567 becomes
        ' "234567".
        retVal = Right("000000" & retVal & inFamilyID, 6)
        retVal = Trim(BPayCustomerPrefix) & retVal
        Dim x, i, w, remainder As Integer
        x = 0
        i = 2

        ' Weights run 1, 2, 1, 2… starting from the rightmost digit, and products are added whole,
        ' so 8×2 adds 16. With prefix "7" and family 42, the digits of "7000042" sum to
        ' 2+8+0+0+0+0+7 = 17, so the check digit is 10−7 = 3 and the result is "70000423". A
        ' non-digit prefix character makes CInt throw.
        For w = Len(retVal) To 1 Step -1
            i = IIf(i = 2, 1, 2)
            remainder = CInt(Mid(retVal, w, 1)) * i
            x = x + remainder
        Next

        remainder = x Mod 10
        remainder = 10 - remainder
        ' A sum already divisible by 10 gives a check digit of 0 rather than 10.
        remainder = CInt(IIf(remainder = 10, 0, remainder))
        ' Str puts a leading space before positive numbers, which Trim removes.
        AssignBPayNumber = retVal & Trim(Str(remainder))
    End Function

    ''' <summary>
    ''' Takes the decimal digits from a new GUID's text, skipping hex letters and dashes, and keeps
    ''' the last six. The result is shorter when the GUID text holds fewer than six digits.
    ''' </summary>
    Public Function AssignBPayNumberRandom() As String
        Dim retVal As String = ""
        Dim x, i, w, remainder As Integer
        Dim guidID As Guid = System.Guid.NewGuid()
        Dim guidStr = guidID.ToString()
        For Each c As String In guidStr
            If IsNumeric(c) Then
                retVal &= c
            End If
        Next
        retVal = Right(retVal, 6)
        retVal = Trim(BPayCustomerPrefix) & retVal

        x = 0
        i = 2

        ' Same alternating 1, 2 weighting and modulo-10 check digit as AssignBPayNumber.
        For w = Len(retVal) To 1 Step -1
            i = IIf(i = 2, 1, 2)
            remainder = CInt(Mid(retVal, w, 1)) * i
            x = x + remainder
        Next

        remainder = x Mod 10
        remainder = 10 - remainder
        remainder = CInt(IIf(remainder = 10, 0, remainder))
        AssignBPayNumberRandom = retVal & Trim(Str(remainder))
    End Function
End Module
