Imports System.Deployment.Application
Imports System.Drawing.Printing
Partial Public Class frmMDIParent
    Inherits System.Windows.Forms.Form

#Region "Private Variable Declaration"
#End Region

#Region "Functions"
    Private Function GetProgramVersion() As Decimal
        ' Starts at 0, which stays the result if building or converting the number throws.
        GetProgramVersion = 0
        Try
            GetProgramVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & My.Application.Info.Version.Build & My.Application.Info.Version.MinorRevision
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Writes the GUID into CentreDetailsGUID on every CentreDetails row, as the update has no
    ''' Where clause. Returns True when at least one row changed and False when the table is empty.
    ''' </summary>
    Private Function UpdateCentreGUID(ByVal guid As String) As Boolean
        Dim con As New OleDb.OleDbConnection(gblConnectionString)
        Dim cmd As OleDb.OleDbCommand
        Dim cmdStr As String

        Try
            con.Open()
            cmdStr = "update CentreDetails set CentreDetailsGUID = ?"
            cmd = New OleDb.OleDbCommand(cmdStr, con)
            ' A Nothing guid is stored as an empty string rather than DBNull.
            cmd.Parameters.AddWithValue("@CentreDetailsGUID", If(guid, ""))
            If cmd.ExecuteNonQuery() > 0 Then
                UpdateCentreGUID = True
                Exit Function
            End If
        Catch ex As Exception
            ' Rethrown so the caller sees the error; Finally still closes the connection first.
            Throw
        Finally
            con.Close()
            con = Nothing
        End Try
        ' Reached only when no row was updated.
        UpdateCentreGUID = False
    End Function

    ''' <summary>
    ''' Reads CentreDetailsGUID from the first CentreDetails row as text. An empty table or a DBNull
    ''' value gives an empty string. Errors are rethrown after the connection is closed.
    ''' </summary>
    Private Function GetCentreGUID() As String
        Dim con As New OleDb.OleDbConnection(gblConnectionString)
        Dim cmd As OleDb.OleDbCommand
        Dim cmdStr As String
        Dim retValue As String
        Dim rd As IDataReader
        retValue = ""
        ' Tested before any database call, so a blank connection string returns at once without
        ' opening anything.
        If gblConnectionString = "" Then
            Return ""
        End If

        Try
            con.Open()
            cmdStr = "select CentreDetailsGUID from CentreDetails"
            cmd = New OleDb.OleDbCommand(cmdStr, con)
            rd = cmd.ExecuteReader()
            If rd.Read Then
                retValue = rd(0).ToString
            End If
        Catch ex As Exception
            Throw
        Finally
            con.Close()
            con = Nothing
        End Try
        Return retValue
    End Function
    ''' <summary>
    ''' Copies the centre's name, group, registration numbers and expiry dates from the web
    ''' service's customer record into CentreDetails. Skipped when CCMS is deactivated or the centre
    ''' has no GUID. A failure in the lookup or update shows a message, and anything else is
    ''' swallowed by the outer Catch.
    ''' </summary>
    Private Sub UpdateRegistrationNumberFromWebSite()
        If clsCentreDetails.DeactivateCCMS = True Then
            Exit Sub
        End If
        Dim sCentreGUID As String = ""
        Try
            sCentreGUID = GetCentreGUID()
            ' True only for an empty GUID, since every non-empty string compares greater.
            If sCentreGUID <= "" Then
                Exit Sub
            End If
            Dim ws As New WS_Messages.Service
            SetProxy(ws)
            Dim sCommand As String
            'Establish connection to the website
            If gblConnectionString = "" Then
                Exit Sub
            End If
            Dim DtResult As New DataTable

            sCommand = ""

            Dim DBConnection As OleDb.OleDbConnection = Nothing
            Dim DBCommand As OleDb.OleDbCommand
            Dim cmdStr As String = ""
            'Going to update the database
            Try
                DBConnection = New OleDb.OleDbConnection(gblConnectionString)
                DBConnection.Open()

                ' The query text goes to the web service, which returns a DataSet; single quotes
                ' in the GUID are doubled so it stays one literal. Only the first table, and below
                ' only its first row, is used.
                sCommand = "Select * From tblCustomers Where CentreGUID = '" & sCentreGUID.Replace("'", "''") & "'"
                DtResult = ws.GetMessages(sCommand).Tables(0)
                ' Disposed straight after the call; the service object is not used again in this
                ' method.
                ws.Dispose()  'Dispose of webservice

                If DtResult.Rows.Count > 0 Then
                    ' Name and GroupCode are always overwritten. Each registration number is
                    ' overwritten only when the web value is non-empty, so a blank on the website
                    ' keeps the stored number.
                    cmdStr = "Update CentreDetails Set  "
                    cmdStr = cmdStr & " Name = '" & DtResult.Rows(0)("Company").ToString.Replace("'", "''") & "'"
                    cmdStr = cmdStr & ", GroupCode = '" & DtResult.Rows(0)("GroupName").ToString.Replace("'", "''") & "'"
                    If DtResult.Rows(0)("RegistrationNoLDC").ToString <> "" Then
                        cmdStr = cmdStr & ", KM_RegoNoLDC = '" & DtResult.Rows(0)("RegistrationNoLDC").ToString.Replace("'", "''") & "'"
                    End If
                    If DtResult.Rows(0)("RegistrationNoOCC").ToString <> "" Then
                        cmdStr = cmdStr & ", KM_RegoNoOCC = '" & DtResult.Rows(0)("RegistrationNoOCC").ToString.Replace("'", "''") & "'"
                    End If
                    If DtResult.Rows(0)("RegistrationNoBSC").ToString <> "" Then
                        cmdStr = cmdStr & ", KM_RegoNoBSC = '" & DtResult.Rows(0)("RegistrationNoBSC").ToString.Replace("'", "''") & "'"
                    End If
                    If DtResult.Rows(0)("RegistrationNoASC").ToString <> "" Then
                        cmdStr = cmdStr & ", KM_RegoNoASC = '" & DtResult.Rows(0)("RegistrationNoASC").ToString.Replace("'", "''") & "'"
                    End If
                    If DtResult.Rows(0)("RegistrationNoVAC").ToString <> "" Then
                        cmdStr = cmdStr & ", KM_RegoNoVAC = '" & DtResult.Rows(0)("RegistrationNoVAC").ToString.Replace("'", "''") & "'"
                    End If
                    If DtResult.Rows(0)("RegistrationNoFDC").ToString <> "" Then
                        cmdStr = cmdStr & ", KM_RegoNoFDC = '" & DtResult.Rows(0)("RegistrationNoFDC").ToString.Replace("'", "''") & "'"
                    End If
                    If DtResult.Rows(0)("RegistrationNoPS").ToString <> "" Then
                        cmdStr = cmdStr & ", KM_RegoNoPS = '" & DtResult.Rows(0)("RegistrationNoPS").ToString.Replace("'", "''") & "'"
                    End If
                    ' Each expiry date is written only when the web value is not DBNull. The
                    ' late-bound .date takes the date part, which is joined into the SQL as text
                    ' inside quotes.
                    If Not IsDBNull(DtResult.Rows(0)("ExpiryDateLDC")) Then
                        cmdStr = cmdStr & ", KM_ExpiryDateLDC = '" & DtResult.Rows(0)("ExpiryDateLDC").date & "'"
                    End If
                    If Not IsDBNull(DtResult.Rows(0)("ExpiryDateBSC")) Then
                        cmdStr = cmdStr & ", KM_ExpiryDateBSC = '" & DtResult.Rows(0)("ExpiryDateBSC").date & "'"
                    End If
                    If Not IsDBNull(DtResult.Rows(0)("ExpiryDateASC")) Then
                        cmdStr = cmdStr & ", KM_ExpiryDateASC = '" & DtResult.Rows(0)("ExpiryDateASC").date & "'"
                    End If
                    If Not IsDBNull(DtResult.Rows(0)("ExpiryDateVAC")) Then
                        cmdStr = cmdStr & ", KM_ExpiryDateVAC = '" & DtResult.Rows(0)("ExpiryDateVAC").date & "'"
                    End If
                    If Not IsDBNull(DtResult.Rows(0)("ExpiryDateOCC")) Then
                        cmdStr = cmdStr & ", KM_ExpiryDateOCC = '" & DtResult.Rows(0)("ExpiryDateOCC").date & "'"
                    End If
                    If Not IsDBNull(DtResult.Rows(0)("ExpiryDatePS")) Then
                        cmdStr = cmdStr & ", KM_ExpiryDatePS = '" & DtResult.Rows(0)("ExpiryDatePS").date & "'"
                    End If
                    If Not IsDBNull(DtResult.Rows(0)("ExpiryDateFDC")) Then
                        cmdStr = cmdStr & ", KM_ExpiryDateFDC = '" & DtResult.Rows(0)("ExpiryDateFDC").date & "'"
                    End If

                    ' Runs only when the web service found the centre; with no match,
                    ' CentreDetails stays as it is.
                    DBCommand = New OleDb.OleDbCommand(cmdStr, DBConnection)
                    DBCommand.ExecuteNonQuery()
                    DBCommand.Dispose()
                    DBCommand = Nothing
                End If
            Catch ex As Exception
                ' Any failure in the web call or the update lands here and shows the same
                ' blocked-connection message, whatever the cause.
                MsgBox("Connection with Kindy Manager Website Blocked. Check with your Network Administrator", , "Note")
            Finally
                ' DBConnection stays Nothing if its constructor threw, hence the check.
                If Not DBConnection Is Nothing Then
                    DBConnection.Close()
                    DBConnection.Dispose()
                End If
            End Try
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Event Handles for CCMS toolsbar"
    Private Sub DownloadPaymentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DownloadPaymentsToolStripMenuItem.Click
        ' Uses the form's default instance as an MDI child; once that instance is closed, the next
        ' access creates a fresh one. Most menu items below follow this pattern.
        frmEziDownload.MdiParent = Me
        frmEziDownload.Show()
    End Sub

    Private Sub EziPaymentReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EziPaymentReportToolStripMenuItem.Click
        frmEziReportSelection.MdiParent = Me
        frmEziReportSelection.Show()

    End Sub

    Private Sub ManageListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ManageListToolStripMenuItem.Click
        frmFamilyList.MdiParent = Me
        frmFamilyList.Show()
    End Sub

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs)
        System.Diagnostics.Process.Start("http://www.teamviewer.com/download/TeamViewerQS_en.exe")
    End Sub

    ''' <summary>
    ''' Stores the chosen colour as a signed 32-bit ARGB number; for example, opaque white
    ''' 0xFFFFFFFF is stored as -1. The cached value is updated only after the database write
    ''' succeeds.
    ''' </summary>
    Private Sub BackgroundColorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BackgroundColorToolStripMenuItem.Click
        Dim cd As New ColorDialog()
        If cd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim clrctrlBackGroundColour As Color
            clrctrlBackGroundColour = cd.Color
            Dim BackGroundColour As Integer
            Dim DBConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection(gblConnectionString)
            Try
                BackGroundColour = clrctrlBackGroundColour.ToArgb()

                ' Updates every CentreDetails row, as there is no Where clause.
                Dim updateString As String = "update CentreDetails Set BackGroundColourCode = " & BackGroundColour
                Dim updatecmd As OleDb.OleDbCommand = New OleDb.OleDbCommand(updateString, DBConnection)
                DBConnection.Open()
                updatecmd.ExecuteNonQuery()
                DBConnection.Close()
                ' Set to Nothing after closing, so the Finally block closes the connection only on
                ' the error path.
                DBConnection = Nothing
                clsCentreDetails.BackGroundColour = BackGroundColour
            Catch ex As Exception
                ' A failed write shows its message and leaves clsCentreDetails.BackGroundColour
                ' unchanged.
                MsgBox(ex.Message)
            Finally
                If Not DBConnection Is Nothing Then
                    DBConnection.Close()
                End If
            End Try

        End If
        ' The dialog is disposed whether or not a colour was picked.
        cd.Dispose()
        cd = Nothing

    End Sub

    Private Sub CreditCheckerToolStripButton_Click(sender As Object, e As EventArgs)
        frmCreditChecker.MdiParent = Me
        frmCreditChecker.Show()

    End Sub

    Private Sub CustomFamilyStatementToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FamilyStatementsToolStripMenuItem.Click
        frmFamilyStatements.MdiParent = Me
        frmFamilyStatements.Show()

    End Sub

    Private Sub StatementMessageToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatementMessageToolStripMenuItem.Click
        frmStatementMessage.MdiParent = Me
        frmStatementMessage.Show()
    End Sub

    Private Sub ClassesSessionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClassesSessionsToolStripMenuItem.Click
        frmClassList.MdiParent = Me
        frmClassList.Show()

    End Sub

    Private Sub CCMSSessionTypesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CCMSSessionTypesToolStripMenuItem.Click
        frmCCMSSessionTypeReport.MdiParent = Me
        frmCCMSSessionTypeReport.Show()
    End Sub


    Private Sub ClassificationCodesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClassificationCodesToolStripMenuItem.Click
        frmClassificationCodes.MdiParent = Me
        frmClassificationCodes.Show()
    End Sub

    Private Sub RollsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RollsToolStripMenuItem.Click
        ' A new instance is created on each click, with the constructor values False, "" and "",
        ' so several roll selections can be open at once.
        Dim fRollReportSelection As frmRollReportSelection
        fRollReportSelection = New frmRollReportSelection(False, "", "")
        fRollReportSelection.MdiParent = Me
        fRollReportSelection.Show()
    End Sub

    Private Sub CreateISSClaimToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateISSClaimToolStripMenuItem.Click
        frmCreateClaim.MdiParent = Me
        frmCreateClaim.Show()
    End Sub

    Private Sub QueryISClaimToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QueryISClaimToolStripMenuItem.Click
        frmQryISS.MdiParent = Me
        frmQryISS.Show()
    End Sub

    Private Sub QueryISInnovationCasesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QueryISInnovationCasesToolStripMenuItem.Click
        frmQryISInovationCases.MdiParent = Me
        frmQryISInovationCases.Show()
    End Sub

    Private Sub tsbFamilies_Click(sender As Object, e As EventArgs) Handles tsbFamilies.Click
        frmParent.MdiParent = Me
        ' Shown first, then SyncWithFamilyID is called on the same default instance, whether it
        ' was just created or already open.
        frmParent.Show()
        frmParent.SyncWithFamilyID()
    End Sub

    Private Sub DatabaseLocationToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles DatabaseLocationToolStripMenuItem.Click
        ' Reuses the screen while it is open. Whether the variable is Nothing or holds a closed
        ' form, a new one is made and kept in Screen_DatabaseLocation for the next click.
        If Not IsNothing(Screen_DatabaseLocation) Then
            If Not Screen_DatabaseLocation.IsDisposed Then
                Screen_DatabaseLocation.BringToFront()
            Else
                Screen_DatabaseLocation = New frmDatabaseLocation
                Screen_DatabaseLocation.MdiParent = Me
                Screen_DatabaseLocation.Show()
            End If
        Else
            Screen_DatabaseLocation = New frmDatabaseLocation
            Screen_DatabaseLocation.MdiParent = Me
            Screen_DatabaseLocation.Show()
        End If
    End Sub

    Private Sub CCMSEnrolmentsToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles CCMSEnrolmentsToolStripMenuItem1.Click
        ' The same reuse rule as the database location screen, for the CCMS enrolments report.
        If Not IsNothing(Screen_Report_CCMSEnrollments) Then
            If Not Screen_Report_CCMSEnrollments.IsDisposed Then
                Screen_Report_CCMSEnrollments.BringToFront()
            Else
                Screen_Report_CCMSEnrollments = New frmCCMSEnrollments
                Screen_Report_CCMSEnrollments.MdiParent = Me
                Screen_Report_CCMSEnrollments.Show()
            End If
        Else
            Screen_Report_CCMSEnrollments = New frmCCMSEnrollments
            Screen_Report_CCMSEnrollments.MdiParent = Me
            Screen_Report_CCMSEnrollments.Show()
        End If
    End Sub

    Private Sub ContactDetailsToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ContactDetailsToolStripMenuItem.Click
        ' The same reuse rule, with the form kept in Screen_Report_CCMSEnrollmentsConectDet.
        If Not IsNothing(Screen_Report_CCMSEnrollmentsConectDet) Then
            If Not Screen_Report_CCMSEnrollmentsConectDet.IsDisposed Then
                Screen_Report_CCMSEnrollmentsConectDet.BringToFront()
            Else
                Screen_Report_CCMSEnrollmentsConectDet = New frmCCMSEnrolmentsContactDet
                Screen_Report_CCMSEnrollmentsConectDet.MdiParent = Me
                Screen_Report_CCMSEnrollmentsConectDet.Show()
            End If
        Else
            Screen_Report_CCMSEnrollmentsConectDet = New frmCCMSEnrolmentsContactDet
            Screen_Report_CCMSEnrollmentsConectDet.MdiParent = Me
            Screen_Report_CCMSEnrollmentsConectDet.Show()
        End If
    End Sub

    Private Sub FeeReliefToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles FeeReliefToolStripMenuItem.Click
        ' The same reuse rule, with the form kept in Screen_Report_CCMSPayments.
        If Not IsNothing(Screen_Report_CCMSPayments) Then
            If Not Screen_Report_CCMSPayments.IsDisposed Then
                Screen_Report_CCMSPayments.BringToFront()
            Else
                Screen_Report_CCMSPayments = New frmCCMSPayments
                Screen_Report_CCMSPayments.MdiParent = Me
                Screen_Report_CCMSPayments.Show()
            End If
        Else
            Screen_Report_CCMSPayments = New frmCCMSPayments
            Screen_Report_CCMSPayments.MdiParent = Me
            Screen_Report_CCMSPayments.Show()
        End If
    End Sub

    Private Sub EnrolmentAdvanceToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles EnrolmentAdvanceToolStripMenuItem.Click
        frmCCMSEnrolmentAdv.MdiParent = Me
        frmCCMSEnrolmentAdv.Show()
    End Sub

    Private Sub CCMSRemittanceToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles CCMSRemittanceToolStripMenuItem.Click
        frmRemittance.MdiParent = Me
        frmRemittance.Show()
    End Sub

    Private Sub tsbChildren_Click(sender As Object, e As EventArgs) Handles tsbChildren.Click
        frmChildren.MdiParent = Me
        frmChildren.Show()
        ' As with families, SyncWithChildID runs after Show on the default instance.
        frmChildren.SyncWithChildID()
    End Sub

    Private Sub EOWReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EOWReportToolStripMenuItem.Click
        frmEOWSelection.MdiParent = Me
        frmEOWSelection.Show()
    End Sub

#End Region


    Private Sub tbsKMFunctions_Click(sender As System.Object, e As System.EventArgs) Handles tbsKMFunctions.Click

    End Sub

    Private Sub PaymentsReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PaymentsReportToolStripMenuItem.Click
        frmPaymentReportSelection.MdiParent = Me
        frmPaymentReportSelection.Show()
    End Sub

    Private Sub WaitingListFamiliesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WaitingListFamiliesToolStripMenuItem.Click
        frmWaitingListFamilies.MdiParent = Me
        frmWaitingListFamilies.Show()
    End Sub

    Private Sub WaitingListChildrenToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles WaitingListChildrenToolStripMenuItem1.Click
        frmWaitingListChildren.MdiParent = Me
        frmWaitingListChildren.Show()
    End Sub

    Private Sub WaitingListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WaitingListToolStripMenuItem.Click
        frmWaitingList.MdiParent = Me
        frmWaitingList.Show()
    End Sub

    Private Sub SurchargesReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SurchargesReportToolStripMenuItem.Click
        frmSurchargesReportSelection.MdiParent = Me
        frmSurchargesReportSelection.Show()
    End Sub

    Private Sub CCExpiryCheckerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CCExpiryCheckerToolStripMenuItem.Click
        frmExpiryList.MdiParent = Me
        frmExpiryList.Show()
    End Sub

    Private Sub ISSCasePaymentToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ISSCasePaymentToolStripMenuItem.Click
        frmISSReportSelection.MdiParent = Me
        frmISSReportSelection.Show()
    End Sub

    Private Sub tsbBookings_Click(sender As System.Object, e As System.EventArgs) Handles tsbBookings.Click
        ' When the CCMS toolbar is shown, this button does nothing.
        If clsCentreDetails.ShowCCMSToolbar = True Then
            Exit Sub
        End If
        ' Any drop-down items are removed, so the button acts as a plain button that opens a form.
        tsbBookings.DropDownItems.Clear()

        ' Pre-schools get frmBooking; every other centre type gets frmCCSBooking.
        If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
            frmBooking.MdiParent = Me
            frmBooking.Show()
            Exit Sub
        End If
        frmCCSBooking.MdiParent = Me
        frmCCSBooking.Show()

    End Sub

    Private Sub tsbGenerate_Click(sender As System.Object, e As System.EventArgs) Handles tsbGenerate.Click
        ' CentreYearWeek is compared as text, which orders same-length digit strings like numbers.
        ' For a centre that is not a pre-school, "1903" is at or after "1827" and opens the CCS
        ' fee form. "1826", or any pre-school, falls through to frmGenerateFee.
        If clsCentreDetails.CentreYearWeek >= "1827" And clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
            frmGenerateFeeCCS.MdiParent = Me
            frmGenerateFeeCCS.Show()
            Exit Sub
        End If
        frmGenerateFee.MdiParent = Me
        frmGenerateFee.Show()

    End Sub

    Private Sub AbsencesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbsencesToolStripMenuItem.Click
        frmAbsencesReport.MdiParent = Me
        frmAbsencesReport.Show()
    End Sub


    Private Sub CentreDetailsToolStripMenuItem1_Click_1(sender As Object, e As EventArgs)
        frmCCMSApprovalCentre.MdiParent = Me
        frmCCMSApprovalCentre.Show()
    End Sub

    Private Sub UserAllocationToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frmUserAllocation.MdiParent = Me
        frmUserAllocation.Show()
    End Sub

    Private Sub FeeDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frmCCBApprovalsFees.MdiParent = Me
        frmCCBApprovalsFees.Show()
    End Sub

    Private Sub BuildDatabaseComponentsToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles BuildDatabaseComponentsToolStripMenuItem.Click
        frmCreateDBComponents.MdiParent = Me
        frmCreateDBComponents.Show()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        frmUsers.MdiParent = Me
        ' The flag is True only while Show runs, which raises the form's Load the first time it is
        ' shown; it is set back to False straight after.
        frmUsers.frmUsersFormOpeningForFirstTime = True
        frmUsers.Show()
        frmUsers.frmUsersFormOpeningForFirstTime = False
    End Sub

    Private Sub CentreDetailsToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles CentreDetailsToolStripMenuItem3.Click
        frmCCMSApprovalCentre.MdiParent = Me
        frmCCMSApprovalCentre.Show()
    End Sub

    Private Sub FeeDetailsForMyChildToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles FeeDetailsForMyChildToolStripMenuItem.Click
        frmCCBApprovalsFees.MdiParent = Me
        frmCCBApprovalsFees.Show()
    End Sub

    Private Sub FamilyListingToolStripMenuItem_Click(sender As Object, e As EventArgs)

        frmFamilyListingByClass.MdiParent = Me
        frmFamilyListingByClass.Show()

    End Sub

    Private Sub BirthdaysToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BirthdaysToolStripMenuItem.Click
        ' A new form is made on each click, so every click opens another window. The local
        ' variable has the same name as the class it creates.
        Dim FrmBirthdayListSelection As New FrmBirthdayListSelection()
        FrmBirthdayListSelection.MdiParent = Me
        FrmBirthdayListSelection.Show()

    End Sub


    Private Sub EmailListToolStripMenuItem_Click(sender As Object, e As EventArgs)
        frmFamilyListingReportSelection.MdiParent = Me
        frmFamilyListingReportSelection.Show()
    End Sub

    Private Sub EmailingListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmailingListToolStripMenuItem.Click
        frmEmailing.MdiParent = Me
        frmEmailing.Show()

    End Sub

    Private Sub UToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UToolStripMenuItem.Click
        frmUtilisation.MdiParent = Me
        frmUtilisation.Show()

    End Sub

    Private Sub ImmunisationsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImmunisationsToolStripMenuItem.Click
        frmImmunisationReport.MdiParent = Me
        frmImmunisationReport.Show()
    End Sub

    Private Sub ChildAndGuardianListingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ChildAndGuardianListingToolStripMenuItem.Click
        frmChildrenAndGuardian.MdiParent = Me
        frmChildrenAndGuardian.Show()
    End Sub

    Private Sub VerifcationFormToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VerifcationFormToolStripMenuItem.Click
        frmVerifcationForm.MdiParent = Me
        frmVerifcationForm.Show()
    End Sub

End Class
