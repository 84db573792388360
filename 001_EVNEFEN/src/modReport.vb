''' <summary>
''' Builds and shows a weekly bookings summary for one year-week and type value. Each matching
''' transaction is read from the database and placed in an age group, either school age or a band
''' derived from the child's date of birth. It is then counted against its weekday in an in-memory
''' table that has one row per age group and session. The filled DataSet is bound to the bookings
''' report, along with formula fields for the week, the centre name and the week-ending date. The
''' report is then shown in a modal viewer.
''' </summary>
Module modReport
    Public Sub ShowBookingsReport(ByVal yw As String, ByVal toc As Integer)
        ' The table columns must match the fields the report is designed against, because the
        ' DataSet is passed to it unchanged.
        Dim ds As New DataSet("BookingsReport")
        Dim dt As New DataTable("Bookings")
        ds.Tables.Add(dt)

        dt.Columns.Add("AgeGroup", GetType(String))
        dt.Columns.Add("SessionID", GetType(Integer))
        dt.Columns.Add("SessionName", GetType(String))
        dt.Columns.Add("Monday", GetType(Integer))
        dt.Columns.Add("Tuesday", GetType(Integer))
        dt.Columns.Add("Wednesday", GetType(Integer))
        dt.Columns.Add("Thursday", GetType(Integer))
        dt.Columns.Add("Friday", GetType(Integer))

        Dim myConnect As New OleDb.OleDbConnection(gblConnectionString)
        Dim command As New OleDb.OleDbCommand
        ' Rows come back ordered by classification name and then session name, so report rows are
        ' added in that order the first time each session appears.
        command.CommandText = "Select Transactions.ID,Transactions.DayOfWeekNo, Children.ID as ChildID, Children.DOB,Children.SchoolAge ,Sessions.ID as SessionID, Sessions.Name as SessionName,Classifications.Name as ClassName " & _
          "From   Transactions,Children,Sessions,Classifications  where Transactions.ChildID = Children.ID and Transactions.EntryID = Sessions.ID and Sessions.ClassID = Classifications.ID  and Transactions.YearWeek = ? and Transactions.TOC = " & toc & " order by Classifications.Name, Sessions.Name"
        ' A Nothing year-week is sent as an empty string, so the query still runs and simply
        ' matches no rows.
        command.Parameters.AddWithValue("@YearWeek", If(yw, ""))

        command.Connection = myConnect
        Try
            myConnect.Open()
            Dim objDR = command.ExecuteReader
            ' Maps an age-group-plus-session key to its DataRow, so repeat bookings for the same
            ' pair add to one row instead of creating duplicates.
            Dim ht As New Hashtable
            Dim reccounter As Integer = 0


            Dim yearsOld As Integer

            While objDR.Read
                Dim ageGroup As String
                ' Reset for each record, so a child with no DOB keeps 0 and lands in the "0-24"
                ' band.
                yearsOld = 0
                If BoolCheck(objDR("SchoolAge")) = True Then
                    ageGroup = "School Age"
                Else
                    If Not IsDBNull(objDR("DOB")) Then
                        ' Whole years are found by subtracting years and taking one off if this
                        ' year's birthday is still to come. For example, a year difference of 3
                        ' with the birth month later than the current month gives 2, which is
                        ' "25-36".
                        yearsOld = Today.Year - CDate(objDR("DOB")).Year
                        If Today.Month < CDate(objDR("DOB")).Month Then
                            yearsOld -= 1
                        ElseIf Today.Month = CDate(objDR("DOB")).Month Then
                            If Today.Day < CDate(objDR("DOB")).Day Then
                                yearsOld -= 1
                            End If
                        End If
                    End If
                    Select Case yearsOld
                        Case 0, 1
                            ageGroup = "0-24"
                        Case 2
                            ageGroup = "25-36"
                        Case Else
                            ageGroup = "36+"
                    End Select
                End If

                Dim day As String = ""
                ' The text value is compared against integer cases, and VB converts it for the
                ' comparison. Values 2 to 6 are Monday to Friday, and any other day, such as a
                ' weekend, is skipped.
                Select Case objDR("DayOfWeekNo").ToString
                    Case 2
                        day = "Monday"
                    Case 3
                        day = "Tuesday"
                    Case 4
                        day = "Wednesday"
                    Case 5
                        day = "Thursday"
                    Case 6
                        day = "Friday"
                End Select
                If day = "" Then
                    Continue While
                End If


                Dim sessionname As String = objDR("ClassName").ToString & " - " & objDR("SessionName").ToString
                Dim dr As DataRow
                ' The key is the group text joined to the session ID, for example "School Age12".
                If ht.ContainsKey(ageGroup & objDR("SessionID").ToString) Then
                    dr = ht(ageGroup & objDR("SessionID").ToString)
                Else
                    dr = dt.NewRow
                    dr("AgeGroup") = ageGroup
                    dr("SessionID") = objDR("SessionID").ToString
                    dr("SessionName") = sessionname
                    dr("Monday") = 0
                    dr("Tuesday") = 0
                    dr("Wednesday") = 0
                    dr("Thursday") = 0
                    dr("Friday") = 0
                    dt.Rows.Add(dr)
                    ht.Add(ageGroup & objDR("SessionID").ToString, dr)
                End If

                ' New rows start every weekday at 0, so this increment always works on an integer.
                dr(day) += 1
                reccounter += 1
            End While
        Catch ex As Exception
            Throw
        Finally
            ' Runs on success or failure, so the connection is released even when the read throws.
            myConnect.Close()
        End Try

        Dim rpt As New crtBookingsReport
        rpt.SetDataSource(ds)
        ' Formula text is wrapped in single quotes so the report treats it as a string literal.
        ' Apostrophes in the centre name are doubled so they do not end the literal early.
        rpt.DataDefinition.FormulaFields("WeekNo").Text = "'" & yw & "'"
        rpt.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        Dim d = GetMondayDateFromYW(yw)
        ' The week-ending field is set only when the year-week converts to a real Monday. Adding 6
        ' days gives the Sunday of that week.
        If d > Date.MinValue Then
            d = d.AddDays(6)
            rpt.DataDefinition.FormulaFields("WeekEnding").Text = "'" & d.ToString("dd\/MM\/yyyy") & "'"
        End If
        Dim fm As New frmReportsViewer(rpt, "Bookings Report")
        fm.ShowDialog()
        ' ShowDialog blocks until the viewer closes, so the form is disposed only after the user
        ' has finished with it.
        fm.Dispose()
    End Sub
End Module
