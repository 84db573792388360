''' <summary>
''' Year-week arithmetic. A year-week is the four-digit text YYWW ("1827" is 2018 week 27).
''' Weeks run Monday to Sunday; week 1 of a year starts on its first Monday, so the days before
''' it belong to the last week (52 or 53) of the year before.
''' </summary>
Public Class clsYearWeekDates

    ''' <summary>
    ''' The first Monday of the year: the Monday that starts week 1.
    ''' </summary>
    Public Shared Function GetFirstMondayOfYear(year As Integer) As Date
        Dim firstDay As New Date(year, 1, 1)
        Return firstDay.AddDays((8 - firstDay.DayOfWeek) Mod 7)
    End Function

    ''' <summary>
    ''' 52 or 53: the weeks from the year's first Monday to the next year's.
    ''' </summary>
    Public Shared Function GetNumberOfWeeksInYear(year As Integer) As Integer
        Return CInt((GetFirstMondayOfYear(year + 1) - GetFirstMondayOfYear(year)).TotalDays) \ 7
    End Function

    ''' <summary>
    ''' True for four digits whose week lies between 1 and the number of weeks of that year.
    ''' </summary>
    Public Shared Function ValidateYearWeek(yearWeek As String) As Boolean
        If yearWeek Is Nothing OrElse yearWeek.Length <> 4 OrElse Not yearWeek.All(Function(c) Char.IsDigit(c)) Then Return False
        Dim week As Integer = CInt(yearWeek.Substring(2, 2))
        Return week >= 1 AndAlso week <= GetNumberOfWeeksInYear(2000 + CInt(yearWeek.Substring(0, 2)))
    End Function

    ''' <summary>
    ''' True when every one of the year-weeks is valid.
    ''' </summary>
    Public Shared Function ValidateYearWeek(yearWeeks As String()) As Boolean
        Return yearWeeks IsNot Nothing AndAlso yearWeeks.All(Function(yw) ValidateYearWeek(yw))
    End Function

    ''' <summary>
    ''' The Monday that starts the year-week; no week (Nothing) gives the empty date. A date's text
    ''' (frmThirdPartyStatements passes its From label, "12/12/2022") gives the Monday of that date's week.
    ''' </summary>
    Public Shared Function GetMondayDateFromYW(yearWeek As String) As Date
        If yearWeek Is Nothing Then Return Nothing
        Dim yw As String = yearWeek.Trim
        If yw.Length <> 4 Then Return GetMondayDateFromDate(CDate(yw))
        Return GetFirstMondayOfYear(2000 + CInt(yw.Substring(0, 2))).AddDays(7 * (CInt(yw.Substring(2, 2)) - 1))
    End Function

    ''' <summary>
    ''' The Monday of the week the date falls in (a Sunday belongs to the week before it).
    ''' </summary>
    Public Shared Function GetMondayDateFromDate(dt As Date) As Date
        Return dt.Date.AddDays(-((CInt(dt.DayOfWeek) + 6) Mod 7))
    End Function

    ''' <summary>
    ''' The year-week the date falls in. 5 Jan 2025 (a Sunday) gives "2453".
    ''' </summary>
    Public Shared Function GetYWFromDate(dt As Date) As String
        If dt = Nothing Then Return "0100" ' an empty date: callers skip "0100"
        Dim monday As Date = GetMondayDateFromDate(dt)
        Dim week As Integer = CInt((monday - GetFirstMondayOfYear(monday.Year)).TotalDays) \ 7 + 1
        Return (monday.Year Mod 100).ToString("00") & week.ToString("00")
    End Function

    ''' <summary>
    ''' The year-week of the date moved by weekOffset weeks: 0 is the date's own week, -1 the
    ''' week before.
    ''' </summary>
    Public Shared Function getYearWeekNumber(dt As Date, weekOffset As Integer) As String
        Return GetYWFromDate(dt.AddDays(7 * weekOffset))
    End Function

    ''' <summary>
    ''' The year-week moved by the number of weeks (negative goes back), across year ends:
    ''' "1852" + 1 gives "1853" (2018 has 53 weeks), "1853" + 1 gives "1901".
    ''' </summary>
    Public Shared Function AddToYearWeek(yearWeek As String, weeks As Integer) As String
        Return GetYWFromDate(GetMondayDateFromYW(yearWeek).AddDays(7 * weeks))
    End Function

    Public Shared Function AddToYW(yearWeek As String, weeks As Integer) As String
        Return AddToYearWeek(yearWeek, weeks)
    End Function

    ''' <summary>
    ''' The week before the year-week.
    ''' </summary>
    Public Shared Function GetPreviousYW(yearWeek As String) As String
        Return AddToYearWeek(yearWeek, -1)
    End Function

    ''' <summary>
    ''' The number of weeks from the first year-week to the second (negative when the second is
    ''' earlier): "1851" to "1902" gives 4.
    ''' </summary>
    Public Shared Function CountNumberOfWeeks(fromYearWeek As String, toYearWeek As String) As Integer
        Return CInt((GetMondayDateFromYW(toYearWeek) - GetMondayDateFromYW(fromYearWeek)).TotalDays) \ 7
    End Function

    ''' <summary>
    ''' The date of the given day in the year-week; the day is numbered as Bookings.DayOfWeekNo
    ''' (2 = Monday to 7 = Saturday, 1 or 8 = Sunday).
    ''' </summary>
    Public Shared Function GetDateFromYearWeekPlusDay(yearWeek As String, dayOfWeekNo As Long) As Date
        Return GetDateFromVBDayOfWeek(GetMondayDateFromYW(yearWeek), CInt(dayOfWeekNo))
    End Function

    ''' <summary>
    ''' "Monday - Sunday" of the year-week in the given date format, or "Monday - Friday" when
    ''' weekDaysOnly is set.
    ''' </summary>
    Public Shared Function GetStartEndDatesForYearWeek(yearWeek As String, dateFormat As String, weekDaysOnly As Boolean) As String
        Dim monday As Date = GetMondayDateFromYW(yearWeek)
        Return monday.ToString(dateFormat) & " - " & monday.AddDays(If(weekDaysOnly, 4, 6)).ToString(dateFormat)
    End Function

    ''' <summary>
    ''' The lower of two year-weeks (both YYWW, so text order is week order).
    ''' </summary>
    Public Shared Function Min(yearWeek1 As String, yearWeek2 As String) As String
        Return If(String.CompareOrdinal(yearWeek1, yearWeek2) <= 0, yearWeek1, yearWeek2)
    End Function

    ''' <summary>
    ''' True when the year-week is not after the week the date falls in.
    ''' </summary>
    Public Shared Function IsLessOrEqualsThan(yearWeek As String, dt As Date) As Boolean
        Return String.CompareOrdinal(yearWeek, GetYWFromDate(dt)) <= 0
    End Function

    ''' <summary>
    ''' The first and the last year-week of the financial year (1 July to 30 June) that holds the
    ''' date: from the week of the first Monday from 1 July to the week of the first Monday from
    ''' 23 June of the next year.
    ''' </summary>
    Public Shared Function GetFinancialYearPeriodAsYearWeek(dt As Date) As String()
        Dim startYear As Integer = If(dt.Month >= 7, dt.Year, dt.Year - 1)
        Return {GetYWFromDate(DateTimeUtils.GetNextMondayFromDate(New Date(startYear, 7, 1))),
                GetYWFromDate(DateTimeUtils.GetNextMondayFromDate(New Date(startYear + 1, 6, 23)))}
    End Function

    Public Shared Function GetCurrentFiscalYearPeriodAsYearWeek() As String()
        Return GetFinancialYearPeriodAsYearWeek(Date.Today)
    End Function

End Class

''' <summary>
''' A year-week taken from a date (frmGlobalSessionType keeps the week of its session date).
''' </summary>
Public Structure YearWeekDOW
    Public YearWeek As String

    Public Shared Widening Operator CType(yearWeek As String) As YearWeekDOW
        Return New YearWeekDOW With {.YearWeek = yearWeek}
    End Operator
End Structure
