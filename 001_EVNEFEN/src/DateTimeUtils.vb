Imports System.Globalization

''' <summary>
''' Date helpers: lenient date parsing, Mondays and the Australian financial year (1 July to
''' 30 June, written "2018-2019").
''' </summary>
Public Module DateTimeUtils

    ''' <summary>
    ''' The value as a date when it is one or reads as one (in the current culture), else the
    ''' default.
    ''' </summary>
    Public Function ParseDateOrDefault(value As Object, defaultValue As Date) As Date
        If TypeOf value Is Date Then Return CDate(value)
        Dim result As Date
        If Date.TryParse(String.Format("{0}", value), CultureInfo.CurrentCulture, DateTimeStyles.None, result) Then Return result
        Return defaultValue
    End Function

    ''' <summary>
    ''' The text read with one of the exact formats, or the default (which may be DBNull.Value).
    ''' </summary>
    Public Function ParseFormattedDateOrDefault(value As String, defaultValue As Object, ParamArray formats As String()) As Object
        Dim result As Date
        If Date.TryParseExact(If(value, "").Trim, formats, CultureInfo.InvariantCulture, DateTimeStyles.None, result) Then Return result
        Return defaultValue
    End Function

    ''' <summary>
    ''' Hours between two times of day given as text; 0 when either is missing or the second is
    ''' not after the first.
    ''' </summary>
    Public Function CalculateHours(timeIn As String, timeOut As String) As Double
        Dim dIn, dOut As Date
        If Not Date.TryParse(timeIn, dIn) OrElse Not Date.TryParse(timeOut, dOut) Then Return 0
        Dim hours As Double = (dOut.TimeOfDay - dIn.TimeOfDay).TotalHours
        Return If(hours > 0, hours, 0)
    End Function

    ''' <summary>
    ''' The Monday of the week the date falls in.
    ''' </summary>
    Public Function GetMondayFromWeek(dt As Date) As Date
        Return clsYearWeekDates.GetMondayDateFromDate(dt)
    End Function

    ''' <summary>
    ''' The date itself when it is a Monday, else the Monday after it.
    ''' </summary>
    Public Function GetNextMondayFromDate(dt As Date) As Date
        Return dt.Date.AddDays((8 - dt.DayOfWeek) Mod 7)
    End Function

    Public Function GetNextMonday() As Date
        Return GetNextMondayFromDate(Date.Today)
    End Function

    Public Function Max(ParamArray dates As Date()) As Date
        Return dates.Max()
    End Function

    ''' <summary>
    ''' The financial year holding the date: 15 Aug 2018 and 3 Mar 2019 both give "2018-2019".
    ''' </summary>
    Public Function GetFinancialYearPeriodString(dt As Date) As String
        Dim startYear As Integer = If(dt.Month >= 7, dt.Year, dt.Year - 1)
        Return $"{startYear}-{startYear + 1}"
    End Function

    ''' <summary>
    ''' Each financial year from the one holding fromDate to the one holding toDate, in order.
    ''' </summary>
    Public Function GetFinancialYearPeriodsFromDates(fromDate As Date, toDate As Date) As List(Of String)
        Dim periods As New List(Of String)
        Dim firstYear As Integer = If(fromDate.Month >= 7, fromDate.Year, fromDate.Year - 1)
        Dim lastYear As Integer = If(toDate.Month >= 7, toDate.Year, toDate.Year - 1)
        For startYear = firstYear To lastYear
            periods.Add($"{startYear}-{startYear + 1}")
        Next
        Return periods
    End Function

End Module
