Imports System.Data.OleDb
Imports CCSServiceProxy.CCMS
Imports CCSServiceProxy.CCMS.Entities
Imports CCSServiceProxy.CCMS.Entities.ISCaseClaim

''' <summary>
''' Claims a week's validated inclusion support hours from CCMS: one claim per IS case, of the
''' hours not claimed yet, naming its enrolments and each educator's hours by day. A claim made
''' stamps its sessions as uploaded; the claim is then read back into ISCaseClaim and its ID given
''' to the sessions.
''' </summary>
Public Class frmCreateClaimv2

    ''' <summary>
    ''' The week the grid was last listed for. Upload claims this week, not the text box, so editing
    ''' the box after listing does not change what is claimed.
    ''' </summary>
    Private listedYearWeek As String

    Private Sub frmCreateClaimv2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Date.Today.AddDays(-7))
    End Sub

    Private Shared Function QueryTable(sql As String, ParamArray values As Object()) As DataTable
        Dim table As New DataTable
        Using da As New OleDbDataAdapter(sql, gblDBConnector.GetConnectionString())
            For Each value In values
                da.SelectCommand.Parameters.AddWithValue("@p" & da.SelectCommand.Parameters.Count, value)
            Next
            da.Fill(table)
        End Using
        Return table
    End Function

    ''' <summary>
    ''' Each statement opens and closes its own connection, so consecutive calls share no
    ''' transaction.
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

    ''' <summary>
    ''' Hours as CCMS writes them: 7.5 gives "007:30".
    ''' </summary>
    Private Shared Function FormatHours(hours As Decimal) As String
        ' 0.25 h gives 15 min, "000:15"; 10 h gives 600 min, "010:00". Decimal rounding sends
        ' half-minute ties to the even minute.
        Dim minutes = CInt(Math.Round(hours * 60))
        Return $"{minutes \ 60:000}:{minutes Mod 60:00}"
    End Function

    ''' <summary>
    ''' The week's validated IS hours not claimed yet.
    ''' </summary>
    Private Function GetUnclaimedHours() As DataTable
        ' Only rows of the listed week with positive IS hours, a case, and no upload stamp are
        ' returned. The inner join drops transactions whose enrolment has no CCSEnrolments row.
        Return QueryTable("Select t.AccountTransactionsGUID, t.ISCaseID, t.TransDate, t.ISHours, t.ISEducatorId, t.ISEducatorName, e.enrolmentID
                           From AccountTransactions As t Inner Join CCSEnrolments As e On t.EnrolmentGuid = e.EnrolmentGuid
                           Where t.YearWeek = ? And t.ISHours > 0 And t.ISCaseID Is Not Null And t.ISHoursUploadedDate Is Null
                           Order By t.ISCaseID, t.TransDate", listedYearWeek)
    End Function

    Private Sub LoadClaims()
        ' The trimmed week is kept. btnList validates it before LoadClaims is called.
        listedYearWeek = txtYearWeek.Text.Trim
        Dim table As New DataTable
        table.Columns.Add("Selected", GetType(Boolean))
        table.Columns.Add("ISCaseId")
        table.Columns.Add("Enrolments")
        table.Columns.Add("Educators")
        table.Columns.Add("Hours", GetType(Decimal))
        table.Columns.Add("Result")
        ' Rows are grouped by the case ID as text. Each case becomes one grid row, ticked by
        ' default, with its distinct enrolment IDs and educator names joined by commas, its total
        ' hours and an empty Result.
        For Each claim In GetUnclaimedHours().AsEnumerable().GroupBy(Function(r) $"{r("ISCaseID")}")
            table.Rows.Add(True, claim.Key, String.Join(", ", claim.Select(Function(r) $"{r("enrolmentID")}").Distinct()),
                           String.Join(", ", claim.Select(Function(r) $"{r("ISEducatorName")}").Distinct()), claim.Sum(Function(r) DecCheck(r("ISHours"))), DBNull.Value)
        Next
        grdClaims.DataSource = table
        For Each column As DataGridViewColumn In grdClaims.Columns
            ' Only the tick column can be edited, so the grid cannot change what is claimed beyond
            ' choosing cases.
            column.ReadOnly = column.Name <> "Selected"
        Next
        lblStatus.Text = $"{table.Rows.Count} IS case(s) with hours to claim in week {listedYearWeek}."
    End Sub

    Private Sub btnList_Click(sender As Object, e As EventArgs) Handles btnList.Click
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text.Trim) Then
            Me.ShowErrorMessage("Type the week as YYWW.", "Unsuccessful")
            Exit Sub
        End If
        LoadClaims()
    End Sub

    ''' <summary>
    ''' The claim of one case's hours for the week ending on the Sunday given.
    ''' </summary>
    Private Shared Function CreateClaim(caseId As String, hours As IList(Of DataRow), weekEnding As Date, reference As String) As CreateISCaseClaimInput
        ' Only the first ISCase row and the first payment type row are used. When either is
        ' missing, its field is sent as Nothing.
        Dim isCase = QueryTable("Select CareProvision From ISCase Where ISCaseID = ?", caseId).AsEnumerable().FirstOrDefault()
        Dim paymentType = QueryTable("Select PaymentType From ISCasePaymentType Where ISCaseID = ?", caseId).AsEnumerable().FirstOrDefault()
        Dim educators As New ListOfAdditionalEducators
        For Each row In hours
            ' The name splits at the first space only: "Anna Maria Lee" gives first name "Anna"
            ' and last name "Maria Lee". A one-word name gets an empty last name.
            Dim names = $"{row("ISEducatorName")}".Trim.Split({" "c}, 2)
            ' There is one educator entry per transaction row, so an educator with several rows
            ' appears once per row, each with its own care date and hours.
            educators.Add(New AdditionalEducator With {
                .AdditionalEducatorId = $"{row("ISEducatorId")}",
                .AdditionalEducatorFirstName = names(0),
                .AdditionalEducatorLastName = If(names.Length > 1, names(1), ""),
                .CareDate = CDate(row("TransDate")).Date,
                .AdditionalEducatorHours = FormatHours(DecCheck(row("ISHours")))})
        Next
        Dim enrolments As New ListOfEnrolments
        ' Each enrolment is listed once, however many of the case's rows name it.
        enrolments.AddRange(hours.Select(Function(r) $"{r("enrolmentID")}").Distinct().Select(Function(id) New Enrolment With {.EnrolmentId = id}))
        ' HoursClaimed formats the summed total rather than adding the per-row strings. For
        ' example, three rows of 0.01 h show "000:01" each, while the total of 1.8 minutes rounds
        ' to "000:02".
        Return New CreateISCaseClaimInput With {
            .TransactionId = Guid.NewGuid().ToString(),
            .SourceSystemCode = CCSServiceProxy.ServiceProvider.ServiceSettings.CCMS_SourceSystemCode,
            .ApprovalId = clsCentreDetails.CCSServiceID,
            .NewISCaseClaim = New NewISCaseClaim With {
                .ApprovalId = clsCentreDetails.CCSServiceID,
                .ISCaseId = caseId,
                .ServiceProviderISCaseClaimReference = reference,
                .WeekEnding = weekEnding,
                .ISPaymentType = If(paymentType Is Nothing, Nothing, $"{paymentType("PaymentType")}"),
                .ServiceProvision = If(isCase Is Nothing, Nothing, $"{isCase("CareProvision")}"),
                .HoursClaimed = FormatHours(hours.Sum(Function(r) DecCheck(r("ISHours")))),
                .AdditionalEducatorDeclaration = "Y",
                .AuthorisedPersonId = clsCentreDetails.CCSLoginPersonnelId,
                .AuthorisedPersonFirstName = clsCentreDetails.KMLoginFirstName,
                .AuthorisedPersonLastName = clsCentreDetails.KMLoginLastName,
                .ListOfAdditionalEducators = educators,
                .ListOfEnrolments = enrolments}}
    End Function

    Private Async Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        Dim table = TryCast(grdClaims.DataSource, DataTable)
        ' EndEdit commits a tick still being edited in the grid, so the last box clicked is
        ' counted.
        grdClaims.EndEdit()
        Dim selected = If(table Is Nothing, New List(Of DataRow), table.AsEnumerable().Where(Function(r) BoolCheck(r("Selected"))).ToList())
        If selected.Count = 0 Then
            Me.ShowErrorMessage("List the week and tick the IS cases to claim.", "Unsuccessful")
            Exit Sub
        End If

        ' The top panel stays disabled while the awaits run, so the week cannot be relisted
        ' mid-upload. Finally re-enables it.
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            Dim weekEnding = clsYearWeekDates.GetMondayDateFromYW(listedYearWeek).AddDays(6)
            Dim client As New CCMSApiClient(CCSServiceProxy.ServiceProvider.ServiceSettings)
            ' Unclaimed rows are read again once, at the start. The hours sent are those in the
            ' database now, not the totals shown in the grid.
            Dim unclaimed = GetUnclaimedHours()
            Dim uploaded As Integer = 0
            For Each row In selected
                Dim caseId As String = $"{row("ISCaseId")}"
                Dim reference = $"{caseId}-{listedYearWeek}"
                lblStatus.Text = $"Claiming the hours of IS case {caseId}..."
                ' The case's rows may be empty if its transactions were stamped since listing. The
                ' claim is still sent, with "000:00" and empty lists.
                Dim hours = unclaimed.AsEnumerable().Where(Function(r) $"{r("ISCaseID")}" = caseId).ToList()
                Dim output = Await client.CreateISCaseClaim(CreateClaim(caseId, hours, weekEnding, reference))
                ' On a refusal, the CCMS message goes into Result, the row stays ticked, its
                ' transactions stay unstamped, and the loop moves on to the next case.
                If output.ReturnMessage <> "OK" Then
                    row("Result") = output.ReturnMessage
                    Continue For
                End If
                For Each claimed In hours
                    ' The upload stamp is written as soon as CCMS accepts the claim, before the
                    ' read-back, so these rows leave GetUnclaimedHours even if a later step
                    ' throws.
                    Execute("Update AccountTransactions Set ISHoursUploadedDate = ? Where AccountTransactionsGUID = ?", Date.Now, $"{claimed("AccountTransactionsGUID")}")
                Next

                ' The claim made is read back, kept, and its ID given to the sessions it claims.
                Dim claims = QueryTable("Select * From ISCaseClaim Where ISCaseID = ?", caseId)
                ' The sync fills claims with CCMS's claims for the case and week. The rows it adds
                ' come back with RowState Added.
                Dim message = Await New CCMSv2Operations().SyncronizeISSClaims(claims, caseId, WeekEndingDate:=weekEnding)
                For Each claim In claims.AsEnumerable().Where(Function(r) r.RowState = DataRowState.Added)
                    ' Added rows get the service ID and a new GUID key before they are saved.
                    claim("ServiceId") = clsCentreDetails.CCSServiceID
                    claim("ISCaseClaimGuid") = Guid.NewGuid().ToString()
                Next
                ' Rows are saved with ISCaseClaimID as the key column.
                DatabaseUtils.UpdateTableData(claims, "ISCaseClaim", {"ISCaseClaimID"})
                ' The claim just made is found by its case-week reference, skipping cancelled
                ' claims, so an earlier cancelled claim with the same reference is not taken.
                Dim made = claims.AsEnumerable().FirstOrDefault(Function(r) $"{r("ServiceProviderISCaseClaimReference")}" = reference AndAlso $"{r("ISCaseClaimStatus")}" <> "Cancelled")
                If made IsNot Nothing Then
                    For Each claimed In hours
                        ' Each transaction in the claim gets the claim's ID.
                        Execute("Update AccountTransactions Set ISCaseClaimId = ? Where AccountTransactionsGUID = ?", $"{made("ISCaseClaimID")}", $"{claimed("AccountTransactionsGUID")}")
                    Next
                End If
                ' When no matching claim is read back, Result shows the sync's message instead of
                ' an ID.
                row("Result") = If(made Is Nothing, $"Claimed; {message}", $"Claimed as {made("ISCaseClaimID")}")
                ' Unticking the row stops a second Upload from sending this case again.
                row("Selected") = False
                ' Only accepted claims are counted; refused ones are not.
                uploaded += 1
            Next
            ' AcceptChanges marks the grid table's edits as current.
            table.AcceptChanges()
            lblStatus.Text = $"{uploaded} of {selected.Count} claim(s) made."
        Catch ex As Exception
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub
End Class
