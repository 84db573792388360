Imports System.Data.OleDb

''' <summary>
''' Builds the week pages of the pre-CCS bookings and data entry screens from the Transactions,
''' Bookings (template) and CCMSEnrolments tables, keyed by the child's ID. clsAccountGenerator
''' does the same for the CCS tables.
''' </summary>
Public Class DataEntryGenerator

    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using cn As New OleDbConnection(gblConnectionString)
            Using da As New OleDbDataAdapter(sql, cn)
                For Each value In values
                    da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
                Next
                da.Fill(table)
            End Using
        End Using
        Return table
    End Function

    ''' <summary>
    ''' The page starts two weeks before currYW and moves pageSize weeks per page; it holds the
    ''' weeks from StartWeek up to EndWeek. The financial weeks are those of the year holding
    ''' StartWeek (week 27 to week 26).
    ''' </summary>
    Public Function GetDataEntryPageYW(currYW As String, pageNo As Integer, pageSize As Integer) As DataEntryPage
        Dim result As New DataEntryPage
        result.StartWeek = clsYearWeekDates.AddToYW(clsYearWeekDates.AddToYW(currYW, -2), pageSize * pageNo)
        result.EndWeek = clsYearWeekDates.AddToYW(result.StartWeek, pageSize)
        Dim yy As Integer = CInt(Mid(result.StartWeek, 1, 2))
        If Mid(result.StartWeek, 3, 2) >= "27" Then
            result.FinancialStartWeek = ZeroFill(yy, 2) & "27"
            result.FinancialEndWeek = ZeroFill(yy + 1, 2) & "26"
        Else
            result.FinancialStartWeek = ZeroFill(yy - 1, 2) & "27"
            result.FinancialEndWeek = ZeroFill(yy, 2) & "26"
        End If
        Return result
    End Function

    ''' <summary>
    ''' The week after yw, or "" when yw is not a year-week.
    ''' </summary>
    Public Shared Function GetNextYearWeek(yw As String) As String
        Try
            Return clsYearWeekDates.AddToYW(yw, 1)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The child's booked sessions (EntryType 2) of the weeks from startYearWeek to endYearWeek,
    ''' in date order.
    ''' </summary>
    Public Function GetBookingsData(startYearWeek As String, endYearWeek As String, childID As Integer) As DataTable
        Return QueryTable("Select * From Transactions Where YearWeek Between ? And ? And ChildID = ? And EntryType = ? Order By TransDate",
                          startYearWeek, endYearWeek, childID, CInt(EntryTypes.Fees))
    End Function

    ''' <summary>
    ''' The child's weekly booking template, with its session's guid, name, cost and hours.
    ''' </summary>
    Public Function GetTemplateData(childGuid As String) As DataTable
        Return QueryTable("Select b.*, s.SessionsGuid, s.Name As SessionName, s.Cost As Amount, s.Hours From Bookings As b Left Join Sessions As s On b.SessionID = s.ID " &
                          "Where b.ChildGuid = ? Order By b.DayOfWeekNo", childGuid)
    End Function

    ''' <summary>
    ''' A copy of the week's rows of the bookings data, keeping whether each is new or changed.
    ''' </summary>
    Public Function GetBookingDetail(bookingsData As DataTable, yw As String, childID As Integer) As DataTable
        Dim week As DataTable = bookingsData.Clone()
        For Each row As DataRow In bookingsData.Select($"YearWeek = '{yw.Replace("'", "''")}' And ChildID = {childID}", "TransDate")
            week.ImportRow(row)
        Next
        Return week
    End Function

    ''' <summary>
    ''' One row per week from startWeek to endWeek: the hours booked on each day and whether a
    ''' day has a generated fee, an absence or an excursion.
    ''' </summary>
    Public Function GetBookingSummary(startWeek As String, endWeek As String, childID As Integer, bookingData As DataTable) As DataTable
        Dim dtSummary As New DataTable
        dtSummary.Columns.Add("YearWeek", GetType(String))
        dtSummary.Columns.Add("WeekEnding", GetType(Date))
        For Each dayName In DayNames
            dtSummary.Columns.Add(dayName, GetType(Decimal))
            dtSummary.Columns.Add(dayName & "Gen", GetType(Boolean))
            dtSummary.Columns.Add(dayName & "HasAbsence", GetType(Boolean))
            dtSummary.Columns.Add(dayName & "Excursion", GetType(Boolean))
        Next

        If endWeek < startWeek Then
            Throw New Exception("Invalid yearweek End Week must be More than Start Week")
        End If
        Dim yw As String = startWeek
        Do While yw <= endWeek
            Dim rowSummary As DataRow = dtSummary.NewRow()
            rowSummary("YearWeek") = yw
            rowSummary("WeekEnding") = clsYearWeekDates.GetMondayDateFromYW(yw).AddDays(6)
            updateSummaryForYW(rowSummary, bookingData)
            dtSummary.Rows.Add(rowSummary)
            yw = GetNextYearWeek(yw)
        Loop
        Return dtSummary
    End Function

    Private Shared ReadOnly DayNames As String() = {"Mon", "Tue", "Wed", "Thu", "Fri", "Sat", "Sun"}

    Public Sub updateSummaryForYW(summRow As DataRow, bookingData As DataTable)
        If summRow Is Nothing OrElse bookingData Is Nothing Then Return
        Dim day As Date = clsYearWeekDates.GetMondayDateFromYW(CStr(summRow("YearWeek")))
        For Each dayName In DayNames
            Dim onDay As String = $"TransDate = #{day:MM\/dd\/yyyy}#"
            summRow(dayName) = bookingData.Compute("Sum(Hours)", onDay)
            summRow(dayName & "Gen") = CInt(bookingData.Compute("Count(YearWeek)", onDay & " And FeeGenerated = True")) > 0
            summRow(dayName & "HasAbsence") = CInt(bookingData.Compute("Count(YearWeek)", onDay & " And Absent = True")) > 0
            summRow(dayName & "Excursion") = CInt(bookingData.Compute("Count(YearWeek)", onDay & " And ExcursionID > 0")) > 0
            day = day.AddDays(1)
        Next
    End Sub

    ''' <summary>
    ''' The child's booked sessions of one week for the type of care (all types for LongDayCare),
    ''' in date order, with the Session and EmptyAdded (False) columns frmDataEntryWeek uses.
    ''' </summary>
    Public Function GetDataEntryDetail(yw As String, childID As Integer, careType As TypeOfCare) As DataTable
        Dim detail As DataTable
        If careType = TypeOfCare.LongDayCare Then
            detail = QueryTable("Select * From Transactions Where YearWeek = ? And ChildID = ? And EntryType = ? Order By TransDate",
                                yw, childID, CInt(EntryTypes.Fees))
        Else
            detail = QueryTable("Select * From Transactions Where YearWeek = ? And ChildID = ? And EntryType = ? And TOC = ? Order By TransDate",
                                yw, childID, CInt(EntryTypes.Fees), CInt(careType))
        End If
        detail.Columns.Add("Session", GetType(String))
        detail.Columns.Add(New DataColumn("EmptyAdded", GetType(Boolean)) With {.DefaultValue = False})
        Return detail
    End Function

    ''' <summary>
    ''' Per class, the number of bookings on each day of the week, with an indented "Absences"
    ''' row under a class that has any absence.
    ''' </summary>
    Public Function GetCentreBookingSummary(yw As String, childID As Integer) As DataTable
        Dim rtnTable As New DataTable
        rtnTable.Columns.Add("Class", GetType(String))
        For Each dayName In DayNames
            rtnTable.Columns.Add(dayName, GetType(Integer))
        Next

        Dim bookings As DataTable = QueryTable("Select Classifications.Name As ClassName, Transactions.TransDate, Transactions.Absent " &
                                               "From (Transactions Inner Join Sessions On Transactions.EntryID = Sessions.ID) " &
                                               "Inner Join Classifications On Sessions.ClassID = Classifications.ID " &
                                               "Where Transactions.YearWeek = ? And Transactions.EntryType = ? Order By Classifications.Name",
                                               yw, CInt(EntryTypes.Fees))
        Dim monday As Date = clsYearWeekDates.GetMondayDateFromYW(yw)
        For Each className In bookings.AsEnumerable().Select(Function(r) $"{r("ClassName")}").Distinct()
            Dim classRow As DataRow = rtnTable.NewRow()
            Dim absenceRow As DataRow = rtnTable.NewRow()
            classRow("Class") = className
            absenceRow("Class") = "    Absences"
            Dim hasAbsence As Boolean = False
            For i = 0 To 6
                Dim day As Date = monday.AddDays(i)
                Dim onDay = bookings.AsEnumerable().Where(Function(r) $"{r("ClassName")}" = className AndAlso DateCheck(r("TransDate")).Date = day)
                classRow(DayNames(i)) = onDay.Count()
                absenceRow(DayNames(i)) = onDay.Count(Function(r) BoolCheck(r("Absent")))
                hasAbsence = hasAbsence OrElse CInt(absenceRow(DayNames(i))) > 0
            Next
            rtnTable.Rows.Add(classRow)
            If hasAbsence Then rtnTable.Rows.Add(absenceRow)
        Next
        Return rtnTable
    End Function

    ''' <summary>
    ''' The centre's CCB approval ID for the type of care.
    ''' </summary>
    Public Shared Function GetApprovalID(careType As TypeOfCare) As String
        Select Case careType
            Case TypeOfCare.LongDayCare : Return clsCentreDetails.ServiceCCBApprovalIDLDC
            Case TypeOfCare.BeforeSchoolCare : Return clsCentreDetails.ServiceCCBApprovalIDBSC
            Case TypeOfCare.AfterSchoolCare : Return clsCentreDetails.ServiceCCBApprovalIDASC
            Case TypeOfCare.VacationalCare : Return clsCentreDetails.ServiceCCBApprovalIDVAC
            Case TypeOfCare.OccasionalCare : Return clsCentreDetails.ServiceCCBApprovalIDOCC
            Case TypeOfCare.PreSchoolCare : Return clsCentreDetails.ServiceCCBApprovalIDPS
            Case TypeOfCare.FamilyDayCare : Return clsCentreDetails.ServiceCCBApprovalIDFDC
            Case TypeOfCare.Nanny : Return clsCentreDetails.ServiceCCBApprovalIDNAN
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' The child's enrolment under the centre's approval for the type of care that covers the
    ''' date (the latest starting one), not cancelled or disabled; a blank row when there is none.
    ''' </summary>
    Public Shared Function GetEnrolmentDetails(childID As Integer, onDate As Date, careType As TypeOfCare) As DataRow
        Dim table As DataTable = QueryTable("Select * From CCMSEnrolments Where ChildID = ? And CCBApprovalID = ? And StartDate <= ? " &
                                            "And (EndDate Is Null Or EndDate = 0 Or EndDate >= ?) And Status <> 'Cancelled' And DisabledByUser = False " &
                                            "Order By StartDate Desc",
                                            childID, If(GetApprovalID(careType), ""), onDate.Date, onDate.Date)
        Return If(table.Rows.Count > 0, table.Rows(0), table.NewRow())
    End Function

    ''' <summary>
    ''' The FaCSIA enrolment ID of GetEnrolmentDetails, or "".
    ''' </summary>
    Public Shared Function GetEnrolmentID(childID As Integer, onDate As Date, careType As TypeOfCare) As String
        Return dbNullCheck(GetEnrolmentDetails(childID, onDate, careType)("FaCSIAEnrolmentID"))
    End Function

    ''' <summary>
    ''' The inclusion support case of the enrolment that covers the date, or "".
    ''' </summary>
    Public Shared Function GetISSCaseID(enrolmentID As String, onDate As Date) As String
        Dim table As DataTable = QueryTable("Select ISCaseID From ISCase Where EnrolmentID = ? And ISCaseStartDate <= ? " &
                                            "And (ISCaseEndDate Is Null Or ISCaseEndDate >= ?) Order By ISCaseStartDate Desc",
                                            If(enrolmentID, ""), onDate.Date, onDate.Date)
        Return If(table.Rows.Count > 0, dbNullCheck(table.Rows(0)("ISCaseID")), "")
    End Function

    ''' <summary>
    ''' The approved days and hours of the case, such as "Monday 5, Tuesday 5".
    ''' </summary>
    Public Shared Function getISSDaysApproved(isCaseID As String, enrolmentID As String) As String
        Dim table As DataTable = QueryTable("Select DayOfCare, DayHours From ISCaseHours Where ISCaseID = ? And FACSIAEnrolmentID = ?",
                                            If(isCaseID, ""), If(enrolmentID, ""))
        Return String.Join(", ", table.AsEnumerable().Select(Function(r) $"{r("DayOfCare")} {r("DayHours")}".Trim))
    End Function

    ''' <summary>
    ''' The case's period as "dd/MM/yyyy - dd/MM/yyyy" (the end left blank while open).
    ''' </summary>
    Public Shared Function getISSStartEnd(isCaseID As String, enrolmentID As String) As String
        Dim table As DataTable = QueryTable("Select ISCaseStartDate, ISCaseEndDate From ISCase Where ISCaseID = ? And EnrolmentID = ?",
                                            If(isCaseID, ""), If(enrolmentID, ""))
        If table.Rows.Count = 0 Then Return ""
        Dim row As DataRow = table.Rows(0)
        Return $"{DateCheck(row("ISCaseStartDate")):dd/MM/yyyy} - " & If(IsDBNull(row("ISCaseEndDate")), "", $"{DateCheck(row("ISCaseEndDate")):dd/MM/yyyy}")
    End Function

    ''' <summary>
    ''' Session types offered for the type of care: ordinary and absence hours for every care,
    ''' plus the inclusion support and pre-school kinds where they apply.
    ''' </summary>
    Private Shared Function SessionTypesFor(careType As TypeOfCare) As String()
        Dim types As New List(Of String) From {"Hrs", "Hrs Absence", "Hrs Additional Absence", "Make Up Day", "Zero Fee Session"}
        Select Case careType
            Case TypeOfCare.Nanny
                types.Add("Nanny Std Hrs")
            Case TypeOfCare.PreSchoolCare
                types.Add("Pupil Free Day Absence")
        End Select
        types.AddRange({"ISS Regular Hrs", "ISS T1 Hrs", "ISS T2 Hrs", "ISS Pupil Free Day Hrs", "ISS Absence", "FSF Hrs"})
        Return types.ToArray()
    End Function

    Public Shared Sub LoadSessionTypeCombo(careType As TypeOfCare, items As ComboBox.ObjectCollection)
        items.Clear()
        items.AddRange(SessionTypesFor(careType))
    End Sub

    Public Shared Sub LoadSessionTypeCombo(careType As TypeOfCare, column As Janus.Windows.GridEX.GridEXColumn)
        column.ValueList.Clear()
        For Each sessionType In SessionTypesFor(careType)
            column.ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem(sessionType, sessionType))
        Next
    End Sub

    Public Shared Sub LoadSessionTypeCombo(centreType As TypeOfCentre, column As Janus.Windows.GridEX.GridEXColumn)
        LoadSessionTypeCombo(CareOfCentre(centreType), column)
    End Sub

    Private Shared Function CareOfCentre(centreType As TypeOfCentre) As TypeOfCare
        Select Case centreType
            Case TypeOfCentre.OSHC : Return TypeOfCare.BeforeSchoolCare
            Case TypeOfCentre.Occasional : Return TypeOfCare.OccasionalCare
            Case TypeOfCentre.PreSchool : Return TypeOfCare.PreSchoolCare
            Case TypeOfCentre.FamilyDayCare : Return TypeOfCare.FamilyDayCare
            Case TypeOfCentre.Nanny : Return TypeOfCare.Nanny
        End Select
        Return TypeOfCare.LongDayCare
    End Function

    ''' <summary>
    ''' The care codes a centre of the type offers (LDC, BSC/ASC/VAC, OCC, PSC, FDC, NAN).
    ''' </summary>
    Public Shared Sub LoadTypeOfCareCombo(centreType As Integer, items As ComboBox.ObjectCollection)
        items.Clear()
        Select Case CType(centreType, TypeOfCentre)
            Case TypeOfCentre.OSHC : items.AddRange({"BSC", "ASC", "VAC"})
            Case TypeOfCentre.Occasional : items.Add("OCC")
            Case TypeOfCentre.PreSchool : items.Add("PSC")
            Case TypeOfCentre.FamilyDayCare : items.Add("FDC")
            Case TypeOfCentre.Nanny : items.Add("NAN")
            Case Else : items.Add("LDC")
        End Select
    End Sub

End Class

Public Class GenerateProgressEventArgs
    Inherits EventArgs
    Public Property TotalProcessed As Integer
    Public Property TotalRecords As Integer
    Public Property TotalFeeGenerated As Decimal
End Class

Public Class GenerateMessageEventArgs
    Inherits EventArgs
    Public Property Message As String
End Class
