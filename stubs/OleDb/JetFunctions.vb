' Stand-in for the Jet/ACE OLE DB provider (System.Data.OleDb) over SQLite (Mono.Data.Sqlite).
' Jet's values and functions: dates are stored as 'yyyy-MM-dd HH:mm:ss' text (time-only values on
' 1899-12-30), Yes/No as -1/0; the Jet functions the program's SQL uses are SQLite user functions.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetValue

        Private Sub New()
        End Sub

        Public Const Canon As String = "yyyy-MM-dd HH:mm:ss"
        Public Shared ReadOnly TimeBase As New DateTime(1899, 12, 30)
        Private Shared ReadOnly CanonRx As New Regex("^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$", RegexOptions.Compiled)
        Private Shared ReadOnly DateRx As New Regex(
            "^\s*(?:(?<a>\d{1,4})[/\-.](?<b>\d{1,2})[/\-.](?<c>\d{1,4}))?\s*T?\s*(?:(?<h>\d{1,2}):(?<n>\d{1,2})(?::(?<s>\d{1,2})(?:\.\d+)?)?\s*(?<ap>[AaPp]\.?[Mm]?\.?)?)?\s*$",
            RegexOptions.Compiled)

        Public Shared Function Canonical(d As Date) As String
            Return d.ToString(Canon, CultureInfo.InvariantCulture)
        End Function

        Public Shared Function IsCanonical(s As String) As Boolean
            Return s IsNot Nothing AndAlso s.Length = 19 AndAlso CanonRx.IsMatch(s)
        End Function

        ''' <summary>A #…# literal: month first when that gives a valid date (Jet's rule).</summary>
        Public Shared Function ParseLiteral(s As String, ByRef d As Date) As Boolean
            Return ParseNumeric(s, True, d) OrElse ParseNamed(s, CultureInfo.InvariantCulture, d)
        End Function

        ''' <summary>Date text outside #…#: read with the regional settings, as Jet does.</summary>
        Public Shared Function ParseText(s As String, ByRef d As Date) As Boolean
            If s Is Nothing Then Return False
            If IsCanonical(s) AndAlso DateTime.TryParseExact(s, Canon, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return True
            Dim fmt = CultureInfo.CurrentCulture.DateTimeFormat.ShortDatePattern.ToUpperInvariant()
            Dim monthFirst = fmt.IndexOf("M"c) >= 0 AndAlso fmt.IndexOf("D"c) >= 0 AndAlso fmt.IndexOf("M"c) < fmt.IndexOf("D"c)
            Return ParseNumeric(s, monthFirst, d) OrElse ParseNamed(s, CultureInfo.CurrentCulture, d) OrElse ParseNamed(s, CultureInfo.InvariantCulture, d)
        End Function

        Private Shared Function ParseNumeric(s As String, monthFirst As Boolean, ByRef d As Date) As Boolean
            Dim m = DateRx.Match(s)
            If Not m.Success OrElse (Not m.Groups("a").Success AndAlso Not m.Groups("h").Success) Then Return False
            Dim dt = TimeBase
            If m.Groups("a").Success Then
                Dim a = m.Groups("a").Value, b = CInt(m.Groups("b").Value), c = m.Groups("c").Value
                Dim y, mo, dd As Integer
                If a.Length > 2 Then
                    y = CInt(a) : mo = b : dd = CInt(c)
                Else
                    If c.Length > 4 OrElse c.Length = 3 Then Return False
                    y = CInt(c)
                    If c.Length <= 2 Then y += If(y < 30, 2000, 1900)
                    Dim first = CInt(a)
                    If monthFirst Then
                        If first <= 12 AndAlso Valid(y, first, b) Then mo = first : dd = b Else mo = b : dd = first
                    Else
                        If b <= 12 AndAlso Valid(y, b, first) Then mo = b : dd = first Else mo = first : dd = b
                    End If
                End If
                If Not Valid(y, mo, dd) Then Return False
                dt = New DateTime(y, mo, dd)
            End If
            If m.Groups("h").Success Then
                Dim h = CInt(m.Groups("h").Value), n = CInt(m.Groups("n").Value)
                Dim sec = If(m.Groups("s").Success, CInt(m.Groups("s").Value), 0)
                If m.Groups("ap").Success Then
                    Dim pm = Char.ToUpperInvariant(m.Groups("ap").Value(0)) = "P"c
                    If h = 12 Then h = 0
                    If pm Then h += 12
                End If
                If h > 23 OrElse n > 59 OrElse sec > 59 Then Return False
                dt = dt.Add(New TimeSpan(h, n, sec))
            End If
            d = dt
            Return True
        End Function

        Private Shared Function Valid(y As Integer, m As Integer, d As Integer) As Boolean
            Return y >= 100 AndAlso y <= 9999 AndAlso m >= 1 AndAlso m <= 12 AndAlso d >= 1 AndAlso d <= DateTime.DaysInMonth(y, m)
        End Function

        Private Shared Function ParseNamed(s As String, culture As CultureInfo, ByRef d As Date) As Boolean
            Dim r As Date
            If Not DateTime.TryParse(s, culture, DateTimeStyles.AllowWhiteSpaces Or DateTimeStyles.NoCurrentDateDefault, r) Then Return False
            If r.Date = Date.MinValue Then r = TimeBase.Add(r.TimeOfDay)
            d = r
            Return True
        End Function

        ''' <summary>Any value Jet would take as a date (date, number of days, date text).</summary>
        Public Shared Function ToDate(v As Object, ByRef d As Date) As Boolean
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            If TypeOf v Is Date Then d = DirectCast(v, Date) : Return True
            If TypeOf v Is DateTimeOffset Then d = DirectCast(v, DateTimeOffset).DateTime : Return True
            If TypeOf v Is TimeSpan Then d = TimeBase.Add(DirectCast(v, TimeSpan)) : Return True
            If TypeOf v Is String Then Return ParseText(DirectCast(v, String), d)
            If TypeOf v Is Boolean Then Return False
            Try
                d = DateTime.FromOADate(Convert.ToDouble(v, CultureInfo.InvariantCulture))
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>A date value in its stored form; other values are returned as they are.</summary>
        Public Shared Function ToStored(v As Object) As Object
            Dim d As Date
            If Not ToDate(v, d) Then Return If(v, DBNull.Value)
            If d.Date = Date.MinValue Then d = TimeBase.Add(d.TimeOfDay) ' an empty date goes in as day 0, as ToOADate gives it
            ' Seconds are the finest unit kept here, so any fraction of a second in the input is
            ' dropped. Jet stores a Date/Time as a double, so it keeps fractions of a second.
            Return Canonical(New DateTime(d.Year, d.Month, d.Day, d.Hour, d.Minute, d.Second))
        End Function

        ''' <summary>A Yes/No value in its stored form (-1/0); other values are returned as they are.</summary>
        Public Shared Function ToBool(v As Object) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If TypeOf v Is Boolean Then Return If(DirectCast(v, Boolean), -1, 0)
            If TypeOf v Is String Then
                Select Case DirectCast(v, String).Trim().ToUpperInvariant()
                    Case "TRUE", "YES", "ON", "-1" : Return -1
                    Case "FALSE", "NO", "OFF", "0" : Return 0
                End Select
                Dim x As Double
                If Double.TryParse(DirectCast(v, String), NumberStyles.Any, CultureInfo.CurrentCulture, x) Then Return If(x <> 0, -1, 0)
                Return v
            End If
            Try
                Return If(Convert.ToDouble(v, CultureInfo.InvariantCulture) <> 0, -1, 0)
            Catch ex As Exception
                Return v
            End Try
        End Function

        Public Shared Function Truthy(v As Object) As Boolean
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            If TypeOf v Is String Then
                Dim x As Double
                Return Double.TryParse(DirectCast(v, String), NumberStyles.Any, CultureInfo.InvariantCulture, x) AndAlso x <> 0
            End If
            Return Convert.ToDouble(v, CultureInfo.InvariantCulture) <> 0
        End Function

        ''' <summary>A value as Jet's &amp; turns it into text.</summary>
        Public Shared Function ToText(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            If TypeOf v Is String Then
                Dim s = DirectCast(v, String), d As Date
                If IsCanonical(s) AndAlso ParseText(s, d) Then Return DateText(d)
                Return s
            End If
            If TypeOf v Is Double Then Return DirectCast(v, Double).ToString(CultureInfo.CurrentCulture)
            If TypeOf v Is Date Then Return DateText(DirectCast(v, Date))
            Return Convert.ToString(v, CultureInfo.CurrentCulture)
        End Function

        Private Shared Function DateText(d As Date) As String
            If d.Date = TimeBase Then Return d.ToLongTimeString()
            If d.TimeOfDay = TimeSpan.Zero Then Return d.ToShortDateString()
            Return d.ToShortDateString() & " " & d.ToLongTimeString()
        End Function

        ''' <summary>VBA's Format for dates (case-insensitive d, m, y, h, n, s, w, q, AM/PM) and numbers.</summary>
        Public Shared Function Format(v As Object, fmt As String) As Object
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return DBNull.Value
            If String.IsNullOrEmpty(fmt) Then Return ToText(v)
            Dim d As Date
            Dim isNumber = Not TypeOf v Is String OrElse Double.TryParse(DirectCast(v, String), NumberStyles.Float, CultureInfo.InvariantCulture, Nothing)
            ' Formats are told apart only by whether they contain one of the letters dmyhnswq.
            ' VBA's named formats, such as "Short Date", "Medium Time" or "Currency", are not
            ' recognised here: each letter is read as a date code or copied literally, and
            ' "Currency" falls to .NET number formatting.
            If IsDateFormat(fmt) AndAlso ToDate(v, d) Then Return FormatDate(d, fmt)
            If isNumber Then
                Try
                    Return Convert.ToDouble(v, CultureInfo.InvariantCulture).ToString(fmt, CultureInfo.CurrentCulture)
                Catch ex As Exception
                End Try
            End If
            Return ToText(v)
        End Function

        Private Shared Function IsDateFormat(fmt As String) As Boolean
            For Each ch In fmt.ToLowerInvariant()
                If "dmyhnswq".IndexOf(ch) >= 0 Then Return True
            Next
            Return False
        End Function

        Private Shared Function FormatDate(d As Date, fmt As String) As String
            ' Day and month names for ddd, dddd, mmm and mmmm come from the invariant culture
            ' here, so they are always English. VBA's Format uses the names from the system's
            ' regional settings.
            Dim inv = CultureInfo.InvariantCulture.DateTimeFormat
            Dim ampm = fmt.IndexOf("AM/PM", StringComparison.OrdinalIgnoreCase) >= 0 OrElse fmt.IndexOf("A/P", StringComparison.OrdinalIgnoreCase) >= 0
            Dim sb As New StringBuilder()
            Dim afterHour = False
            Dim i = 0
            While i < fmt.Length
                Dim ch = fmt(i)
                If ch = "\"c AndAlso i + 1 < fmt.Length Then
                    sb.Append(fmt(i + 1)) : i += 2 : Continue While
                End If
                If ch = """"c Then
                    Dim j = fmt.IndexOf(""""c, i + 1)
                    If j < 0 Then j = fmt.Length
                    sb.Append(fmt, i + 1, j - i - 1) : i = j + 1 : Continue While
                End If
                If String.Compare(fmt, i, "AM/PM", 0, 5, StringComparison.OrdinalIgnoreCase) = 0 Then
                    Dim t = If(d.Hour < 12, "AM", "PM")
                    sb.Append(If(Char.IsLower(ch), t.ToLowerInvariant(), t)) : i += 5 : Continue While
                End If
                If String.Compare(fmt, i, "A/P", 0, 3, StringComparison.OrdinalIgnoreCase) = 0 Then
                    Dim t = If(d.Hour < 12, "A", "P")
                    sb.Append(If(Char.IsLower(ch), t.ToLowerInvariant(), t)) : i += 3 : Continue While
                End If
                Dim lc = Char.ToLowerInvariant(ch)
                If "dmyhnswq".IndexOf(lc) < 0 Then
                    sb.Append(ch) : i += 1 : Continue While
                End If
                Dim n = 1
                While i + n < fmt.Length AndAlso Char.ToLowerInvariant(fmt(i + n)) = lc
                    n += 1
                End While
                Select Case lc
                    Case "d"c
                        Select Case n
                            Case 1 : sb.Append(d.Day)
                            Case 2 : sb.Append(d.Day.ToString("00"))
                            Case 3 : sb.Append(inv.GetAbbreviatedDayName(d.DayOfWeek))
                            Case 4 : sb.Append(inv.GetDayName(d.DayOfWeek))
                            Case 5 : sb.Append(d.ToShortDateString())
                            Case Else : sb.Append(d.ToLongDateString())
                        End Select
                    Case "m"c
                        If afterHour AndAlso n <= 2 Then
                            sb.Append(If(n = 1, d.Minute.ToString(), d.Minute.ToString("00")))
                        Else
                            Select Case n
                                Case 1 : sb.Append(d.Month)
                                Case 2 : sb.Append(d.Month.ToString("00"))
                                Case 3 : sb.Append(inv.GetAbbreviatedMonthName(d.Month))
                                Case Else : sb.Append(inv.GetMonthName(d.Month))
                            End Select
                        End If
                    Case "y"c
                        If n >= 4 Then
                            sb.Append(d.Year.ToString("0000"))
                        ElseIf n >= 2 Then
                            sb.Append((d.Year Mod 100).ToString("00"))
                        Else
                            sb.Append(d.DayOfYear)
                        End If
                    Case "h"c
                        Dim h = d.Hour
                        If ampm Then h = If(h Mod 12 = 0, 12, h Mod 12)
                        sb.Append(If(n >= 2, h.ToString("00"), h.ToString()))
                    Case "n"c
                        sb.Append(If(n >= 2, d.Minute.ToString("00"), d.Minute.ToString()))
                    Case "s"c
                        sb.Append(If(n >= 2, d.Second.ToString("00"), d.Second.ToString()))
                    Case "w"c
                        If n >= 2 Then
                            sb.Append(CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(d, CalendarWeekRule.FirstDay, DayOfWeek.Sunday))
                        Else
                            sb.Append(CInt(d.DayOfWeek) + 1)
                        End If
                    Case "q"c
                        sb.Append((d.Month - 1) \ 3 + 1)
                End Select
                afterHour = (lc = "h"c)
                i += n
            End While
            Return sb.ToString()
        End Function

    End Class

#Region " User functions "

    Friend NotInheritable Class JetFunctions
        Private Sub New()
        End Sub

        Private Shared _done As Boolean

        Public Shared Sub Register()
            If _done Then Return
            _done = True
            For Each t In {GetType(FnCat), GetType(FnDate), GetType(FnNum), GetType(FnFormat), GetType(FnRound),
                           GetType(FnIsNull), GetType(FnNz), GetType(FnDateValue), GetType(FnTimeValue), GetType(FnWeekday), GetType(FnSwitch), GetType(FnNow)}
                SqliteFunction.RegisterFunction(t)
            Next
        End Sub
    End Class

    ''' <summary>Jet's &amp;: Null counts as "", numbers and dates become text.</summary>
    <SqliteFunction(Name:="JETCAT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnCat
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            If args.All(Function(a) a Is Nothing OrElse TypeOf a Is DBNull) Then Return DBNull.Value
            Return String.Concat(args.Select(Function(a) JetValue.ToText(a)))
        End Function
    End Class

    <SqliteFunction(Name:="JETDATE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnDate
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Return JetValue.ToStored(args(0))
        End Function
    End Class

    ''' <summary>A date as Jet's number of days, for date arithmetic.</summary>
    <SqliteFunction(Name:="JETNUM", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnNum
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Dim d As Date
            If TypeOf args(0) Is String AndAlso JetValue.ToDate(args(0), d) Then Return d.ToOADate()
            Return args(0)
        End Function
    End Class

    <SqliteFunction(Name:="JETFORMAT", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnFormat
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Return JetValue.Format(args(0), If(args.Length > 1 AndAlso TypeOf args(1) Is String, CStr(args(1)), ""))
        End Function
    End Class

    ''' <summary>Jet's Round: half to even.</summary>
    <SqliteFunction(Name:="JETROUND", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnRound
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull Then Return DBNull.Value
            Dim places = If(args.Length > 1 AndAlso Not TypeOf args(1) Is DBNull, Convert.ToInt32(args(1), CultureInfo.InvariantCulture), 0)
            Dim x = Convert.ToDouble(args(0), CultureInfo.InvariantCulture)
            Try
                Return CDbl(Math.Round(CDec(x), places, MidpointRounding.ToEven))
            Catch ex As OverflowException
                Return Math.Round(x, places, MidpointRounding.ToEven)
            End Try
        End Function
    End Class

    ''' <summary>VBA's IsNull(x): -1 or 0.</summary>
    <SqliteFunction(Name:="JETISNULL", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnIsNull
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Return If(args(0) Is Nothing OrElse TypeOf args(0) Is DBNull, -1, 0)
        End Function
    End Class

    <SqliteFunction(Name:="NZ", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnNz
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            If args(0) Is Nothing OrElse TypeOf args(0) Is DBNull Then Return If(args.Length > 1, args(1), "")
            Return args(0)
        End Function
    End Class

    <SqliteFunction(Name:="DATEVALUE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnDateValue
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Dim d As Date
            If Not JetValue.ToDate(args(0), d) Then Return DBNull.Value
            Return JetValue.Canonical(d.Date)
        End Function
    End Class

    ''' <summary>Jet's Now: the current date and time.</summary>
    <SqliteFunction(Name:="JETNOW", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class FnNow
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Return JetValue.Canonical(DateTime.Now)
        End Function
    End Class

    <SqliteFunction(Name:="TIMEVALUE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class FnTimeValue
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Dim d As Date
            If Not JetValue.ToDate(args(0), d) Then Return DBNull.Value
            Return JetValue.Canonical(JetValue.TimeBase.Add(New TimeSpan(d.Hour, d.Minute, d.Second)))
        End Function
    End Class

    ''' <summary>Weekday(date[, firstday]): Sunday = 1 by default.</summary>
    <SqliteFunction(Name:="WEEKDAY", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnWeekday
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Dim d As Date
            If Not JetValue.ToDate(args(0), d) Then Return DBNull.Value
            Dim first = If(args.Length > 1 AndAlso Not TypeOf args(1) Is DBNull, Convert.ToInt32(args(1), CultureInfo.InvariantCulture), 1)
            ' A firstday of 0 is treated as Sunday here. In VBA, 0 (vbUseSystemDayOfWeek) takes
            ' the first day of the week from the system's regional settings.
            If first = 0 Then first = 1
            Return ((CInt(d.DayOfWeek) + 1 - first + 7) Mod 7) + 1
        End Function
    End Class

    <SqliteFunction(Name:="SWITCH", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class FnSwitch
        Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            For i = 0 To args.Length - 2 Step 2
                If JetValue.Truthy(args(i)) Then Return args(i + 1)
            Next
            Return DBNull.Value
        End Function
    End Class

#End Region

End Namespace
