' Resolves who counts as the authorised person for a service approval ID, and converts dates for
' week codes, ages and SQL text. SetAuthorisedPersonDetails reads the login's first and last names
' from clsCentreDetails, so those must be set before it runs. It writes its result back into
' shared clsCentreDetails fields, which later callers then read. The code, approval-ID and prefix
' functions translate between one set of integer codes, the service approval IDs held on
' clsCentreDetails, and short prefixes. The date routines read only their arguments, apart from
' the database-type check in FormatDateForDBEntry.
Imports KindyManager.Common

Partial Module modCCMS


    ''' <summary>
    ''' Looks up the logged-in user's Approvals_Users rows for the given approval ID and fills the
    ''' clsCentreDetails authorised-person fields from them. It tries current rows first and falls
    ''' back to rows of any currency only when none exist. AuthorisedWarning is ByRef, so the caller
    ''' sees the warning both in the argument and in the return value.
    ''' </summary>
    Public Function SetAuthorisedPersonDetails(ByVal inCCBApprovalID As String, Optional ByRef AuthorisedWarning As String = Nothing) As String

        Dim ODT As New DataTable()

        ' Single quotes are doubled so the names and ID can sit inside SQL literals. CInt(True) is
        ' -1 in VB, so the filter matches IsCurrent = -1.
        Dim SQL As String = "Select * from Approvals_Users where CCBApprovalID = '" & Replace(inCCBApprovalID, "'", "''") & "' and Lastname = '" & Replace(clsCentreDetails.KMLoginLastName, "'", "''") & "' and Firstname = '" & Replace(clsCentreDetails.KMLoginFirstName, "'", "''") & "' and IsCurrent = " & CInt(True)
        gblDBConnector.FillDataTable(ODT, SQL)
        ODT.TableName = "FindUser"

        If ODT.Rows.Count > 0 Then

            ' Only the first current row is checked, even if several match.
            Dim ODR As DataRow = ODT.Rows(0)

            ' A current row qualifies if it marks the user as either authorised person or key
            ' personnel, with status "Authorised" and the same approval ID text.
            If (ODR("IsAuthorisedPerson") Or ODR("IsKeyPersonnel")) AndAlso ODR("AuthorisationStatus").ToString() = "Authorised" AndAlso ODR("CCBApprovalID").ToString() = inCCBApprovalID Then
                clsCentreDetails.AuthorisedPersonnelFirstName = ODR("FirstName").ToString()
                clsCentreDetails.AuthorisedPersonnelLastName = ODR("LastName").ToString()
                clsCentreDetails.AuthorisedPersonnelID = ODR("SPPersonnelId").ToString()
                clsCentreDetails.AuthorisedIsAuthorised = ODR("IsAuthorisedPerson")
                clsCentreDetails.AuthorisationStatus = ODR("AuthorisationStatus")
                clsCentreDetails.AuthorisedIsKeyPersonnel = ODR("IsKeyPersonnel")


            Else
                ' The login's names are kept, but the personnel ID still comes from the matched
                ' row. AuthorisationStatus and AuthorisedIsKeyPersonnel are left as they were.
                clsCentreDetails.AuthorisedPersonnelFirstName = clsCentreDetails.KMLoginFirstName
                clsCentreDetails.AuthorisedPersonnelLastName = clsCentreDetails.KMLoginLastName
                clsCentreDetails.AuthorisedPersonnelID = ODR("SPPersonnelId").ToString()
                AuthorisedWarning = "Current User not Authorised Yet"
                clsCentreDetails.AuthorisedIsAuthorised = False
            End If

        Else
            ' The fallback query drops the IsCurrent filter. Rows of any currency are then
            ' scanned.
            SQL = "Select * from Approvals_Users where CCBApprovalID = '" & Replace(inCCBApprovalID, "'", "''") & "' and Lastname = '" & Replace(clsCentreDetails.KMLoginLastName, "'", "''") & "' and Firstname = '" & Replace(clsCentreDetails.KMLoginFirstName, "'", "''") & "'"
            ODT.Clear()
            gblDBConnector.FillDataTable(ODT, SQL)
            ODT.TableName = "FindUser"

            clsCentreDetails.AuthorisedIsAuthorised = False
            ' The loop has no exit, so when several rows qualify the last one's details remain.
            ' Here only IsAuthorisedPerson counts; a row that is only key personnel never
            ' qualifies.
            For Each ODR As DataRow In ODT.Rows
                If ODR("IsAuthorisedPerson") = True Then
                    If ODR("IsAuthorisedPerson") AndAlso ODR("AuthorisationStatus").ToString() = "Authorised" AndAlso ODR("CCBApprovalID").ToString() = inCCBApprovalID Then
                        clsCentreDetails.AuthorisedPersonnelFirstName = ODR("FirstName").ToString()
                        clsCentreDetails.AuthorisedPersonnelLastName = ODR("LastName").ToString()
                        clsCentreDetails.AuthorisedPersonnelID = ODR("SPPersonnelId").ToString()
                        clsCentreDetails.AuthorisedIsAuthorised = ODR("IsAuthorisedPerson")
                        clsCentreDetails.AuthorisationStatus = ODR("AuthorisationStatus")
                    End If

                End If

            Next

            ' No row, or no row that qualifies: the login's names and the warning, as for a current
            ' row that fails the check, so no earlier approval's details stay.
            If Not clsCentreDetails.AuthorisedIsAuthorised Then
                clsCentreDetails.AuthorisedPersonnelFirstName = clsCentreDetails.KMLoginFirstName
                clsCentreDetails.AuthorisedPersonnelLastName = clsCentreDetails.KMLoginLastName
                clsCentreDetails.AuthorisedPersonnelID = clsCentreDetails.AuthorisedPersonnelID
                clsCentreDetails.AuthorisedIsAuthorised = False
                AuthorisedWarning = "Current User not Authorised Yet"

            End If

        End If
        ' When the user qualifies, the warning is whatever the caller passed in, because neither
        ' qualifying branch assigns it.
        Return AuthorisedWarning


    End Function

    ''' <summary>
    ''' Maps an integer code to the matching service approval ID on clsCentreDetails. For example, 2
    ''' gives ServiceCCBApprovalIDASC, and any code outside the eight cases gives "".
    ''' </summary>
    Public Function GetCCBAprovalID(ByVal CCBApprovalValue As Integer) As String

        Dim LColID As String = ""

        Select Case CCBApprovalValue

            Case 2
                LColID = clsCentreDetails.ServiceCCBApprovalIDASC
            Case 1
                LColID = clsCentreDetails.ServiceCCBApprovalIDBSC
            Case 8
                LColID = clsCentreDetails.ServiceCCBApprovalIDFDC
            Case 0
                LColID = clsCentreDetails.ServiceCCBApprovalIDLDC
            Case 9
                LColID = clsCentreDetails.ServiceCCBApprovalIDNAN
            Case 5
                LColID = clsCentreDetails.ServiceCCBApprovalIDOCC
            Case 7
                LColID = clsCentreDetails.ServiceCCBApprovalIDPS
            Case 3
                LColID = clsCentreDetails.ServiceCCBApprovalIDVAC


        End Select

        Return LColID
    End Function

    ''' <summary>
    ''' The inverse of GetCCBAprovalID. Cases are tried in order, so if two service IDs hold the
    ''' same text, the earlier case's code wins. No match returns -1.
    ''' </summary>
    Public Function GetCCBApprovalValue(ByVal CCBApprovalID As String) As Integer

        Dim LColID As Integer = -1

        Select Case CCBApprovalID

            Case clsCentreDetails.ServiceCCBApprovalIDASC
                LColID = 2

            Case clsCentreDetails.ServiceCCBApprovalIDBSC
                LColID = 1

            Case clsCentreDetails.ServiceCCBApprovalIDFDC
                LColID = 8

            Case clsCentreDetails.ServiceCCBApprovalIDLDC
                LColID = 0

            Case clsCentreDetails.ServiceCCBApprovalIDNAN
                LColID = 9

            Case clsCentreDetails.ServiceCCBApprovalIDOCC
                LColID = 5

            Case clsCentreDetails.ServiceCCBApprovalIDPS
                LColID = 7

            Case clsCentreDetails.ServiceCCBApprovalIDVAC
                LColID = 3

        End Select

        Return LColID
    End Function

    ''' <summary>
    ''' Uses the same code table as GetCCBAprovalID but returns the literal prefix. For example, 7
    ''' gives "PS", and unknown codes give "".
    ''' </summary>
    Public Function GetCCBAprovalPreFix(ByVal CCBApprovalValue As Integer) As String

        Dim LColID As String = ""

        Select Case CCBApprovalValue

            Case 2
                LColID = "ASC"
            Case 1
                LColID = "BSC"
            Case 8
                LColID = "FDC"
            Case 0
                LColID = "LDC"
            Case 9
                LColID = "NAN"
            Case 5
                LColID = "OCC"
            Case 7
                LColID = "PS"
            Case 3
                LColID = "VAC"

        End Select

        Return LColID
    End Function


End Module


Module modDateRoutines

    ''' <summary>
    ''' Takes a "YYWW" code and returns the Monday of week WW. For "1503", the start is 5 Jan 2015
    ''' and the loop adds 7 days twice, giving 19 Jan 2015.
    ''' </summary>
    Public Function GetMondayDateFromYW(ByVal inYearWeek As String) As DateTime

        Dim LResult As DateTime
        Dim LWk As Integer

        ' Each year's week 1 starts on its first Monday; years without an entry here take it from
        ' clsYearWeekDates. A non-numeric prefix leaves the start at the default DateTime value.
        Select Case Mid(inYearWeek, 1, 2)
            Case "07"
                LResult = #1/1/2007#
            Case "08"
                LResult = #1/7/2008#
            Case "09"
                LResult = #1/5/2009#
            Case "10"
                LResult = #1/4/2010#
            Case "11"
                LResult = #1/3/2011#
            Case "12"
                LResult = #1/2/2012#
            Case "13"
                LResult = #1/7/2013#
            Case "14"
                LResult = #1/6/2014#
            Case "15"
                LResult = #1/5/2015#
            Case "16"
                LResult = #1/4/2016#
            Case "17"
                LResult = #1/2/2017#
            Case "18"
                LResult = #1/1/2018#
            Case "19"
                LResult = #1/7/2019#
            Case "20"
                LResult = #1/6/2020#
            Case "21"
                LResult = #1/4/2021#
            Case "22"
                LResult = #1/3/2022#
            Case Else
                If IsNumeric(Mid(inYearWeek, 1, 2)) Then LResult = clsYearWeekDates.GetFirstMondayOfYear(2000 + CInt(Mid(inYearWeek, 1, 2)))
        End Select

        Try
            LWk = 1
            ' A code of three characters or fewer returns the week-1 Monday unchanged, and so does
            ' week "00" or "01".
            If (inYearWeek.Trim.Length > 3) Then
                While (CInt(inYearWeek.Substring(2, 2)) > LWk)
                    LWk += 1
                    LResult = DateAdd(DateInterval.Day, 7, LResult)
                End While
            End If
        Catch ex As Exception
            ' A non-numeric week part makes CInt throw. The result is then Nothing, which is the
            ' default DateTime value.
            LResult = Nothing

        End Try

        Return LResult
    End Function

    ''' <summary>
    ''' Moves a date back to the Monday of its Monday-to-Sunday week and keeps the time of day. A
    ''' Wednesday (DayOfWeek 3) goes back 2 days, and a Sunday (0) goes back 6.
    ''' </summary>
    Public Function GetMondayDate(ByVal dt As DateTime) As DateTime

        If (dt.DayOfWeek = 0) Then
            GetMondayDate = dt.AddDays(-6)
        Else
            Return dt.AddDays(-1 * (dt.DayOfWeek - 1))
        End If

    End Function
    ''' <summary>
    ''' Retruns the Ages of Children Based on the Inputs Passes
    ''' </summary>
    ''' <param name="DOB">DOB of the Chiold</param>
    ''' <param name="DisplayFormat">How its to be diplsayed YM, YearMonth, YeataMonthDay</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAge(ByVal DOB As DateTime, ByVal DisplayFormat As String) As String
        Dim intYears As Int32
        Dim intMonths As Int32
        Dim intDays As Int32
        Dim dtmBirthDayThisYear As DateTime

        GetAge = ""

        Try
            ' In VB arithmetic, True is -1. When this year's birthday is still ahead, a year is
            ' therefore taken off and 12 months are added. DOB 20 Sep 2015 on 10 Mar 2024 gives 8
            ' years and 3 - 9 + 12 = 6 months.
            dtmBirthDayThisYear = DateSerial(Year(Now), Month(DOB), DateAndTime.Day(DOB))
            intYears = Year(Now) - Year(DOB) + (dtmBirthDayThisYear > Now)
            intMonths = Month(Now) - Month(DOB) - (12 * (dtmBirthDayThisYear > Now))
            intDays = DateAndTime.Day(Now) - DateAndTime.Day(DOB)

            ' A day count below zero borrows a month. DateSerial with day 0 gives the last day of
            ' the previous month, so in the example the days become 29 - 10 = 19, the months
            ' become 5, and the result is "8y5m".
            If intDays < 0 Then
                intMonths -= 1
                intDays = DateAndTime.Day(DateSerial(Year(Now), Month(Now), 0)) + intDays
            End If


            ' A DisplayFormat matching none of the three strings returns "". Any exception returns
            ' Nothing.
            If DisplayFormat = "YM" Then GetAge = CStr(intYears) & "y" & CStr(intMonths) & "m"
            If DisplayFormat = "YearMonthDay" Then GetAge = CStr(intYears) & "yrs " & CStr(intMonths) & "mth " & CStr(intDays) & "days"
            If DisplayFormat = "YearMonth" Then GetAge = CStr(intYears) & "yrs " & CStr(intMonths) & "mth"

            Return GetAge
        Catch ex As Exception
            Return Nothing
        End Try


    End Function

    ''' <summary>
    ''' An empty value gives the unquoted SQL keyword NULL. Otherwise CDate parses the text, and
    ''' CDate throws when the text is not a date.
    ''' </summary>
    Public Function FormatDateForDBEntry(ByVal Value As String) As String

        If Len(Value) = 0 Then
            Return "NULL"
        End If

        Dim D As DateTime
        Dim S As String
        D = CDate(Value)


        'this is for ACCESS
        If gblXMLDB.DatabaseType = "ACCDB" Then

            ' Access wants #month/day/year#. For 5 Mar 2024 this gives #3/5/2024#.
            S = DateAndTime.Month(D) & "/" & DateAndTime.Day(D) & "/" & DateAndTime.Year(D)
            S = "#" & S & "#"

        Else
            ' Other databases get a quoted year-month-day literal without zero padding, for
            ' example '2024-3-5'.
            S = DateAndTime.Year(D) & "-" & DateAndTime.Month(D) & "-" & DateAndTime.Day(D)
            S = "'" & S & "'"
        End If

        Return S

    End Function

    Function CalcAge(ByVal inDOBofChild As DateTime, ByVal inReportDate As DateTime) As String

        If IsDate(inDOBofChild) And IsDate(inReportDate) Then
            ' DateDiff counts month boundaries crossed, so a month not yet completed (31 Jan to 1
            ' Feb) is taken off again. For 38 months the result is "3Y 2M".
            Dim ageMonths As Integer = CInt(DateDiff(DateInterval.Month, inDOBofChild, inReportDate))
            If inDOBofChild.AddMonths(ageMonths) > inReportDate Then ageMonths -= 1
            ' Floor and Mod split the completed months into whole years plus remaining months.
            Dim ageYears As Integer = CInt(Math.Floor(ageMonths / 12))
            ageMonths = ageMonths Mod 12

            Return "" & ageYears & "Y " & ageMonths & "M"
        Else
            Return ""
        End If

    End Function
End Module
