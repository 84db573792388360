' Lets the user pick families, a week range and layout options, then produces family statements
' for the printer, as PDF files or by email. Each output button turns the two date labels into
' dates and writes the ticked grid rows into the ReportSelection table through
' FillReportSelectionTable. It then hands the checkbox options to a StatementMaker, or a
' StatementMakerSummary, which does the output. Print builds a Crystal report itself, adding
' opening-balance rows per family, exporting each family to PDF and optionally mailing it, and
' recording send errors in the Families Message column so a retry can reselect them. Named family
' lists are loaded into cmbList and saved back through the ListFamily table.
Imports System.IO
Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmFamilyStatements
    ''' <summary>
    ''' Set from lblFromDate and lblToDate by each output handler. The printer and email handlers
    ''' treat a value not later than Date.MinValue as an invalid label.
    ''' </summary>
    Private dFromDate As Date
    Private dToDate As Date
    ''' <summary>
    ''' Built by Print and read by PrintReport, which exports whatever report this field holds at
    ''' the time, so Print assigns it before any export.
    ''' </summary>
    Private rpt As crtFamilyStatements
    Private conn As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Created in Load under the key "FamilyStatements". Its four options map to the Summary,
    ''' Envelope, Bond and Class checkboxes, which are restored on load and saved after a printer
    ''' run.
    ''' </summary>
    Dim MyUserSettings As clsUserDefaults
    Dim PrintCCMSStatement As Boolean
    ''' <summary>
    ''' Cleared by PrintReport before each export and set only when the export throws. Print checks
    ''' it straight after PrintReport to decide whether to email that family.
    ''' </summary>
    Private ExportFailed As Boolean

    ''' <summary>
    ''' Sizes the form, loads the families, adds the Message column and unticks every row. It then
    ''' sets a default week range, loads the lists and makes sure the heading row exists. The list
    ''' handler is attached only after LoadList has bound the combo, so binding changes during load
    ''' can't clear the selections.
    ''' </summary>
    Private Sub FrmRptFamilyStatements_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim rowFamily As DataGridViewRow
        Dim TitleText As String

        Me.Top = 0
        Me.Left = 0
        ' The width is capped at 1200 and kept 60 pixels inside the parent's client area, e.g. a
        ' parent 1500 wide gives 1200 and one 1000 wide gives 940. The height is 250 less than the
        ' parent's.
        Width = Math.Min(ParentForm.ClientSize.Width - 60, 1200)
        Height = ParentForm.ClientSize.Height - 250
        progbarUpdate.Visible = False
        lblProgressText.Text = ""
        ' It is a legacy point so do not show unless below is true
        If clsCentreDetails.ServiceCCBApprovalIDLDC = "1-631-3113" Then
            ' Hiding the box doesn't change its Checked value, which is still passed on to the
            ' report and the StatementMaker.
            chkShowFamilyReference.Visible = True
        Else
            chkShowFamilyReference.Visible = False
        End If

        FamiliesTableAdapter.Connection = New OleDbConnection(gblConnectionString)

        FamiliesTableAdapter.Fill(DsReports.Families)
        ' This column isn't filled from the database. Print writes send errors into it, and the
        ' retry button and post-email reselection read it through the grid's Message cell.
        ' Columns.Add throws on a duplicate name, so this relies on Load running once per dataset
        ' instance.
        DsReports.Families.Columns.Add("Message", GetType(String))

        ' Every row starts unticked. The grid cells PrintStatement, ID and Message are what the
        ' selection, retry and list-saving code read.
        For Each rowFamily In DgvFamilies.Rows
            rowFamily.Cells("PrintStatement").Value = False
        Next

        ' Setting the Text raises txtFromWeekNo_TextChanged, which fills lblFromDate (and
        ' lblToDate on the next line). The default range runs from four steps before the centre's
        ' current year-week up to the current one.
        txtFromWeekNo.Text = clsYearWeekDates.AddToYW(clsCentreDetails.CentreYearWeek, -4)
        txtToWeekNo.Text = clsCentreDetails.CentreYearWeek

        txtSubject.Text = clsCentreDetails.CentreName & " - " & "Family Statement"
        LoadList()

        TitleText = ""
        ' If the heading is missing or empty, any row with this name is deleted and a fresh one is
        ' inserted with the default heading. This leaves a single row for butReportHeading_Click's
        ' Update to change.
        TitleText = Vars.gblDBConnector.GetSQLValue("Select Heading1 From CustomReports Where Name = 'Family Statements' ")
        If IsNothing(TitleText) OrElse TitleText.Length = 0 Then
            ' Need to create the entry
            Vars.gblDBConnector.ExecuteNonQuery("Delete From CustomReports Where Name = 'Family Statements'")
            Application.DoEvents()
            Vars.gblDBConnector.ExecuteNonQuery("Insert into CustomReports (Name, Heading1) Values ('Family Statements', 'Family Statements')")
            TitleText = "Family Statements"
        End If

        butReportHeading.Text = TitleText

        ' Attached by hand rather than with Handles so that nothing fires while LoadList sets the
        ' combo's DataSource.
        AddHandler cmbList.SelectedValueChanged, AddressOf ListChanged

        MyUserSettings = New clsUserDefaults("FamilyStatements")
        ' BoolCheck turns the stored option values into booleans for the checkboxes.
        chkSummary.Checked = BoolCheck(MyUserSettings.propUserOption1)
        chkEnvelop.Checked = BoolCheck(MyUserSettings.propUserOption2)
        chkBond.Checked = BoolCheck(MyUserSettings.propUserOption3)
        chkClass.Checked = BoolCheck(MyUserSettings.propUserOption4)
    End Sub

    ''' <summary>
    ''' Sends statements to the printer. The summary subclass is chosen when chkSummary is ticked.
    ''' The user options are saved after the If block, so they are stored even when a date was
    ''' invalid and nothing was printed.
    ''' </summary>
    Private Sub btnNewPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        dFromDate = DateCheck(lblFromDate.Text)
        dToDate = DateCheck(lblToDate.Text)

        If dFromDate > Date.MinValue Then
            If dToDate > Date.MinValue Then
                ' The selection must be written before output. In this form, the ReportSelection
                ' rows are what GetDataBySelectedID and the opening-balance query join on.
                FillReportSelectionTable()

                Dim SM As StatementMaker
                If chkSummary.Checked Then
                    SM = New StatementMakerSummary
                Else
                    SM = New StatementMaker
                End If

                ' This is the same fixed folder that Print uses as PDFPath and that PrintReport
                ' creates if it is absent.
                SM.EmailFolder = "c:\KMReportOutput\"
                SM.EmailMessage = txtMessage.Text
                SM.EmailSubject = txtSubject.Text
                SM.EnvelopLayout = chkEnvelop.Checked
                SM.FamiliesTable = DsReports.Families
                SM.FromDate = dFromDate
                SM.ShowBPAY = chkBpay.Checked
                SM.ShowEasyPay = chkEasyPay.Checked
                SM.ToDate = dToDate
                SM.ShowBond = chkBond.Checked
                SM.ShowClass = chkClass.Checked
                SM.ShowFamilyReference = chkShowFamilyReference.Checked
                SM.FamilyStatementHeader = butReportHeading.Text
                ' "ToPrinter" matches neither "ToPDF" nor "ToEmail". In this form's own Print,
                ' such a value takes the on-screen viewer branch.
                SM.Print("ToPrinter")
            Else
                MsgBox("Not a valid end date", , "End Date")
            End If
        Else
            MsgBox("Not a valid start date", , "Start Date")
        End If
        MyUserSettings.propUserOption1 = chkSummary.Checked
        MyUserSettings.propUserOption2 = chkEnvelop.Checked
        MyUserSettings.propUserOption3 = chkBond.Checked
        MyUserSettings.propUserOption4 = chkClass.Checked
        MyUserSettings.UpdateDefault()

    End Sub

    Private Sub butSelect_Click(sender As System.Object, e As System.EventArgs) Handles butSelect.Click
        Dim rowFamily As DataGridViewRow
        Dim SelectValue As Boolean

        ' The button's caption holds the toggle state: "Select All" means the next click ticks
        ' every row, and anything else unticks them. Renaming the caption in the designer would
        ' change the behaviour.
        If butSelect.Text = "Select All" Then
            butSelect.Text = "Deselect All"
            SelectValue = True
        Else
            butSelect.Text = "Select All"
            SelectValue = False
        End If

        For Each rowFamily In DgvFamilies.Rows
            rowFamily.Cells("PrintStatement").Value = SelectValue
        Next
    End Sub

    ''' <summary>
    ''' Unlike the printer and email handlers, this one doesn't check the dates. It also assigns
    ''' only some of the options: EasyPay, Class, family reference and the heading aren't set here.
    ''' </summary>
    Private Sub butPDFs_Click(sender As System.Object, e As System.EventArgs) Handles butPDFs.Click
        Dim StatMaker As StatementMaker

        FillReportSelectionTable()

        dFromDate = DateCheck(lblFromDate.Text)
        dToDate = DateCheck(lblToDate.Text)

        If chkSummary.Checked Then
            StatMaker = New StatementMakerSummary
        Else
            StatMaker = New StatementMaker
        End If

        StatMaker.EmailFolder = "c:\KMReportOutput\"
        StatMaker.EmailMessage = txtMessage.Text
        StatMaker.EmailSubject = txtSubject.Text
        StatMaker.EnvelopLayout = chkEnvelop.Checked
        StatMaker.ShowBond = chkBond.Checked
        StatMaker.FamiliesTable = DsReports.Families
        StatMaker.FromDate = dFromDate
        StatMaker.ShowBPAY = chkBpay.Checked
        StatMaker.ToDate = dToDate
        StatMaker.Print("ToPDF")
        ' The text is set after Print returns, whatever happened inside it.
        lblProgressText.Text = "Process complete files can be found in C:\KMReportOutput\"

    End Sub

    ''' <summary>
    ''' Replaces the whole ReportSelection table with one row per ticked grid row, holding today's
    ''' date, 0 and the family ID. An unticked grid therefore leaves the table empty.
    ''' </summary>
    Private Sub FillReportSelectionTable()
        Dim RowFamily As DataGridViewRow

        FamiliesTableAdapter.DeleteReportSelection()

        For Each RowFamily In DgvFamilies.Rows
            If RowFamily.Cells("PrintStatement").Value = True Then
                FamiliesTableAdapter.InsertIntoReportSelection(Now.Date, 0, RowFamily.Cells("ID").Value)
            End If
        Next

    End Sub

    ''' <summary>
    ''' The button is disabled for the whole run and re-enabled at the end on every path, including
    ''' the invalid-date message paths. The retry button is hidden first and shown again only if the
    ''' StatementMaker reports EmailErrors.
    ''' </summary>
    Private Sub butEmail_Click(sender As System.Object, e As System.EventArgs) Handles butEmail.Click
        Dim StatMaker As StatementMaker

        butRetryEmails.Visible = False
        butEmail.Enabled = False
        dFromDate = DateCheck(lblFromDate.Text)
        dToDate = DateCheck(lblToDate.Text)

        If dFromDate > Date.MinValue Then
            If dToDate > Date.MinValue Then
                FillReportSelectionTable()
                If chkSummary.Checked Then
                    StatMaker = New StatementMakerSummary
                Else
                    StatMaker = New StatementMaker
                End If

                StatMaker.EmailFolder = "c:\KMReportOutput\"

                StatMaker.EmailMessage = txtMessage.Text
                StatMaker.EmailSubject = txtSubject.Text
                StatMaker.EnvelopLayout = chkEnvelop.Checked
                StatMaker.FamiliesTable = DsReports.Families
                StatMaker.FromDate = dFromDate
                StatMaker.ShowBPAY = chkBpay.Checked
                StatMaker.ToDate = dToDate
                StatMaker.FamilyStatementHeader = butReportHeading.Text
                ' The handlers are attached to a StatementMaker created fresh on each click, so
                ' they don't pile up across runs.
                AddHandler StatMaker.StartingProcess, AddressOf Me.ProgressBarStart
                AddHandler StatMaker.Progress, AddressOf ProgressBarUpdate
                StatMaker.Print("ToEmail")
                lblProgressText.Text = "Emails Sent"
                If StatMaker.EmailErrors Then
                    butRetryEmails.Visible = True
                Else
                    butRetryEmails.Visible = False
                End If
            Else
                MsgBox("Not a valid end date", , "End Date")
            End If
        Else
            MsgBox("Not a valid start date", , "Start Date")
        End If
        butEmail.Enabled = True
    End Sub

    ''' <summary>
    ''' Value is zeroed before Maximum changes, so a value left over from an earlier run never sits
    ''' above the new maximum.
    ''' </summary>
    Private Sub ProgressBarStart(sender As Object, max As Integer)
        progbarUpdate.Visible = True
        progbarUpdate.Value = 0
        progbarUpdate.Maximum = max
    End Sub

    Private Sub ProgressBarUpdate(ByVal sender As Object, ByVal count As Integer, ByVal name As String)

        ' ProgressBar.Value throws outside Minimum to Maximum, so counts outside 1 to Maximum are
        ' ignored. With a maximum of 10, counts 0 and 11 change nothing, while 10 fills the bar
        ' and shows that name.
        If count > 0 AndAlso count <= progbarUpdate.Maximum Then
            progbarUpdate.Value = count
            lblProgressText.Text = name
        End If

    End Sub

    ''' <summary>
    ''' Shared by both week boxes and told apart by the late-bound sender.name. Only text whose
    ''' trimmed length is four updates a date label. Any other length blanks the matching label, so
    ''' the date checks in the output handlers then fail.
    ''' </summary>
    Private Sub txtFromWeekNo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFromWeekNo.TextChanged, txtToWeekNo.TextChanged
        Dim strDate As String
        Dim objWeekNo As Object

        objWeekNo = sender.Text.ToString

        strDate = objWeekNo
        If strDate.Trim.Length = 4 Then
            ' For centres other than PreSchool, a From value above "1826" shows a message and
            ' exits, leaving lblFromDate at its previous date. The test is a string comparison, so
            ' "1901" is stopped and "1826" passes.
            If clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
                If sender.name = "txtFromWeekNo" Then
                    If strDate > "1826" Then
                        MsgBox("CCMS Statements can not exceed 1826")
                        Exit Sub
                    End If
                End If
            End If
            ' Both bounds are exclusive string comparisons, so "0801" and "2252" are themselves
            ' rejected. Out-of-range text leaves the label unchanged rather than blank. For four
            ' digits, string order matches numeric order.
            If strDate > "0801" And strDate < "2252" Then
                Select Case sender.name
                    Case "txtFromWeekNo"
                        lblFromDate.Text = GetMondayDateFromYW(strDate)
                    Case "txtToWeekNo"
                        ' The To label shows the Monday of that year-week plus six days, so the
                        ' range ends on the Sunday.
                        lblToDate.Text = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(strDate))
                End Select
            End If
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
    ''' Builds the report directly. It sets suppression from the checkboxes, loads centre images and
    ''' the signature title, then either exports each selected family for "ToPDF" or "ToEmail" or
    ''' fills all families at once and opens a viewer. The date parameters shadow the fields of the
    ''' same name, and the DateRange text comes from the labels, not from these parameters.
    ''' </summary>
    Public Sub Print(ByVal ExportOption As String, ByVal dFromDate As Date, ByVal dToDate As Date)
        Dim ShowBond As Boolean
        Dim HasName As Boolean
        Dim PrintCCMSStatement As Boolean
        Dim rptFileName As String
        Dim PDFPath As String = "C:\KMReportOutput\"
        Dim NoOfStatments As Integer

        rpt = New crtFamilyStatements

        ' With BPAY off, six BPAY objects are suppressed and the local PrintCCMSStatement becomes
        ' False. That value later decides GroupFooterSection5 together with ShowBond.
        If Not (chkBpay.Checked) Then
            rpt.ReportDefinition.ReportObjects("PictureBpay").ObjectFormat.EnableSuppress = True
            rpt.ReportDefinition.ReportObjects("BoxBpay").ObjectFormat.EnableSuppress = True
            rpt.ReportDefinition.ReportObjects("TextBillerCode").ObjectFormat.EnableSuppress = True
            rpt.ReportDefinition.ReportObjects("TextBillerRef").ObjectFormat.EnableSuppress = True
            rpt.ReportDefinition.ReportObjects("BPayBillerCode1").ObjectFormat.EnableSuppress = True
            rpt.ReportDefinition.ReportObjects("BPayReferenceNumber1").ObjectFormat.EnableSuppress = True
            PrintCCMSStatement = False
        Else
            PrintCCMSStatement = True
        End If

        ' An envelope layout shows GroupHeaderSection1 and hides GroupHeaderSection4. When
        ' unticked, both keep the report's own settings.
        If chkEnvelop.Checked Then
            rpt.ReportDefinition.Sections("GroupHeaderSection1").SectionFormat.EnableSuppress = False
            rpt.ReportDefinition.Sections("GroupHeaderSection4").SectionFormat.EnableSuppress = True
        End If

        Dim SignatoryName As String = ""
        ' Both images go into the first centre row. If the table is empty, no images are loaded,
        ' and ShowBond and HasName stay False.
        DtCentreDetailsTableAdapter.Fill(DsReports.dtCentreDetails)

        If DsReports.dtCentreDetails.Rows.Count > 0 Then
            LoadImage(DsReports.dtCentreDetails.Rows(0), "DigitalSignature", clsCentreDetails.SigPath)
            LoadImage(DsReports.dtCentreDetails.Rows(0), "DigitalLogo", clsCentreDetails.StatementLogoPath)
            ' Here ShowBond comes from the centre details, not from chkBond. It ends True only
            ' when the signature path is non-blank and at least a position or a name is set.
            If Trim(clsCentreDetails.SigPath) <> "" Then
                ShowBond = True
            Else
                ShowBond = False
            End If

            HasName = False
            ' The title is built from its parts. A position P with a name N gives "P : N", a
            ' position alone gives "P", and a name alone gives " : N".
            If Trim(clsCentreDetails.SignatoryPosition) <> "" Then
                SignatoryName = clsCentreDetails.SignatoryPosition
                HasName = True
            End If

            If Trim(clsCentreDetails.SignatoryName) <> "" Then
                SignatoryName = SignatoryName & " : " & clsCentreDetails.SignatoryName
                HasName = True
            End If

            If Not HasName Then
                ShowBond = False
            End If

        End If

        ' GroupFooterSection5 is hidden only when there is no signature block and BPAY is also
        ' off. Either one keeps it.
        If Not ShowBond And Not PrintCCMSStatement Then
            rpt.ReportDefinition.Sections("GroupFooterSection5").SectionFormat.EnableSuppress = True
        End If

        If chkEasyPay.Checked Then
            rpt.ReportDefinition.Sections("GroupFooterSection6").SectionFormat.EnableSuppress = True
        End If

        If chkShowFamilyReference.Checked = False Then
            rpt.ReportDefinition.Sections("GroupFooterSection7").SectionFormat.EnableSuppress = True
        Else
            rpt.ReportDefinition.Sections("GroupFooterSection7").SectionFormat.EnableSuppress = False
        End If

        ' With no position and no name, or no centre row at all, the signature footer
        ' GroupFooterSection3 is hidden.
        If Not HasName Then
            rpt.ReportDefinition.Sections("GroupFooterSection3").SectionFormat.EnableSuppress = True
        End If

        If SignatoryName = "" Then
            SignatoryName = "Authorized Signature"
        End If

        ' A Crystal formula string literal is wrapped in single quotes, so embedded quotes are
        ' doubled. For example, Director's Office becomes 'Director''s Office'.
        rpt.DataDefinition.FormulaFields("SignatureTitle").Text = "'" + SignatoryName.Replace("'", "''") + "'"

        ' The data source is bound once. The per-family loop refills tables inside the same
        ' DsReports and calls rpt.Refresh, so each export sees only the current family.
        rpt.SetDataSource(DsReports)
        Dim CheckForErrors As Boolean = False
        If ExportOption = "ToPDF" Or ExportOption = "ToEmail" Then

            Using rpt
                Dim dtSelectedID As New DataTable

                ' Reads back the rows written to ReportSelection, so FillReportSelectionTable has
                ' to run before Print. The progress bar maximum equals the number of selected
                ' rows.
                dtSelectedID = DtFamilyStatementLargeTableAdapter.GetDataBySelectedID()

                progbarUpdate.Visible = True
                progbarUpdate.Value = 0
                progbarUpdate.Maximum = dtSelectedID.Rows.Count

                rpt.DataDefinition.FormulaFields("DateRange").Text = "'For " + lblFromDate.Text + " To " + lblToDate.Text + "'"

                For Each drSelectedID As DataRow In dtSelectedID.Rows
                    If Not IsDBNull(drSelectedID.Item("SelectedID")) Then

                        ' Loads only this family's transactions for the date range into the shared
                        ' statement table.
                        DtFamilyStatementLargeTableAdapter.FillByFamilyID(DsReports.dtFamilyStatementLarge, drSelectedID.Item("SelectedID"), dFromDate, dToDate)

                        ' Set data source to crystal report object after dtInfo
                        ProcessEnrolmentID(DsReports.dtFamilyStatementLarge)
                        ' Opening-balance rows are added after ProcessEnrolmentID, so they don't
                        ' get its description changes or hours defaults. This call also re-sorts
                        ' the table by family, child and date.
                        Add_OB_To_Dataset_By_FamilyID(DsReports.dtFamilyStatementLarge, dFromDate, drSelectedID.Item("SelectedID"))
                        rpt.Refresh()
                        NoOfStatments += 1
                        progbarUpdate.Increment(1)

                        DtFamilyDetailsTableAdapter.FillByFamilyID(DsReports.dtFamilyDetails, drSelectedID.Item("SelectedID"))

                        ' Exports only when the table has rows and isn't just a single row marked
                        ' Skip. A family whose only row is a zero opening balance gets no PDF,
                        ' while a zero balance plus two transactions gives three rows and is
                        ' exported.
                        If (DsReports.dtFamilyStatementLarge.Rows.Count > 0) AndAlso Not ((DsReports.dtFamilyStatementLarge.Rows.Count = 1) AndAlso DsReports.dtFamilyStatementLarge.Rows(0).Item("Skip")) Then

                            ' The file is named Surname_FirstName.pdf from the first row. Families
                            ' whose guardians share both names map to the same path.
                            rptFileName = PDFPath & DsReports.dtFamilyStatementLarge.Rows(0).Item("GuardiansSurname") & "_" & DsReports.dtFamilyStatementLarge.Rows(0).Item("GuardiansFirstName") & ".pdf"
                            PrintReport(rptFileName)

                            ' Mail is sent only when this family's PDF export succeeded.
                            If ExportOption = "ToEmail" AndAlso Not ExportFailed Then
                                Dim BuildMail As Boolean
                                Dim EmailTo As String

                                BuildMail = False
                                ' The address comes from the first family-details row, trimmed and
                                ' lowercased. It counts only if it is non-empty and contains "@".
                                EmailTo = Trim(DsReports.dtFamilyDetails.Rows(0).Item("Email").ToString).ToLower
                                If EmailTo.Length > 0 AndAlso InStr(EmailTo, "@", CompareMethod.Text) <> 0 Then
                                    BuildMail = True
                                End If

                                If BuildMail = True Then
                                    Dim smtp As System.Net.Mail.SmtpClient = Nothing
                                    Dim Email As System.Net.Mail.MailMessage = Nothing
                                    Try
                                        ' The port defaults to 25 unless the centre sets a
                                        ' positive one. SSL is switched on only when the centre
                                        ' asks for it.
                                        Dim Port As Integer = 25
                                        If clsCentreDetails.EmailOutgoingPort > 0 Then
                                            Port = clsCentreDetails.EmailOutgoingPort
                                        End If
                                        smtp = New System.Net.Mail.SmtpClient(clsCentreDetails.EmailOutgoing, Port)
                                        If clsCentreDetails.EmailSSL Then
                                            smtp.EnableSsl = True
                                        End If

                                        Email = New System.Net.Mail.MailMessage
                                        Dim sender As System.Net.Mail.MailAddress = New System.Net.Mail.MailAddress(clsCentreDetails.EmailAddress)
                                        Dim recipient As System.Net.Mail.MailAddress = New System.Net.Mail.MailAddress(EmailTo)

                                        ' Credentials are set only when a username exists.
                                        ' NetworkCredential.GetCredential returns the same
                                        ' credential whatever host, port and scheme are passed.
                                        If Trim(clsCentreDetails.EmailUsername) <> "" Then
                                            smtp.UseDefaultCredentials = False
                                            Dim credential As System.Net.NetworkCredential =
                                                New System.Net.NetworkCredential(clsCentreDetails.EmailUsername, clsCentreDetails.EmailPassword)

                                            'specify the mail server address and the credentials required to send mail 
                                            smtp.Credentials = credential.GetCredential(clsCentreDetails.EmailOutgoing, Port, "Basic")
                                        End If

                                        Email.From = sender
                                        With Email
                                            .To.Add(recipient)
                                            .Subject = txtSubject.Text
                                            .Body = txtMessage.Text
                                            ' The attachment opens the PDF just written. Disposing
                                            ' the message releases the file.
                                            .Attachments.Add(New System.Net.Mail.Attachment(rptFileName))
                                        End With
                                        smtp.Send(Email)
                                        Email.Dispose()
                                        ' On success, the family's Message is cleared, so the
                                        ' post-run reselection and the retry button skip it.
                                        Dim rows() As DataRow = DsReports.Families.Select("ID = " & drSelectedID.Item("SelectedID"))
                                        If rows.Length = 1 Then
                                            rows(0).Item("Message") = ""
                                        End If
                                        ' The log entry records the name as "FirstName Surname"
                                        ' with the address it was sent to.
                                        LogEmail(DsReports.dtFamilyStatementLarge.Rows(0).Item("GuardiansFirstName") & " " & DsReports.dtFamilyStatementLarge.Rows(0).Item("GuardiansSurname"), EmailTo)

                                    Catch ex As Exception
                                        ' Makes the message box at the end of Print appear.
                                        CheckForErrors = True
                                        Dim DsRows() As DataRow = DsReports.Families.Select("ID = " & drSelectedID.Item("SelectedID"))
                                        If DsRows.Length = 1 Then
                                            ' The inner exception's text is recorded when there is
                                            ' one. A non-empty Message is what marks a row for retry.
                                            If Not ex.InnerException Is Nothing Then
                                                DsRows(0).Item("Message") = ex.InnerException.Message
                                                butRetryEmails.Visible = True
                                            Else
                                                DsRows(0).Item("Message") = ex.Message
                                                butRetryEmails.Visible = True
                                            End If
                                        End If
                                    Finally
                                        ' Runs on success and failure alike, so the SMTP client
                                        ' and message are always released.
                                        If Email IsNot Nothing Then Email.Dispose()
                                        If smtp IsNot Nothing Then smtp.Dispose()
                                    End Try
                                End If
                            End If
                        End If
                    End If
                Next
            End Using

            ' After emailing, ReportSelection is rewritten to hold only the families whose grid
            ' Message is non-empty, which are the failed sends. The grid cell reflects the Message
            ' column filled in the loop.
            If ExportOption = "ToEmail" Then
                FamiliesTableAdapter.DeleteReportSelection()
                For Each drRow As DataGridViewRow In DgvFamilies.Rows
                    If Convert.ToString(drRow.Cells("Message").Value) > "" Then
                        FamiliesTableAdapter.InsertIntoReportSelection(Now.Date, 0, drRow.Cells("ID").Value)
                    End If
                Next
            End If

        Else
            ' The viewer path fills every selected family in one pass, using Add_OB_To_Dataset,
            ' which joins ReportSelection and adds weekly hour totals. rpt isn't disposed here
            ' because the non-modal viewer keeps using it.
            rpt.DataDefinition.FormulaFields("DateRange").Text = "'For " + lblFromDate.Text + " To " + lblToDate.Text + "'"

            DtFamilyStatementLargeTableAdapter.Fill(DsReports.dtFamilyStatementLarge, dFromDate, dToDate)
            ProcessEnrolmentID(DsReports.dtFamilyStatementLarge)
            Add_OB_To_Dataset(DsReports.dtFamilyStatementLarge, dFromDate)
            Dim dlg As New frmFamilyStatementsViewer(rpt)

            dlg.Show()

        End If

        If ExportOption = "ToPDF" Then
            lblProgressText.Text = "Process complete files can be found in " & PDFPath

        ElseIf ExportOption = "ToEmail" Then
            rpt.Close()
            rpt.Dispose()
            lblProgressText.Text = "Emails Sent"
            If CheckForErrors Then
                MsgBox("There were errors sending emails please check the message column", , "Email errors")
            End If
        Else
            lblProgressText.Text = ""
        End If
        progbarUpdate.Visible = False
    End Sub

    ''' <summary>
    ''' For CCB and CCR rows, the two weekly short descriptions are spelled out and the text is
    ''' indented by five spaces. Hours takes the first positive value among HoursAfter, HoursBefore
    ''' and HoursVac. For example, After 0, Before 3.5 and Vac 2 gives 3.5. If none is positive, the
    ''' existing Hours is kept.
    ''' </summary>
    Private Sub ProcessEnrolmentID(ByVal dt As dsReports.dtFamilyStatementLargeDataTable)
        Dim dr As dsReports.dtFamilyStatementLargeRow

        For Each dr In dt.Rows

            If Not dr.IsEntryTypeNull AndAlso dr.EntryType = EntryTypes.CCB Then
                If Trim(dr.Description.ToString) = "Weekly CCB" Then
                    dr.Description = "Weekly Childcare Benefit"
                End If
                dr.Description = "     " & dr.Description
            ElseIf Not dr.IsEntryTypeNull AndAlso dr.EntryType = EntryTypes.CCR Then
                If Trim(dr.Description.ToString) = "Weekly CCR" Then
                    dr.Description = "Weekly Childcare Rebate"
                End If
                dr.Description = "     " & dr.Description
            End If

            If Not dr.IsHoursAfterNull AndAlso dr.HoursAfter > 0 Then
                dr.Hours = dr.HoursAfter
            ElseIf Not dr.IsHoursBeforeNull AndAlso dr.HoursBefore > 0 Then
                dr.Hours = dr.HoursBefore
            ElseIf Not dr.IsHoursVacNull AndAlso dr.HoursVac > 0 Then
                dr.Hours = dr.HoursVac
            End If

            ' Null hours become 0 so later totals and the report never meet DBNull.
            If dr.IsHoursNull Then dr.Hours = 0

        Next
    End Sub

    ''' <summary>
    ''' Exports the current rpt to a PDF at the given path, creating the output folder if needed. An
    ''' export failure is shown and swallowed; the caller then skips the email step for that family.
    ''' </summary>
    Private Sub PrintReport(ByVal strPDFPath As String)
        Dim discOpts As New DiskFileDestinationOptions()
        Dim crRtfWordFmtOpts As New PdfRtfWordFormatOptions()

        ' Only this literal folder is created, so the path passed in must lie in it for the export
        ' to find its folder.
        If Not System.IO.Directory.Exists("C:\KMReportOutput") Then
            System.IO.Directory.CreateDirectory("C:\KMReportOutput")
        End If

        discOpts.DiskFileName = strPDFPath

        With rpt.ExportOptions
            .ExportDestinationType = ExportDestinationType.DiskFile
            .ExportFormatType = ExportFormatType.PortableDocFormat
            .DestinationOptions = discOpts
            .FormatOptions = crRtfWordFmtOpts
        End With

        ' Reset before every export, so one family's failure doesn't stop emails for the families
        ' after it.
        ExportFailed = False
        Try
            rpt.Export()

        Catch ex As System.Exception
            ExportFailed = True
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' For each child of each family in ReportSelection, adds an "Opening Balance" row dated the
    ''' day before FromDate. It then rebuilds the table in sorted order and inserts a "Weekly Total
    ''' Hours" row whenever the week or the child changes.
    ''' </summary>
    Private Sub Add_OB_To_Dataset(ByVal dtTrans As dsReports.dtFamilyStatementLargeDataTable, ByVal FromDate As Date)
        ' Declare the SQL Connection
        Dim conn As System.Data.OleDb.OleDbConnection
        conn = New System.Data.OleDb.OleDbConnection(gblConnectionString)
        ' Declare the Command Object
        Dim CMD As System.Data.OleDb.OleDbCommand
        CMD = New System.Data.OleDb.OleDbCommand
        Dim strSQL As String

        strSQL = " SELECT Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, " & _
                        "Families.GuardiansStreet, " & _
                        " Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, " & _
                        " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2," & _
                        " Classifications.Name as Suburb, Classifications.Text1 as State, " & _
                        "Classifications.Text2  as PostCode, " & _
                        " Children.Surname & ' ' & Children.FirstName AS ChildsName, Children.ID AS CHILDID, Children.FamilyID," & _
                        " Children.YTDAbsences, Families.BPayReferenceNumber " & _
                        " FROM            (((Families LEFT OUTER JOIN " & _
                        " Classifications ON Families.GuardiansSuburbID = Classifications.ID) INNER JOIN " & _
                        " ReportSelection ON Families.ID = ReportSelection.SelectedID) INNER JOIN " & _
                        " Children ON Children.FamilyID = Families.ID)"

        Dim dr As OleDb.OleDbDataReader

        Dim dec_OB As Decimal
        Dim dteCCMSStartWeek As Date
        ' PreSchool centres start the balance from Date.MinValue instead of the configured start
        ' week.
        If clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
            dteCCMSStartWeek = GetMondayDateFromYW(clsCentreDetails.CCMSStartWeek)
        Else
            dteCCMSStartWeek = Date.MinValue
        End If

        Try
            CMD.Connection = conn
            CMD.CommandText = strSQL
            conn.Open()
            dr = CMD.ExecuteReader()

            While dr.Read
                Dim i As Integer = 0
                ' The balance here is calculated up to FromDate, while the per-family version
                ' passes the day before FromDate.
                dec_OB = Calc_OB(dr.Item("ChildID"), dteCCMSStartWeek, FromDate)

                Dim row As dsReports.dtFamilyStatementLargeRow
                row = dtTrans.NewRow

                ' Dating the row one day before FromDate makes it sort ahead of every transaction
                ' in the range. A Monday FromDate gives the previous Sunday.
                row.TransDate = FromDate.AddDays(-1)
                row.FamilyID = dr.Item("FamilyID").ToString()
                row.CHILDID = dr.Item("CHILDID").ToString
                row.Address2 = dr.Item("Address2").ToString
                row.ChildsName = dr.Item("ChildsName").ToString
                row.GuardiansFirstName = dr.Item("GuardiansFirstName").ToString
                row.GuardiansStreet = dr.Item("GuardiansStreet").ToString
                row.GuardiansSurname = dr.Item("GuardiansSurname").ToString
                row.GuardiansTitle = dr.Item("GuardiansTitle").ToString
                row.BPayReferenceNumber = dr.Item("BPayReferenceNumber").ToString
                row.InvoiceTo = dr.Item("InvoiceTo").ToString
                row.State = dr.Item("State").ToString
                row.Suburb = dr.Item("Suburb").ToString
                row.YTD1 = NumCheck(dr.Item("YTDAbsences"))
                row.Skip = False

                ' A balance of 120 becomes EntryType 2 with Amount 120, and -45.50 becomes
                ' EntryType 1 with Amount 45.50. Zero only sets Skip and leaves EntryType and
                ' Amount unset.
                If dec_OB > 0 Then
                    row.EntryType = 2 '"CCMS Fees Paid"
                    row.Amount = dec_OB
                    row.ExcursionCost = 0
                ElseIf dec_OB < 0 Then
                    row.EntryType = 1 '"CCMS Fees Owing"
                    row.Amount = dec_OB * -1
                    row.ExcursionCost = 0
                Else
                    row.Skip = True
                End If

                row.Description = "Opening Balance "

                If i = 0 Then
                    dtTrans.Rows.Add(row)
                End If

            End While
            Dim dtTransLocal As dsReports.dtFamilyStatementLargeDataTable
            Dim dtStartDate As Date
            Dim strLastYW As String
            Dim strCurrentYW As String
            Dim drWeeksTotals As DataRow
            Dim WeeksTotalHrs As Decimal
            Dim intLastChildID As Integer
            Dim intChildID As Integer

            dtStartDate = Date.MinValue
            ' Copies the table, including the new balance rows, then empties the original, so the
            ' import loop can refill it in sorted order with total rows placed between groups.
            dtTransLocal = dtTrans.Copy
            dtTrans.Rows.Clear()

            strLastYW = ""
            strCurrentYW = ""
            drWeeksTotals = Nothing
            WeeksTotalHrs = 0

            ' The sort orders rows by guardian name, family, child and date. This is what makes
            ' each child's weeks arrive together for the boundary test.
            dtTransLocal.DefaultView.Sort = "[GuardiansSurname],[GuardiansFirstName],[FamilyID],[ChildsName],[ChildID],[TransDate]"

            For lngCount = 0 To dtTransLocal.Rows.Count - 1
                Dim dr1 As DataRow = dtTransLocal.DefaultView(lngCount).Row

                Dim thisYW As String
                ' A null Absent becomes False in the copy before the row is imported.
                If IsDBNull(dr1.Item("Absent")) Then
                    dr1.Item("Absent") = False
                End If

                thisYW = clsYearWeekDates.getYearWeekNumber(dr1.Item("TransDate"), 0)
                intChildID = dr1.Item("ChildID")
                ' if ID changes or yearweek number changes then we insert a new row containing the incorrect data
                ' which is really the data we want to display
                If ((strCurrentYW <> "" AndAlso thisYW <> strCurrentYW) OrElse (intLastChildID <> 0 AndAlso intLastChildID <> intChildID)) AndAlso WeeksTotalHrs > 0 Then
                    Dim row1 As DataRow = dtTrans.NewRow()
                    row1.Item("GuardiansSurname") = drWeeksTotals.Item("GuardiansSurname")
                    row1.Item("GuardiansFirstName") = drWeeksTotals.Item("GuardiansFirstName")
                    row1.Item("BPayReferenceNumber") = drWeeksTotals.Item("BPayReferenceNumber")
                    row1.Item("FamilyID") = drWeeksTotals.Item("FamilyID")
                    row1.Item("ChildID") = drWeeksTotals.Item("ChildID")
                    row1.Item("YTD1") = drWeeksTotals.Item("YTD1")
                    ' Dated on the Sunday of the week just finished, so the total sorts after that
                    ' week's rows.
                    row1.Item("TransDate") = GetMondayDateFromYW(strCurrentYW).AddDays(6) ' set to end of current YW (i.e. to Sunday)
                    row1.Item("Hours") = WeeksTotalHrs
                    row1.Item("Absent") = False
                    row1.Item("Description") = "Weekly Total Hours"
                    If Not IsDBNull(dr1.Item("Hours")) Then
                        WeeksTotalHrs = dr1("Hours")
                    Else
                        WeeksTotalHrs = 0
                    End If
                    dtTrans.Rows.Add(row1)
                Else
                    If Not IsDBNull(dr1.Item("Hours")) Then
                        WeeksTotalHrs = WeeksTotalHrs + dr1.Item("Hours")
                    End If
                End If

                ' The previous row is remembered because the next total row copies its names, IDs
                ' and YTD1.
                drWeeksTotals = dr1
                strCurrentYW = thisYW
                intLastChildID = intChildID
                dtTrans.ImportRow(dr1)
            Next

            ' Flushes the last group's total after the loop, since there is no later boundary to
            ' trigger it.
            If WeeksTotalHrs > 0 Then
                If Not drWeeksTotals Is Nothing Then
                    Dim row1 As DataRow = dtTrans.NewRow()
                    row1.Item("GuardiansSurname") = drWeeksTotals.Item("GuardiansSurname")
                    row1.Item("GuardiansFirstName") = drWeeksTotals.Item("GuardiansFirstName")
                    row1.Item("BPayReferenceNumber") = drWeeksTotals.Item("BPayReferenceNumber")
                    row1.Item("FamilyID") = drWeeksTotals.Item("FamilyID")
                    row1.Item("ChildID") = drWeeksTotals.Item("ChildID")
                    row1.Item("TransDate") = GetMondayDateFromYW(strCurrentYW).AddDays(6) ' set to end of current YW (i.e. to Sunday)
                    row1.Item("Hours") = WeeksTotalHrs
                    row1.Item("Absent") = False
                    row1.Item("Description") = "Weekly Total Hours"
                    row1.Item("YTD1") = drWeeksTotals.Item("YTD1")
                    dtTrans.Rows.Add(row1)
                End If
            End If

        Catch ex As Exception
            ' Any exception shows one fixed message. The report then receives whatever dtTrans
            ' holds at that point.
            MsgBox("You Failed - Adding a new Row for OBs")
        Finally
            conn.Close()
            conn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The single-family variant, used by the per-family export loop. It selects the family's
    ''' children by ID instead of through ReportSelection and calculates each balance up to the day
    ''' before FromDate. It also fills YTD and then only re-sorts, without adding weekly totals.
    ''' </summary>
    Private Sub Add_OB_To_Dataset_By_FamilyID(ByVal dtTrans As dsReports.dtFamilyStatementLargeDataTable, ByVal FromDate As Date, ByVal FamilyID As Long)
        ' Declare the SQL Connection
        Dim conn As System.Data.OleDb.OleDbConnection
        conn = New System.Data.OleDb.OleDbConnection(gblConnectionString)
        ' Declare the Command Object
        Dim CMD As System.Data.OleDb.OleDbCommand
        CMD = New System.Data.OleDb.OleDbCommand
        Dim strSQL As String

        strSQL = String.Format(" SELECT Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, " & _
                        "Families.GuardiansStreet, " & _
                        " Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, " & _
                        " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2," & _
                        " Classifications.Name as Suburb, Classifications.Text1 as State, " & _
                        "Classifications.Text2  as PostCode, " & _
                        " Children.Surname & ' ' & Children.FirstName AS ChildsName, Children.ID AS CHILDID, Children.FamilyID," & _
                        " Children.YTDAbsences, Families.BPayReferenceNumber " & _
                        " FROM            ((Families LEFT OUTER JOIN " & _
                        " Classifications ON Families.GuardiansSuburbID = Classifications.ID) INNER JOIN " & _
                        " Children ON Children.FamilyID = Families.ID) where Families.ID = {0}", FamilyID)

        Dim dr As OleDb.OleDbDataReader

        Dim dec_OB As Decimal
        Dim dteCCMSStartWeek As Date
        If clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
            dteCCMSStartWeek = GetMondayDateFromYW(clsCentreDetails.CCMSStartWeek)
        Else
            dteCCMSStartWeek = Date.MinValue
        End If

        Try
            CMD.Connection = conn
            CMD.CommandText = strSQL
            conn.Open()
            dr = CMD.ExecuteReader()

            While dr.Read
                Dim i As Integer = 0

                dec_OB = Calc_OB(dr.Item("ChildID"), dteCCMSStartWeek, DateAdd(DateInterval.Day, -1, FromDate))

                Dim row As dsReports.dtFamilyStatementLargeRow
                row = dtTrans.NewRow

                row.TransDate = FromDate.AddDays(-1)
                row.FamilyID = dr.Item("FamilyID")
                row.CHILDID = dr.Item("CHILDID")
                row.Address2 = dr.Item("Address2").ToString
                row.ChildsName = dr.Item("ChildsName").ToString
                row.GuardiansFirstName = dr.Item("GuardiansFirstName").ToString
                row.GuardiansStreet = dr.Item("GuardiansStreet").ToString
                row.GuardiansSurname = dr.Item("GuardiansSurname").ToString
                row.GuardiansTitle = dr.Item("GuardiansTitle").ToString
                row.InvoiceTo = dr.Item("InvoiceTo").ToString
                row.State = dr.Item("State").ToString
                row.Suburb = dr.Item("Suburb").ToString
                row.YTD = NumCheck(dr.Item("YTDAbsences"))
                row.YTD1 = NumCheck(dr.Item("YTDAbsences"))
                row.BPayReferenceNumber = dr.Item("BPayReferenceNumber").ToString
                row.Skip = False
                lblProgressText.Text = row.GuardiansSurname & " " & row.GuardiansFirstName
                ' Repaints the progress label during a long run. It also lets other queued UI
                ' events run before the loop continues.
                Application.DoEvents()
                If dec_OB > 0 Then
                    row.EntryType = 2 '"CCMS Fees Paid"
                    row.Amount = dec_OB
                    row.ExcursionCost = 0
                ElseIf dec_OB < 0 Then
                    row.EntryType = 1 '"CCMS Fees Owing"
                    row.Amount = dec_OB * -1
                    row.ExcursionCost = 0
                Else
                    row.Skip = True
                End If

                row.Description = "Opening Balance "

                If i = 0 Then
                    dtTrans.Rows.Add(row)
                End If

            End While

            Dim dtTransLocal As dsReports.dtFamilyStatementLargeDataTable

            dtTransLocal = dtTrans.Copy
            dtTrans.Rows.Clear()
            Dim Childrens As New ArrayList

            ' The sorted copy is imported back so the balance rows sit before each child's
            ' transactions for the report.
            dtTransLocal.DefaultView.Sort = "[FamilyID],[ChildID],[TransDate]"

            For lngCount = 0 To dtTransLocal.Rows.Count - 1
                Dim dr1 As DataRow = dtTransLocal.DefaultView(lngCount).Row

                dtTrans.ImportRow(dr1)
            Next

        Catch ex As Exception

            MsgBox("You Failed - Adding a new Row for OBs")
        Finally
            conn.Close()
            conn.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Writes the table to the console as tab-separated text: one header line of column names, then
    ''' one line per row.
    ''' </summary>
    Private Sub PrintTable(ByVal tbl As DataTable)

        Dim col As DataColumn
        Dim row As DataRow

        Dim Output As String = ""
        For Each col In tbl.Columns
            Output += col.ColumnName + vbTab
        Next

        Console.WriteLine(Output)

        For Each row In tbl.Rows
            Output = ""
            For Each col In tbl.Columns
                Output &= row(col.Ordinal) & vbTab
            Next
            Console.WriteLine(Output)
        Next
    End Sub

    ''' <summary>
    ''' Reads the image file into the given byte column. A missing or unreadable file falls back to
    ''' the embedded EVNEFEN.nosig.jpg resource. If that also fails, the column is left as it was.
    ''' </summary>
    Private Sub LoadImage(ByVal objDataRow As DataRow, ByVal strImageField As String, ByVal FilePath As String)
        '
        ' Load Signature into the Dataset object
        '
        Try
            ' A missing file throws on purpose, so the fallback resource in the Catch is used.
            If Not File.Exists(FilePath) Then
                Throw New Exception("Image file not found:" + strImageField)
            End If

            Dim fs As New FileStream(FilePath, FileMode.Open, FileAccess.Read)
            Dim buf() As Byte = Nothing
            ReDim buf(fs.Length)
            fs.Read(buf, 0, Convert.ToInt32(fs.Length))
            fs.Close()

            objDataRow(strImageField) = buf
        Catch ex As Exception
            ' Just do not show the image
            Try
                Dim File As Stream
                File = Me.GetType().Assembly.GetManifestResourceStream("EVNEFEN.nosig.jpg")

                'Create a new memory stream to read the data
                Dim buf() As Byte = Nothing
                ReDim buf(File.Length)
                File.Read(buf, 0, Convert.ToInt32(File.Length))
                File.Close()

                objDataRow(strImageField) = buf

            Catch ex2 As Exception
                ' Just do not show the image if error loading default
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Writes a LogFile row of type 1 with the family name, the address and the time. OleDb binds
    ''' the "?" placeholders by position, so the parameters must be added in column order. The
    ''' escaped slashes keep "/" in the date whatever the culture. Errors are swallowed so logging
    ''' never affects sending.
    ''' </summary>
    Private Sub LogEmail(ByVal FamName As String, ByVal email As String)
        ' Declare the SQL Connection
        Dim conn As System.Data.OleDb.OleDbConnection
        conn = New System.Data.OleDb.OleDbConnection(gblConnectionString)
        ' Declare the Command Object
        Dim CMD As System.Data.OleDb.OleDbCommand
        CMD = New System.Data.OleDb.OleDbCommand

        Dim strSQL As String = "Insert into LogFile (LOGTYPE,LOGNAME,EMAILADDRESS,LOGDATE) values(1,?,?,?)"

        Try
            CMD.Connection = conn
            CMD.CommandText = strSQL
            CMD.Parameters.AddWithValue("@LogName", FamName)
            CMD.Parameters.AddWithValue("@EmailAddress", email)
            CMD.Parameters.AddWithValue("@LogDate", Now.ToString("yyyy\/MM\/dd HH:mm:ss"))
            conn.Open()
            CMD.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            conn.Close()
            conn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Adds three fixed entries first: None (0), [Attended] (-1) and [Activity] (-2). It then
    ''' appends the stored lists of type 1 and loads the list memberships. ListChanged and
    ''' butSetasDefault_Click rely on these ID values.
    ''' </summary>
    Private Sub LoadList()
        ' Populate combobox Type table

        Dim copListDataAdapter As New OleDbDataAdapter
        Dim rowList As dsReports.ListRow
        Dim daListFamilies As New EVNEFEN.dsReportsTableAdapters.ListFamilyTableAdapter

        rowList = DsReports.List.NewListRow
        rowList.Name = "None"
        rowList.ID = 0
        DsReports.List.AddListRow(rowList)
        rowList = DsReports.List.NewListRow
        rowList.Name = "[Attended]"
        rowList.ID = -1
        DsReports.List.AddListRow(rowList)

        rowList = DsReports.List.NewListRow
        rowList.Name = "[Activity]"
        rowList.ID = -2
        DsReports.List.AddListRow(rowList)

        DsReports.List.AcceptChanges()
        copListDataAdapter.SelectCommand = New OleDbCommand("select * from List where Type = 1 ", New OleDbConnection(gblConnectionString))
        copListDataAdapter.Fill(DsReports.List)

        daListFamilies.Connection = New OleDbConnection(gblConnectionString)
        daListFamilies.Fill(DsReports.ListFamily)

        cmbList.DataSource = DsReports.List
        cmbList.DisplayMember = "Name"
        cmbList.ValueMember = "ID"
    End Sub

    ''' <summary>
    ''' Unticks every family, then ticks them according to the chosen entry. A positive ID ticks
    ''' that list's members, -1 ticks families with EntryType 2 transactions in the week range, and
    ''' -2 ticks families with any transactions in that range. None, with ID 0, leaves everything
    ''' unticked.
    ''' </summary>
    Private Sub ListChanged(sender As Object, e As EventArgs)
        ' Turn all the Families off

        butRetryEmails.Visible = False
        Dim i As Integer = 0
        Dim rowvList As DataRowView

        For Each rowFamily As dsReports.FamiliesRow In DsReports.Families.Rows
            rowFamily.PrintStatement = False

            i = i + 1
        Next

        If Not cmbList.SelectedItem Is Nothing Then
            rowvList = cmbList.SelectedItem
            ' Now find out if we select all, attended, individual
            ' Attended is -1 activityt 2 Individual > 0
            Dim intCount As Integer = 0
            If rowvList.Item("ID") > 0 Then
                Dim rows() As DataRow = DsReports.ListFamily.Select("ListID = " & rowvList.Item("ID"))
                For Each lf As dsReports.ListFamilyRow In rows
                    intCount += 1
                    ' FamiliesRow is Nothing when a list entry names a family that isn't in the
                    ' loaded Families table, so such entries are skipped.
                    If Not lf.FamiliesRow Is Nothing Then
                        lf.FamiliesRow.PrintStatement = True
                    End If
                Next
            ElseIf rowvList.Item("ID") = -1 Then
                ' All Families that have attended
                Dim dtFamilies As DataTable = Vars.gblDBConnector.GetDataTable("select distinct familyid from transactions where EntryType = 2 and yearweek >= '" & txtFromWeekNo.Text.Replace("'", "''") & "' and yearweek <= '" & txtToWeekNo.Text.Replace("'", "''") & "'")
                For Each drFamily As DataRow In dtFamilies.Rows
                    Dim rowsFamilies() As DataRow = DsReports.Families.Select("ID = " & drFamily.Item(0))
                    For Each drFamily1 As dsReports.FamiliesRow In rowsFamilies
                        drFamily1.PrintStatement = True
                    Next
                Next
            ElseIf rowvList.Item("ID") = -2 Then
                Dim dtFamilies As DataTable = Vars.gblDBConnector.GetDataTable("select distinct familyid from transactions where yearweek >= '" & txtFromWeekNo.Text.Replace("'", "''") & "' and yearweek <= '" & txtToWeekNo.Text.Replace("'", "''") & "'")
                For Each drFamily As DataRow In dtFamilies.Rows
                    Dim rowsFamilies() As DataRow = DsReports.Families.Select("ID = " & NumCheck(drFamily.Item(0)))
                    For Each drFamily1 As dsReports.FamiliesRow In rowsFamilies
                        drFamily1.PrintStatement = True
                    Next
                Next

            End If

        End If
        ' Repaints the grid so the changed PrintStatement values show.
        DgvFamilies.Refresh()
    End Sub

    ''' <summary>
    ''' Saves the grid's ticks as the members of the selected stored list. A ticked family missing
    ''' from the list is added, and an unticked one already listed is deleted. The special entries
    ''' with IDs of 0 or less aren't saved. Any error is shown and the progress bar hidden.
    ''' </summary>
    Private Sub butSetasDefault_Click(sender As Object, e As EventArgs) Handles butSetasDefault.Click
        Dim RowFamilies As DataGridViewRow
        Dim rowDV As DataRowView
        Dim ListID As Integer
        progbarUpdate.Visible = True
        progbarUpdate.Value = 0
        progbarUpdate.Maximum = DgvFamilies.Rows.Count

        Try
            If Not cmbList.SelectedItem Is Nothing Then
                rowDV = cmbList.SelectedItem

                ListID = rowDV.Item("ID")

                If ListID > 0 Then
                    With DgvFamilies
                        For Each RowFamilies In .Rows
                            rowDV = RowFamilies.DataBoundItem
                            If Not rowDV Is Nothing Then
                                ' Matches the list entry for this grid row's family in the chosen
                                ' list.
                                Dim rows() As DataRow = DsReports.ListFamily.Select("FamilyID = " & rowDV.Item("ID") & " and ListID = " & ListID)

                                If rows.Length > 0 Then
                                    If Not CBool(RowFamilies.Cells("PrintStatement").Value) Then
                                        For Each rowE As DataRow In rows
                                            rowE.Delete()
                                        Next
                                    End If
                                Else
                                    If CBool(RowFamilies.Cells("PrintStatement").Value) Then
                                        Dim row As dsReports.ListFamilyRow

                                        row = DsReports.ListFamily.NewListFamilyRow

                                        row.FamilyID = RowFamilies.Cells("ID").Value
                                        row.ListID = ListID
                                        DsReports.ListFamily.AddListFamilyRow(row)
                                    End If
                                End If

                            End If
                            progbarUpdate.Value += 1
                        Next
                        Dim daListFamily As New EVNEFEN.dsReportsTableAdapters.ListFamilyTableAdapter
                        daListFamily.Connection = New OleDbConnection(gblConnectionString)
                        ' Update must run before AcceptChanges. Accepting first would discard the
                        ' pending adds and deletes, so nothing would be written.
                        daListFamily.Update(DsReports.ListFamily)
                        DsReports.ListFamily.AcceptChanges()
                    End With
                End If
            End If
        Catch ex As Exception
            MsgBox("Error: " & ex.Message)
        End Try
        progbarUpdate.Visible = False
    End Sub

    Private Sub frmFamilyStatements_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' With a single combo entry, the list controls are hidden and a hint about creating lists
        ' is shown.
        If cmbList.Items.Count = 1 Then
            butSetasDefault.Visible = False
            cmbList.Visible = False
            MsgBox("You can select individuals each time or Create a list" & vbCrLf & "To Create a new List to go Setting - Manage Lists", , "Save Time - Try Using a Set List")
        End If
    End Sub

    ''' <summary>
    ''' Previews the ticked families as a snapshot table. The PrintStatement filter stays set on
    ''' Families.DefaultView afterwards.
    ''' </summary>
    Private Sub btnPrintSelected_Click(sender As Object, e As EventArgs) Handles btnPrintSelected.Click
        Dim Selected As New crtSelectedList
        Dim dv As DataView
        Dim dt As DataTable
        dv = DsReports.Families.DefaultView
        dv.RowFilter = "PrintStatement = True"
        dt = dv.ToTable

        Selected.SetDataSource(dt)
        Selected.DataDefinition.FormulaFields("ReportHeading").Text = "'Families Selected for Statements '"

        Dim dlg As New frmReportsViewer(Selected, "Selected List")

        dlg.Show()

    End Sub

    ''' <summary>
    ''' Ticks each row whose Message is non-empty and not "Sent", unticks every other row and then
    ''' clears all messages. The next email run then reselects only the failed families. The tick
    ''' cell is addressed by position 4 here, not by name.
    ''' </summary>
    Private Sub butRetryEmails_Click(sender As Object, e As EventArgs) Handles butRetryEmails.Click
        For Each drRow As DataGridViewRow In DgvFamilies.Rows
            If Not IsNothing(drRow.Cells("Message").Value) Then
                If dbNullCheck(drRow.Cells("Message").Value.ToString) > "" Then
                    If drRow.Cells("Message").Value <> "Sent" Then
                        drRow.Cells(4).Value = True
                    Else
                        drRow.Cells(4).Value = False
                    End If
                Else
                    drRow.Cells(4).Value = False
                End If
            Else
                drRow.Cells(4).Value = False
            End If
            drRow.Cells("Message").Value = ""
        Next
        butRetryEmails.Visible = False
    End Sub

    Private Sub chkBpay_CheckedChanged(sender As Object, e As EventArgs) Handles chkBpay.CheckedChanged
        ' BPAY and EasyPay hide each other while ticked. Hiding a box doesn't untick it.
        If chkBpay.Checked Then
            chkEasyPay.Visible = False
        Else
            chkEasyPay.Visible = True
        End If
    End Sub

    Private Sub chkEasyPay_CheckedChanged(sender As Object, e As EventArgs) Handles chkEasyPay.CheckedChanged
        ' If they selected EasyPay Statements cannot do BPay

        If chkEasyPay.Checked Then
            chkBpay.Visible = False
        Else
            chkBpay.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Saves a new statement heading. The input is trimmed and an empty result, including a
    ''' cancelled box, is ignored. Longer text is cut to its first 30 characters, so 35 characters
    ''' keep 30. The text is stored with quotes doubled and shown on the button, from which the
    ''' output handlers take FamilyStatementHeader.
    ''' </summary>
    Private Sub butReportHeading_Click(sender As Object, e As EventArgs) Handles butReportHeading.Click
        Dim ss As String
        ss = dbNullCheck(InputBox("Enter Heading to appear on Family Statement", "Statement Heading", ""))
        ss = Trim(ss)
        If ss > "" Then
            ss = Mid$(ss, 1, 30)
            Vars.gblDBConnector.ExecuteNonQuery("Update CustomReports Set Heading1 = '" & ss.Replace("'", "''") & "'  Where Name = 'Family Statements'")
            butReportHeading.Text = ss
        End If
    End Sub
End Class
