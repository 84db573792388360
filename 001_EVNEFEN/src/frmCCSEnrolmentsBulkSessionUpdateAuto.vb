Imports System.Data.OleDb
Imports Autofac
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Entities.Enrolments

''' <summary>
''' Brings the fee of every enrolment session into line with the current cost of its session: the
''' sessions whose fee differs are listed, and for each enrolment ticked the new fees are saved and
''' the enrolment is sent to CCS again with all its sessions.
''' </summary>
Public Class frmCCSEnrolmentsBulkSessionUpdateAuto

    ''' <summary>
    ''' The sessions are listed as soon as the form opens, so the grid is filled before the user can
    ''' tick or update anything.
    ''' </summary>
    Private Sub frmCCSEnrolmentsBulkSessionUpdateAuto_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadSessions()
    End Sub

    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using da As New OleDbDataAdapter(sql, gblDBConnector.GetConnectionString())
            For Each value In values
                ' Parameters.Count is read before each Add, so the values are named @p0, @p1, @p2
                ' in turn.
                da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
            Next
            da.Fill(table)
        End Using
        Return table
    End Function

    ''' <summary>
    ''' Each call opens its own connection and runs one statement. Every update is therefore
    ''' committed on its own, and no transaction spans the rows of one enrolment.
    ''' </summary>
    Private Shared Sub Execute(sql As String, ParamArray values As Object())
        Using cn As New OleDbConnection(gblDBConnector.GetConnectionString()), cmd As New OleDbCommand(sql, cn)
            For Each value In values
                cmd.Parameters.AddWithValue("@p" & cmd.Parameters.Count, value)
            Next
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub LoadSessions()
        ' Only enrolments with an enrolmentID are read, and only sessions whose saved
        ' standardAmount differs from the session's Cost. A saved 120 against a Cost of 125 is
        ' listed; equal amounts are left out. Access needs the nested parentheses to chain the
        ' three joins.
        Dim changes = QueryTable("Select s.enrolmentSessionsGuid, e.EnrolmentGuid, e.enrolmentID, c.FirstName, c.Surname, ses.Name, s.sessionDay, s.standardAmount, ses.Cost
                                  From ((CCSEnrolmentSessions As s Inner Join CCSEnrolments As e On s.enrolmentGuid = e.EnrolmentGuid)
                                        Inner Join Sessions As ses On s.SessionsGuid = ses.SessionsGuid)
                                        Inner Join Children As c On e.childGuid = c.ChildrenGuid
                                  Where e.enrolmentID Is Not Null And s.standardAmount <> ses.Cost
                                  Order By c.Surname, c.FirstName, e.enrolmentID")
        ' The grid gets its own table so that Selected can be a Boolean check box and the fees are
        ' typed as Decimal.
        Dim table As New DataTable
        table.Columns.Add("Selected", GetType(Boolean))
        table.Columns.Add("ChildName")
        table.Columns.Add("EnrolmentId")
        table.Columns.Add("SessionName")
        table.Columns.Add("SessionDay")
        table.Columns.Add("CurrentFee", GetType(Decimal))
        table.Columns.Add("NewFee", GetType(Decimal))
        table.Columns.Add("Result")
        table.Columns.Add("EnrolmentSessionGuid")
        table.Columns.Add("EnrolmentGuid")
        For Each row As DataRow In changes.Rows
            ' Every row starts ticked. Result stays empty until an update runs, and the two guid
            ' values are kept for the update.
            table.Rows.Add(True, $"{row("Surname")}, {row("FirstName")}", row("enrolmentID"), row("Name"), row("sessionDay"), DecCheck(row("standardAmount")), DecCheck(row("Cost")),
                           DBNull.Value, row("enrolmentSessionsGuid"), row("EnrolmentGuid"))
        Next
        grdSessions.DataSource = table
        ' Only the Selected column stays editable. The guid columns are hidden in the grid but
        ' remain in the bound table for btnUpdate_Click.
        For Each column As DataGridViewColumn In grdSessions.Columns
            column.ReadOnly = column.Name <> "Selected"
            column.Visible = Not column.Name.EndsWith("Guid")
        Next
        lblStatus.Text = $"{table.Rows.Count} enrolment session(s) with a fee that differs from the session's cost."
    End Sub

    Private Sub btnList_Click(sender As Object, e As EventArgs) Handles btnList.Click
        LoadSessions()
    End Sub

    ''' <summary>
    ''' The sessions of an enrolment as CCS takes them, from its saved sessions.
    ''' </summary>
    Private Shared Function GetEnrolmentSessions(enrolmentGuid As String, sessionIndicator As String) As List(Of EnrolmentSession)
        ' All saved sessions of the enrolment are read, not only the ticked ones, because the
        ' enrolment is sent to CCS with its full set of sessions. btnUpdate_Click calls this after
        ' saving the new fees, so the updated standardAmount values are the ones sent.
        Dim result As New List(Of EnrolmentSession)
        For Each row As DataRow In QueryTable("Select * From CCSEnrolmentSessions Where enrolmentGuid = ?", enrolmentGuid).Rows
            Dim session As New EnrolmentSession With {
                .SessionType = $"{row("sessionType")}",
                .SessionUnitOfMeasure = $"{row("sessionUnitOfMeasure")}",
                .StandardAmount = DecCheck(row("standardAmount"))}
            ' Sessions of type ROUTIN carry a day, times and a cycle week. Any other type is
            ' treated as casual and carries a description instead.
            If session.SessionType = "ROUTIN" Then
                ' CycleWeekNumber is left unset when the enrolment's session indicator is "C".
                If sessionIndicator <> "C" Then session.CycleWeekNumber = CInt(NumCheck(row("cycleWeekNumber")))
                session.SessionDay = $"{row("sessionDay")}"
                ' The start and end times are stored as dates, so only the time of day is sent. A
                ' null value leaves the property unset.
                If Not IsDBNull(row("startTime")) Then session.StartTime = CDate(row("startTime")).TimeOfDay
                If Not IsDBNull(row("endTime")) Then session.EndTime = CDate(row("endTime")).TimeOfDay
            Else
                session.CasualSessionDescription = $"{row("casualSessionDescription")}"
                ' Hours are sent only when the casual session is measured in SESSIO units.
                If session.SessionUnitOfMeasure = "SESSIO" Then session.HoursInCasualSession = DecCheck(row("hoursInCasualSession"))
            End If
            result.Add(session)
        Next
        Return result
    End Function

    Private Async Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        Dim table = TryCast(grdSessions.DataSource, DataTable)
        ' EndEdit commits a check box the user has just clicked, so that tick reaches the
        ' DataTable before the selection is read.
        grdSessions.EndEdit()
        Dim selected = If(table Is Nothing, New List(Of DataRow), table.AsEnumerable().Where(Function(r) BoolCheck(r("Selected"))).ToList())
        If selected.Count = 0 Then
            Me.ShowErrorMessage("Tick the sessions to update.", "Unsuccessful")
            Exit Sub
        End If

        ' The top panel stays disabled while the awaits run, so a second click cannot start
        ' another pass over the same rows.
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            Dim client = Bootstrap.Container.Resolve(Of EnrolmentsClient)()
            Dim submitted As Integer = 0
            ' Rows are grouped by enrolment, so each enrolment is submitted once however many of
            ' its sessions are ticked. Three ticked rows for enrolment A and one for B give two
            ' submissions.
            For Each enrolmentRows In selected.GroupBy(Function(r) $"{r("EnrolmentGuid")}")
                Dim enrolmentId As String = $"{enrolmentRows.First()("EnrolmentId")}"
                lblStatus.Text = $"Updating enrolment {enrolmentId}..."
                For Each row In enrolmentRows
                    ' The new fees are written before CCS is queried, so they stay saved even when
                    ' the enrolment is not found or the submission fails. That is why those
                    ' results begin with "Fee saved".
                    Execute("Update CCSEnrolmentSessions Set standardAmount = ? Where enrolmentSessionsGuid = ?", row("NewFee"), $"{row("EnrolmentSessionGuid")}")
                Next
                ' Single quotes are doubled for the filter literal: O'B becomes 'O''B'. Only the
                ' first match is used, and its sessions are expanded.
                Dim enrolment = (Await client.For(Of Enrolment)().FilterBy($"enrolmentID eq '{enrolmentId.Replace("'", "''")}'").Expand("Sessions").QueryAsync()).FirstOrDefault()
                Dim result As String
                If enrolment Is Nothing Then
                    result = "Fee saved; CCS holds no such enrolment."
                Else
                    enrolment.Sessions = GetEnrolmentSessions(enrolmentRows.Key, enrolment.SessionIndicator)
                    Dim response = Await client.SubmitEnrolmentAsync(enrolment)
                    If response.Success Then
                        ' The occurrence number from the response is used when present, otherwise
                        ' the enrolment's own. GetValueOrDefault stores 0 when both are missing.
                        Execute("Update CCSEnrolments Set OccurrenceNumber = ?, lastEnrolmentSubmittedTime = ? Where EnrolmentGuid = ?",
                                If(response.Result?.OccurrenceNumber, enrolment.OccurrenceNumber).GetValueOrDefault(), Date.Now, enrolmentRows.Key)
                        result = "Submitted"
                        submitted += 1
                    Else
                        ' Each error becomes "code - message", and the errors are joined with ";
                        ' ".
                        result = "Fee saved; " & String.Join("; ", response.Errors.Select(Function(er) $"{er.Code} - {er.Message}"))
                    End If
                End If
                ' Every row of the group gets the same result and is unticked, so a second click
                ' does not resubmit it.
                For Each row In enrolmentRows
                    row("Result") = result
                    row("Selected") = False
                Next
            Next
            table.AcceptChanges()
            lblStatus.Text = $"{submitted} enrolment(s) updated and submitted to CCS."
        Catch ex As Exception
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub
End Class
