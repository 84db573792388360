Imports System.Data.OleDb

''' <summary>
''' Creates an inclusion support claim in CCMS for one IS case and week: the payment type, the
''' service provision and the hours claimed (by default the IS hours of that case in the week's
''' sessions). The claim made is then read back from CCMS into ISCaseClaim.
''' </summary>
Public Class frmCreateClaim

    Private Sub frmCreateClaim_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Each of the centre's seven service approval IDs is offered. Blank ones are skipped, so
        ' the list holds only the service types the centre has an approval for.
        For Each approvalID In {clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDBSC, clsCentreDetails.ServiceCCBApprovalIDASC,
                                clsCentreDetails.ServiceCCBApprovalIDVAC, clsCentreDetails.ServiceCCBApprovalIDFDC, clsCentreDetails.ServiceCCBApprovalIDOCC,
                                clsCentreDetails.ServiceCCBApprovalIDPS}
            If Trim(approvalID) <> "" Then cmbApproval.Items.Add(approvalID)
        Next
        cmbApproval.Text = clsCentreDetails.GetAnyApprovalID()
        For Each row As DataRow In gblDBConnector.GetDataTable("Select Distinct ISCaseID From ISCase Order By ISCaseID").Rows
            ' Cases whose ID is null or blank after dbNullCheck are left out of the list.
            If dbNullCheck(row("ISCaseID")) <> "" Then cmbCase.Items.Add(row("ISCaseID").ToString)
        Next
        cmbServiceProvision.Items.AddRange({"Face-to-Face", "Non Face-to-Face"})
        cmbServiceProvision.SelectedIndex = 0
        ' Claims are made for a week already ended, so last week is offered.
        txtYearWeek.Text = clsYearWeekDates.GetYWFromDate(Today.AddDays(-7))
        ' With CCMS deactivated the form still works out the hours but offers no way to send a
        ' claim.
        butCreate.Visible = Not clsCentreDetails.DeactivateCCMS
    End Sub

    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.TextChanged
        If clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            ' The week ends on the Sunday, which is the year week's Monday plus six days.
            lblWeekEnding.Text = "Week Ending " & GetMondayDateFromYW(txtYearWeek.Text).AddDays(6).ToString("dd/MM/yyyy")
        Else
            lblWeekEnding.Text = ""
        End If
        ' This runs on every keystroke. LoadHours does nothing while the week is invalid, so the
        ' hours box keeps its last value until the week becomes valid again.
        LoadHours()
    End Sub

    Private Sub cmbCase_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCase.SelectedIndexChanged
        ' The list is rebuilt for each case and its first payment type is preselected. A case with
        ' no payment type leaves the list empty, and the claim then sends empty text.
        cmbPaymentType.Items.Clear()
        ' OleDb binds ? placeholders by position, so the parameter's name does not matter but its
        ' order does.
        Using da As New OleDbDataAdapter("Select Distinct PaymentType From ISCasePaymentType Where ISCaseID = ?", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@ISCaseID", cmbCase.Text)
            Dim table As New DataTable
            da.Fill(table)
            For Each row As DataRow In table.Rows
                cmbPaymentType.Items.Add(dbNullCheck(row("PaymentType")))
            Next
        End Using
        If cmbPaymentType.Items.Count > 0 Then cmbPaymentType.SelectedIndex = 0
        LoadHours()
    End Sub

    ''' <summary>
    ''' The IS hours of the case in the week's sessions, written as CCMS takes them: 7.5 hours
    ''' give "007:30".
    ''' </summary>
    Private Sub LoadHours()
        ' Both a case and a valid week are needed. Otherwise the hours box is left as it was.
        If cmbCase.Text = "" OrElse Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then Exit Sub
        Dim hours As Decimal
        Using cn As New OleDbConnection(gblConnectionString)
            ' Only fee entries are summed; the EntryTypes.Fees value is concatenated into the SQL
            ' as its number. When no rows match, Sum returns a null scalar, which DecCheck
            ' converts.
            Dim cmd As New OleDbCommand("Select Sum(Hours) From Transactions Where ISCaseID = ? And YearWeek = ? And EntryType = " & EntryTypes.Fees, cn)
            cmd.Parameters.AddWithValue("@ISCaseID", cmbCase.Text)
            cmd.Parameters.AddWithValue("@YearWeek", txtYearWeek.Text)
            cn.Open()
            hours = DecCheck(cmd.ExecuteScalar())
        End Using
        ' Rounding to whole minutes before splitting keeps the minutes part below 60: 7.5 h gives
        ' 450 min, "007:30"; 1.999 h gives 119.94, rounded to 120, "002:00". Decimal Math.Round
        ' sends ties to the even number, so 30.5 minutes becomes 30.
        Dim minutes As Integer = CInt(Math.Round(hours * 60))
        txtHoursClaimed.Text = (minutes \ 60).ToString("000") & ":" & (minutes Mod 60).ToString("00")
    End Sub

    Private Sub butCreate_Click(sender As Object, e As EventArgs) Handles butCreate.Click
        ' The payment type and the hours are not checked here and are sent as they stand.
        If Trim(cmbApproval.Text) = "" OrElse cmbCase.Text = "" OrElse Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            MsgBox("Please select the CCB Approval, the IS Case and a valid Year Week", MsgBoxStyle.OkOnly, "Create ISS Claim")
            Exit Sub
        End If
        Dim weekEnding As Date = GetMondayDateFromYW(txtYearWeek.Text).AddDays(6)

        Dim cis As New CCMSISSCaseClaimInterface.FaCSIACaseClaimInterface
        SetWebServiceFields(cis)
        Dim cIn As New CCMSISSCaseClaimInterface.CreateISCaseClaim_Input
        ' Each click gets a new GUID, so every attempt reaches CCMS as a separate transaction.
        cIn.TransactionId = Guid.NewGuid().ToString()
        cIn.SourceSystemCode = gblSourceSystemCode
        cIn.NewISCaseClaim = New CCMSISSCaseClaimInterface.NewISCaseClaim
        cIn.NewISCaseClaim.CCBApprovalId = Trim(cmbApproval.Text)
        cIn.NewISCaseClaim.ISCaseId = cmbCase.Text
        ' The reference joins case and week, for example case C12 in week 2405 gives "C12-2405".
        cIn.NewISCaseClaim.ServiceProviderISCaseClaimReference = cmbCase.Text & "-" & txtYearWeek.Text
        cIn.NewISCaseClaim.WeekEnding = weekEnding
        cIn.NewISCaseClaim.ISPaymentType = cmbPaymentType.Text
        cIn.NewISCaseClaim.ServiceProvision = cmbServiceProvision.Text
        cIn.NewISCaseClaim.HoursClaimed = txtHoursClaimed.Text
        ' Called with the chosen approval ID before the three authorised person fields are read
        ' from clsCentreDetails.
        SetAuthorisedPersonDetails(cIn.NewISCaseClaim.CCBApprovalId)
        cIn.NewISCaseClaim.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID
        cIn.NewISCaseClaim.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        cIn.NewISCaseClaim.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName

        ' The Finally block restores the cursor on every path, including the early Exit Sub when
        ' CCMS refuses the claim.
        Cursor = Cursors.WaitCursor
        Try
            Dim cOut As CCMSISSCaseClaimInterface.CreateISCaseClaim_Output = cis.CreateISCaseClaim(cIn)
            ' Any reply other than exactly "OK" is shown to the user and nothing is written to the
            ' local database.
            If cOut.ReturnMessage <> "OK" Then
                MsgBox(cOut.ReturnMessage, MsgBoxStyle.OkOnly, "Return Message From CCMS")
                Exit Sub
            End If

            ' The claim made is read back and kept with the case's other claims.
            Using da As New OleDbDataAdapter("Select * From ISCaseClaim Where ISCaseID = ?", gblConnectionString)
                da.SelectCommand.Parameters.AddWithValue("@ISCaseID", cmbCase.Text)
                ' The builder derives insert, update and delete commands from the Select *, which
                ' da.Update needs to save the rows.
                Dim builder As New OleDbCommandBuilder(da)
                Dim claims As New DataTable
                da.Fill(claims)
                Dim message As String = ""
                ' The case's stored claims are passed along with the new claim's ID and the week
                ' ending. The message it returns is not shown here.
                SyncronizeISSClaims(claims, cIn.NewISCaseClaim.CCBApprovalId, message, cmbCase.Text, cOut.ISCaseClaimId, weekEnding)
                For Each claim As DataRow In claims.Rows
                    ' Only rows the sync added get a new GUID key. Rows already stored keep
                    ' theirs.
                    If claim.RowState = DataRowState.Added Then claim("ISCaseClaimGuid") = Guid.NewGuid().ToString()
                Next
                da.Update(claims)
            End Using
            lblStatus.Text = "Claim " & cOut.ISCaseClaimId & " created"
        Catch ex As Exception
            ' Any exception lands here, including a database failure after CCMS has already made
            ' the claim, and every one is shown under this title.
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "CCMS System Not Available")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
