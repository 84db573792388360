' Collects options for printing or emailing one family's statement over a range of year-week
' numbers. On load it fills the week range from the centre's current week, restores checkbox
' defaults from saved user settings and reads the family's email details. The shared print/email
' handler validates the input, saves the options, then sends the work either to the new report
' generator or to the older statement maker. SingleFamilyGuid must be set before the form loads,
' because the load query and both report paths use it. In the new path, email goes out directly;
' otherwise a PDF preview dialog opens, and its send-email callback builds the attachment and
' mails it.
Imports System.IO
Imports MigraDocCore.DocumentObjectModel
Imports KindyManager.Reports

Public Class frmAccountEntryPrintOptions
    ''' <summary>
    ''' Created in Load under the "FamilyStatements" key; SaveOptions writes the same seven option
    ''' slots back.
    ''' </summary>
    Dim MyUserSettings As clsUserDefaults
    ''' <summary>
    ''' Set by the caller before the form is shown; FallbackReport parses it with Guid.Parse, so it
    ''' must be valid GUID text there.
    ''' </summary>
    Public SingleFamilyGuid As String
    ''' <summary>
    ''' Guardian first name and surname from the Families row, reused for the subject, the mailed
    ''' family details and the PDF file name.
    ''' </summary>
    Private GuardianName As String

    Private Sub frmAccountEntryPrintOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = My.Forms.frmMDIParent.Left + 200
        Me.Top = My.Forms.frmMDIParent.Top + 200
        ' Defaults to the four weeks before the centre's current year-week. Setting Text raises
        ' TextChanged, which fills the date labels.
        txtFromWeekNo.Text = clsYearWeekDates.AddToYW(clsCentreDetails.CentreYearWeek, -4)
        txtToWeekNo.Text = clsCentreDetails.CentreYearWeek

        MyUserSettings = New clsUserDefaults("FamilyStatements")
        ' print defaults
        chkSummary.Checked = MyUserSettings.propUserOption1 = "True"
        chkEnvelop.Checked = MyUserSettings.propUserOption2 = "True"
        chkBond.Checked = MyUserSettings.propUserOption3 = "True"
        chkClass.Checked = MyUserSettings.propUserOption4 = "True"
        chkCCSEntitlements.Checked = MyUserSettings.propUserOption5 = "True"
        chkTransactions.Checked = MyUserSettings.propUserOption6 = "True"
        ' Option 7 goes through BoolCheck, and an empty value counts as checked, so the new layout
        ' is on until the user saves a choice.
        If chkUseNewReportLayout.Visible Then chkUseNewReportLayout.Checked = String.IsNullOrEmpty(MyUserSettings.propUserOption7) OrElse BoolCheck(MyUserSettings.propUserOption7)
        ' email options
        Dim datFamilyDetails = gblDBConnector.GetDataTable("Select Email, Email2,IncludeEmail1, IncludeEmail2, GuardiansFirstName + ' ' + GuardiansSurname as GuardiansName From Families Where FamilyGUID = '" & Replace(SingleFamilyGuid, "'", "''") & "'")
        ' The lines below index FamilyRow directly, so a Families row matching the GUID is
        ' expected.
        Dim FamilyRow = datFamilyDetails.Select.FirstOrDefault
        ' Interpolation turns a DBNull column into empty text.
        txtGuardianEmail.Text = $"{FamilyRow("EMail")}"
        txtPartnerEmail.Text = $"{FamilyRow("EMail2")}"
        chkIncludeEmail2.Checked = BoolCheck(FamilyRow("IncludeEmail2"))

        GuardianName = $"{FamilyRow("GuardiansName")}"

        txtSubject.Text = GuardianName & " - Family Statement"

        ' This tests the text length, so only a completely empty address hides the field;
        ' whitespace still counts as content.
        If Trim(txtGuardianEmail.Text.Length) < 1 Then
            txtGuardianEmail.Visible = False
        End If
        If Trim(txtPartnerEmail.Text.Length) < 1 Then
            txtPartnerEmail.Visible = False
            chkIncludeEmail2.Visible = False
        End If
        ' The Email button disappears only when both addresses are empty.
        If Trim(txtGuardianEmail.Text.Length) < 1 And Trim(txtPartnerEmail.Text.Length) < 1 Then
            butEmail.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' One handler serves both week boxes, and the sender's name picks which date label to set.
    ''' Invalid text blanks the label, and IsFormValid later rejects the blank label.
    ''' </summary>
    Private Sub txtFromWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtFromWeekNo.TextChanged, txtToWeekNo.TextChanged
        Dim txtYW As String = sender.Text.ToString
        ' This is a string comparison: four characters strictly between "0801" and "2252". For
        ' example, "2251" passes and "2252" fails.
        If txtYW.Trim.Length = 4 AndAlso txtYW > "0801" AndAlso txtYW < "2252" Then
            Select Case sender.name
                Case "txtFromWeekNo"
                    lblFromDate.Text = GetMondayDateFromYW(txtYW)
                Case "txtToWeekNo"
                    ' Monday plus six days is the last day of that week, so the range covers whole
                    ' weeks.
                    lblToDate.Text = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(txtYW))
            End Select
        Else
            Select Case sender.name
                Case "txtFromWeekNo"
                    lblFromDate.Text = ""
                Case "txtToWeekNo"
                    lblToDate.Text = ""
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The email checks run only for the Email destination and just require "@" and "." somewhere
    ''' in the text. The partner address is checked only when it is included.
    ''' </summary>
    Private Function IsFormValid(destination As String) As Boolean
        If destination = "Email" Then
            Dim guardianEmail = $"{txtGuardianEmail.Text}"
            Dim partnerEmail = If(chkIncludeEmail2.Checked, txtPartnerEmail.Text, Nothing)
            If Not guardianEmail.Contains("@") OrElse Not guardianEmail.Contains(".") Then
                MsgBox("Please check the Guardian Email Address", , "Email Format Error")
                Return False
            End If
            If chkIncludeEmail2.Checked Then
                If Not partnerEmail.Contains("@") OrElse Not partnerEmail.Contains(".") Then
                    MsgBox("Please check the Partner Email Address", , "Email Format Error")
                    Return False
                End If
            End If
        End If
        ' The dates come from the labels filled by the week-box handler, not from the raw week
        ' text.
        Dim FromDate = DateCheck(lblFromDate.Text)
        Dim ToDate = DateCheck(lblToDate.Text)
        If FromDate = Nothing Then
            MsgBox("Not a valid start date", , "Start Date")
            Return False
        ElseIf ToDate = Nothing Then
            MsgBox("Not a valid end date", , "End Date")
            Return False
        ElseIf FromDate > ToDate Then
            MsgBox("Not a valid start-end date", , "End Date")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes all seven options, including the layout choice even when that checkbox is hidden,
    ''' then persists them with UpdateDefault.
    ''' </summary>
    Private Sub SaveOptions()
        MyUserSettings.propUserOption1 = IIf(chkSummary.Checked, "True", "False")
        MyUserSettings.propUserOption2 = IIf(chkEnvelop.Checked, "True", "False")
        MyUserSettings.propUserOption3 = IIf(chkBond.Checked, "True", "False")
        MyUserSettings.propUserOption4 = IIf(chkClass.Checked, "True", "False")
        MyUserSettings.propUserOption5 = IIf(chkCCSEntitlements.Checked, "True", "False")
        MyUserSettings.propUserOption6 = IIf(chkTransactions.Checked, "True", "False")
        MyUserSettings.propUserOption7 = IIf(chkUseNewReportLayout.Checked, "True", "False")
        MyUserSettings.UpdateDefault()
    End Sub
    ''' <summary>
    ''' Passed as a callback to the new report generator. It maps only these four checkboxes, so the
    ''' envelope and class options have no effect in the new layout.
    ''' </summary>
    Private Sub CreateReportOptions(options As SubsidyReport.SubsidyReportOptions)
        options.PrintAccountSummary = chkSummary.Checked
        options.PrintAccountTransactions = chkTransactions.Checked
        options.PrintStatementOfEntitlement = chkCCSEntitlements.Checked
        options.ShowBond = chkBond.Checked
    End Sub

    ''' <summary>
    ''' Older report path: chooses the summary or detailed maker, passes one family keyed by its
    ''' parsed GUID, and reports progress through the two handlers below. The Catch rethrows so the
    ''' caller's handler shows the error.
    ''' </summary>
    Sub FallbackReport(guardianMail As String, partnerMail As String, destination As String)
        Try
            Dim FromDate = DateCheck(lblFromDate.Text)
            Dim ToDate = DateCheck(lblToDate.Text)
            Dim guardianEmail = $"{guardianMail}"
            Dim partnerEmail = $"{partnerMail}"
            Dim MyReporter As CCSFamilyStatementBase
            If chkSummary.Checked Then
                MyReporter = New CCSStatementMakerSummary
                MyReporter.ReportFormat = "Summary"
            Else
                MyReporter = New CCSStatementMaker
                MyReporter.ReportFormat = "Detailed"
            End If
            MyReporter.EmailFolder = "c:\KMReportOutput\"
            MyReporter.EmailSubject = $"{txtSubject.Text}"
            MyReporter.EnvelopLayout = chkEnvelop.Checked
            MyReporter.FromDate = FromDate
            MyReporter.ToDate = ToDate
            MyReporter.ShowBond = chkBond.Checked
            MyReporter.ShowClass = chkClass.Checked
            MyReporter.NoFeeReliefMessage = "CentreLink will NOT pay fee relief if an attendance is not signed in and signed out."
            ' Guid.Parse throws on malformed text, and the print handler reports that failure.
            Dim families As New Dictionary(Of Guid, String) From {{Guid.Parse(SingleFamilyGuid), "Family Name"}}
            MyReporter.PrintReport(families, txtFromWeekNo.Text, txtToWeekNo.Text, destination, AddressOf ProgressUpdateHandler, AddressOf OnSendEmailErrorHandler, guardianEmail, partnerEmail)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' DoEvents lets the label and progress bar repaint while the report runs on the UI thread. The
    ''' value must fall within the bar's range, or the setter throws.
    ''' </summary>
    Sub ProgressUpdateHandler(ByVal message As String, ByVal incrementValue As Integer)
        lblProgressText.Text = message
        progbarUpdate.Value = incrementValue
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Passed to the statement maker as its email-error callback; it sets the label to "Complete"
    ''' and fills the bar.
    ''' </summary>
    Sub OnSendEmailErrorHandler()
        lblProgressText.Text = "Complete"
        progbarUpdate.Value = progbarUpdate.Maximum
    End Sub

    ''' <summary>
    ''' Hides the envelope and class options under the new layout, matching what CreateReportOptions
    ''' forwards.
    ''' </summary>
    Private Sub chkUseNewReportLayout_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseNewReportLayout.CheckedChanged
        lblEnvelopeLayout.Visible = Not chkUseNewReportLayout.Checked
        chkEnvelop.Visible = Not chkUseNewReportLayout.Checked
        lblShowClass.Visible = Not chkUseNewReportLayout.Checked
        chkClass.Visible = Not chkUseNewReportLayout.Checked
    End Sub

    ''' <summary>
    ''' Both buttons share this handler, and the button caption picks the destination: "PDF",
    ''' "Email", or otherwise Printer. The buttons are disabled to stop repeat clicks during async
    ''' work and are re-enabled on invalid input and in Finally. The form closes only when the
    ''' report succeeds.
    ''' </summary>
    Private Async Sub but_Print_Click(sender As Object, e As EventArgs) Handles butPrint.Click, butEmail.Click
        Try
            Me.butPrint.Enabled = False
            Me.butEmail.Enabled = False
            Application.DoEvents()
            Dim destination As String = "Printer"
            If sender.text = "PDF" Then destination = "PDF"
            If sender.text = "Email" Then destination = "Email"
            If Not IsFormValid(destination) Then
                butPrint.Enabled = True
                butEmail.Enabled = True
                Return
            End If
            Dim guardianEmail = Trim($"{txtGuardianEmail.Text}")
            ' Nothing means no partner address is used.
            Dim partnerEmail As String = If(chkIncludeEmail2.Checked, Trim(txtPartnerEmail.Text), Nothing)

            Dim FromDate = DateCheck(lblFromDate.Text)
            Dim ToDate = DateCheck(lblToDate.Text)

            Try
                SaveOptions()
                If chkUseNewReportLayout.Checked Then
                    Await NewReport(guardianEmail, partnerEmail, destination)
                Else
                    ' The older path receives only Email or Printer, so a PDF request is printed
                    ' there.
                    FallbackReport(guardianEmail, partnerEmail, If(destination = "Email", destination, "Printer"))
                End If
                Me.Close()
            Catch ex As Exception
                Me.ShowErrorMessage(ex, "Unsuccessful")
            Finally
                Me.butPrint.Enabled = True
                Me.butEmail.Enabled = True
            End Try
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try
    End Sub

    ''' <summary>
    ''' Converts the validated label dates back to year-week numbers. Email is sent directly;
    ''' Printer and PDF both open the preview dialog.
    ''' </summary>
    Public Async Function NewReport(guardianMail As String, partnerMail As String, destination As String) As Task

        Dim FromDate = DateCheck(lblFromDate.Text)
        Dim ToDate = DateCheck(lblToDate.Text)
        Dim fromWeekNumber = clsYearWeekDates.GetYWFromDate(FromDate)
        Dim toWeekNumber = clsYearWeekDates.GetYWFromDate(ToDate)

        If destination = "Email" Then
            Dim familyInfo = FamilyDetails.Create(SingleFamilyGuid, GuardianName)
            Dim subject = $"{txtSubject.Text}"
            ' Both dates are written into the body as dd/MM/yyyy.
            Dim body = $"Family Statement for period {DateCheck(lblFromDate.Text):dd/MM/yyyy} - {DateCheck(lblToDate.Text):dd/MM/yyyy}"
            Await FamilyStatementReportGenerator.SendByMail(familyInfo, fromWeekNumber, toWeekNumber, AddressOf Me.CreateReportOptions, guardianMail, partnerMail, subject, body)
        Else
            Me.OpenPreviewReportDialog(SingleFamilyGuid, fromWeekNumber, toWeekNumber)
        End If

    End Function

    ''' <summary>
    ''' PDF generation starts on the thread pool, and the dialog receives the running task, so it
    ''' can open before the document is ready. Answering No at the confirmation returns without
    ''' sending, and send errors are shown without closing the dialog.
    ''' </summary>
    Private Sub OpenPreviewReportDialog(familyGuid As String, yearWeekStart As String, yearWeekEnd As String)
        Dim dialog As New frmPdfPreviewDialog
        dialog.ShowSendEmailButton = True
        dialog.documentGenerator = Task.Run(Async Function() Await FamilyStatementReportGenerator.GeneratePDFDocument(familyGuid, yearWeekStart, yearWeekEnd, AddressOf Me.CreateReportOptions))
        dialog.OnSendEmail = Async Function(e As SendEmailEventArgs)
                                 If Me.ShowConfirm("Do you wish to send an email to the parent(s)?", "Confirmation") = DialogResult.No Then Return
                                 Try
                                     Await OnSendMailRequested(e)
                                     MessageBox.Show("Email Sent.", "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                 Catch ex As Exception
                                     Me.ShowErrorMessage(ex, "Unsuccessful")
                                 End Try
                             End Function
        dialog.ShowDialog()
    End Sub

    Private Async Function OnSendMailRequested(e As SendEmailEventArgs) As Task
        ' The file name is today's date as yyyyMMdd, an underscore, then the guardian name.
        e.FileName = $"{DateTime.Today:yyyyMMdd}_{GuardianName}.pdf"
        ' Create report: pdf file
        Dim attachment = e.CreateFileDocument()
        ' Get options: TO, CC and SUBJECT
        Dim guardianEmail = $"{txtGuardianEmail.Text}"
        ' The partner goes as the single CC entry, which is Nothing when not included.
        Dim partnerEmail As String = If(chkIncludeEmail2.Checked, txtPartnerEmail.Text, Nothing)
        Dim subject = $"{txtSubject.Text}"
        Dim body = $"Family Statement for period {DateCheck(lblFromDate.Text):dd/MM/yyyy} - {DateCheck(lblToDate.Text):dd/MM/yyyy}"
        ' The centre's email address is the sender, and the guardian address is the main
        ' recipient.
        Await ModEmail.SendMailAsync(clsCentreDetails.EmailAddress, guardianEmail, subject, body, New String() {attachment}, New String() {partnerEmail})
    End Function

End Class
