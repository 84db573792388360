Imports System.IO
Imports EVNEFEN
Imports KindyManager.Reports.Entities
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.DocumentObjectModel.MigraDoc.DocumentObjectModel.Shapes
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.Rendering
Imports PdfSharpCore.Utils
Imports SixLabors.ImageSharp.PixelFormats

Namespace Global.KindyManager.Reports.SubsidyReport

    ''' <summary>
    ''' What a statement shows. Default gives a new set with every section on.
    ''' </summary>
    Public Class SubsidyReportOptions
        ''' <summary>
        ''' ReportTitle is used three ways: as the document's Info.Title, as the Heading1 at the top
        ''' of every family's section, and as the only heading when no family is passed in.
        ''' </summary>
        Public Property ReportTitle As String = "Statement"
        ''' <summary>
        ''' This flag also decides whether the family's statement message prints after the children,
        ''' not just whether each child's summary table prints.
        ''' </summary>
        Public Property PrintAccountSummary As Boolean = True
        Public Property PrintAccountTransactions As Boolean = True
        Public Property PrintStatementOfEntitlement As Boolean = True
        Public Property ShowBond As Boolean = True
        ''' <summary>
        ''' This is the only section that is off by default. When it is on, the biller code and a
        ''' reference are printed once per family, after all the children.
        ''' </summary>
        Public Property ShowPayByBPAY As Boolean
        Public Property BPayBillerCode As String
        ''' <summary>Used when the guardian has no BPAY reference of their own.</summary>
        Public Property BPayReferenceNumber As String
        ''' <summary>
        ''' The signature block also needs entitlement.Statement. If there is no statement, nothing
        ''' prints here even when this is True.
        ''' </summary>
        Public Property IncludeSignatureSection As Boolean = True

        ''' <summary>
        ''' Every read returns a fresh instance. A configure callback can therefore change it freely
        ''' without carrying settings over into later calls.
        ''' </summary>
        Public Shared ReadOnly Property [Default] As SubsidyReportOptions
            Get
                Return New SubsidyReportOptions()
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Lays out family statements (account summary, transactions, statement of entitlement) as a
    ''' MigraDoc document, one section per family, ready to render as PDF.
    ''' </summary>
    Public NotInheritable Class SubsidyEntitlementGenerator
        ''' <summary>
        ''' The class has only shared members, so the private constructor stops anyone creating an
        ''' instance.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Callers change only the options they care about and start from the defaults. A Nothing
        ''' configure is allowed and leaves every default in place.
        ''' </summary>
        Public Shared Function GenerateDocument(entitlement As SubsidyEntitlement, centre As CentreDetails, configure As Action(Of SubsidyReportOptions)) As Document
            Dim options = SubsidyReportOptions.Default
            configure?.Invoke(options)
            Return GenerateDocument(entitlement, centre, options)
        End Function

        ''' <summary>
        ''' The single family is wrapped in a one-item list, so all layout goes through the
        ''' multi-family overload.
        ''' </summary>
        Public Shared Function GenerateDocument(entitlement As SubsidyEntitlement, centre As CentreDetails, options As SubsidyReportOptions) As Document
            Return GenerateDocument(New List(Of SubsidyEntitlement) From {entitlement}, centre, options)
        End Function

        ''' <summary>
        ''' Families are laid out in the order the enumeration yields them, one A4 section each.
        ''' Each section holds the header, then per child a heading followed by the enabled parts in
        ''' the fixed order summary, transactions, entitlement, then the statement message, BPAY and
        ''' signature.
        ''' </summary>
        Public Shared Function GenerateDocument(entitlements As IEnumerable(Of SubsidyEntitlement), centre As CentreDetails, options As SubsidyReportOptions) As Document
            ' MigraDoc loads images through this; set once for the logo and signature.
            If ImageSource.ImageSourceImpl Is Nothing Then ImageSource.ImageSourceImpl = New ImageSharpImageSource(Of Rgba32)()

            Dim document As New Document()
            document.Info.Title = options.ReportTitle
            document.Info.Author = centre.Name
            ' Style changes apply to every paragraph added afterwards, so they are made before any
            ' section is built.
            Dim normal = document.Styles(StyleNames.Normal)
            normal.Font.Name = "Arial"
            normal.Font.Size = 9
            document.Styles(StyleNames.Heading1).Font.Size = 14
            document.Styles(StyleNames.Heading1).Font.Bold = True
            document.Styles(StyleNames.Heading2).Font.Size = 11
            document.Styles(StyleNames.Heading2).Font.Bold = True
            document.Styles(StyleNames.Heading2).ParagraphFormat.SpaceBefore = Unit.FromPoint(10)
            document.Styles(StyleNames.Heading2).ParagraphFormat.SpaceAfter = Unit.FromPoint(4)

            For Each entitlement In entitlements
                Dim section = document.AddSection()
                ' Cloning gives each section its own page setup. Setting the margins on the shared
                ' default instead would change the document-wide default.
                section.PageSetup = document.DefaultPageSetup.Clone()
                section.PageSetup.PageFormat = PageFormat.A4
                section.PageSetup.LeftMargin = Unit.FromCentimeter(1.5)
                section.PageSetup.RightMargin = Unit.FromCentimeter(1.5)
                section.PageSetup.TopMargin = Unit.FromCentimeter(1.5)
                section.PageSetup.BottomMargin = Unit.FromCentimeter(1.5)

                AddHeader(section, entitlement, centre, options)
                ' A family with no children still gets its header, statement message, BPAY block
                ' and signature, but no per-child tables.
                For Each child In entitlement.Children
                    ' This heading is added for every child whatever the options say. With all
                    ' three parts switched off, the statement still lists the children.
                    section.AddParagraph($"{child.Name}   CRN: {child.CRN}   Enrolment: {child.EnrolmentId}", StyleNames.Heading2)
                    If options.PrintAccountSummary Then AddAccountSummary(section, entitlement, child, options)
                    If options.PrintAccountTransactions Then AddTransactions(section, entitlement, child)
                    If options.PrintStatementOfEntitlement Then AddEntitlement(section, entitlement, child)
                Next
                ' The null-conditional lets a missing AccountTransactionSummary count the same as
                ' a blank message.
                If options.PrintAccountSummary AndAlso Not String.IsNullOrWhiteSpace(entitlement.AccountTransactionSummary?.StatementMessage) Then
                    section.AddParagraph(entitlement.AccountTransactionSummary.StatementMessage).Format.SpaceBefore = Unit.FromPoint(10)
                End If
                If options.ShowPayByBPAY Then AddBPay(section, entitlement, options)
                If options.IncludeSignatureSection Then AddSignature(section, entitlement)
            Next

            ' A document with no family still renders (one empty page).
            If document.Sections.Count = 0 Then document.AddSection().AddParagraph(options.ReportTitle, StyleNames.Heading1)
            Return document
        End Function

        Private Shared Sub AddHeader(section As Section, entitlement As SubsidyEntitlement, centre As CentreDetails, options As SubsidyReportOptions)
            ' A blank path or a file that no longer exists skips the logo quietly, so a stale path
            ' does not stop the statement from being built.
            If Not String.IsNullOrWhiteSpace(centre.LogoFullPath) AndAlso File.Exists(centre.LogoFullPath) Then
                Dim logo = section.AddImage(ImageSource.FromFile(centre.LogoFullPath))
                logo.Height = Unit.FromCentimeter(2)
                logo.LockAspectRatio = True
            End If
            section.AddParagraph(options.ReportTitle, StyleNames.Heading1)
            Dim centreText = section.AddParagraph()
            centreText.AddFormattedText(centre.Name, TextFormat.Bold)
            ' Blank contact or ABN values become Nothing, and the loop drops them. The
            ' Provider/Service line always holds its labels, so it always prints, even with empty
            ' IDs. For example, an empty ContactNumber and ABN "123" give the address lines, "ABN:
            ' 123", then the IDs line.
            For Each line In {centre.AddressLine1, centre.AddressLine2,
                              If(String.IsNullOrWhiteSpace(centre.ContactNumber), Nothing, $"Phone: {centre.ContactNumber}"),
                              If(String.IsNullOrWhiteSpace(centre.ServiceABN), Nothing, $"ABN: {centre.ServiceABN}"),
                              $"Provider ID: {centre.ProviderId}   Service ID: {centre.ServiceId}"}
                If Not String.IsNullOrWhiteSpace(line) Then
                    ' The break goes before each added line, so the bold centre name stays first
                    ' and no trailing blank line is left.
                    centreText.AddLineBreak()
                    centreText.AddText(line)
                End If
            Next

            Dim guardian = section.AddParagraph()
            guardian.Format.SpaceBefore = Unit.FromPoint(10)
            ' With no Guardian, this adds an empty bold run and no address lines, because both
            ' null-conditionals give Nothing.
            guardian.AddFormattedText(If(entitlement.Guardian?.Name, ""), TextFormat.Bold)
            For Each line In {entitlement.Guardian?.AddressLine1, entitlement.Guardian?.AddressLine2}
                If Not String.IsNullOrWhiteSpace(line) Then
                    guardian.AddLineBreak()
                    guardian.AddText(line)
                End If
            Next
            ' Without a Statement, the period and issue dates are left out. The same missing
            ' Statement also suppresses the signature block.
            If entitlement.Statement IsNot Nothing Then
                section.AddParagraph($"Statement period: {entitlement.Statement.StartDate:dd/MM/yyyy} to {entitlement.Statement.EndDate:dd/MM/yyyy}    Issued: {entitlement.Statement.PublishedOn:dd/MM/yyyy}").Format.SpaceBefore = Unit.FromPoint(6)
            End If
        End Sub

        ''' <summary>
        ''' A table with the given headings and column widths (cm); numbers are right aligned from
        ''' the given column on.
        ''' </summary>
        Private Shared Function AddTable(section As Section, headings As String(), widths As Double(), firstNumberColumn As Integer) As Table
            Dim table = section.AddTable()
            table.Borders.Width = 0.25
            table.Borders.Color = Colors.Gray
            For i = 0 To headings.Length - 1
                ' The widths array needs at least as many entries as there are headings, since
                ' column i takes widths(i).
                Dim column = table.AddColumn(Unit.FromCentimeter(widths(i)))
                ' Right alignment runs from firstNumberColumn onward. The transactions table
                ' passes 2, so Hours and Amount align right. The account summary passes 0, so
                ' every column does. The six-column attendance table passes 6, so none does.
                If i >= firstNumberColumn Then column.Format.Alignment = ParagraphAlignment.Right
            Next
            Dim header = table.AddRow()
            ' HeadingFormat makes MigraDoc repeat this row at the top of every page a long table
            ' runs onto.
            header.HeadingFormat = True
            header.Format.Font.Bold = True
            header.Shading.Color = Colors.LightGray
            For i = 0 To headings.Length - 1
                header.Cells(i).AddParagraph(headings(i))
            Next
            Return table
        End Function

        Private Shared Sub AddRow(table As Table, ParamArray values As String())
            Dim row = table.AddRow()
            ' Values fill the cells from the left, so fewer values than columns leave the later
            ' cells empty. A Nothing value prints as an empty cell. There must not be more values
            ' than columns.
            For i = 0 To values.Length - 1
                row.Cells(i).AddParagraph(If(values(i), ""))
            Next
        End Sub

        Private Shared Sub AddAccountSummary(section As Section, entitlement As SubsidyEntitlement, child As ChildDetails, options As SubsidyReportOptions)
            ' Only the first account whose ChildId matches is used. When there is none, the whole
            ' summary, including the bond line, is skipped.
            Dim account = entitlement.AccountTransactions.FirstOrDefault(Function(a) a.ChildId = child.Id)
            If account Is Nothing Then Return
            ' Records are split by the sign SignedAmount gives them. Example: an opening balance
            ' of $100, a session of $50 with a $5 additional fee (+55) and a Sundry payment of $40
            ' (−40) give charges $55, credits −$40 and a closing balance of $115. A Sundry refund
            ' entered as −$20 becomes +20 and counts as a charge.
            Dim charges = account.Records.Where(Function(r) SignedAmount(r) > 0).Sum(Function(r) SignedAmount(r))
            Dim credits = account.Records.Where(Function(r) SignedAmount(r) < 0).Sum(Function(r) SignedAmount(r))
            section.AddParagraph("Account Summary", StyleNames.Heading2)
            Dim table = AddTable(section, {"Opening balance", "Charges", "Payments and credits", "Closing balance"}, {4.5, 4.5, 4.5, 4.5}, 0)
            ' The closing balance is the opening balance plus both sums, which equals the final
            ' Balance row AddTransactions prints for the same records. Amounts use the current
            ' culture's currency format.
            AddRow(table, $"{account.OpenningBalance:C}", $"{charges:C}", $"{credits:C}", $"{account.OpenningBalance + charges + credits:C}")
            ' BondHeld is shown for information only and takes no part in any balance.
            If options.ShowBond Then section.AddParagraph($"Bond held: {account.BondHeld:C}")
        End Sub

        Private Shared Sub AddTransactions(section As Section, entitlement As SubsidyEntitlement, child As ChildDetails)
            Dim account = entitlement.AccountTransactions.FirstOrDefault(Function(a) a.ChildId = child.Id)
            ' Unlike the summary, the transactions table is left out entirely when the account has
            ' no records.
            If account Is Nothing OrElse account.Records.Count = 0 Then Return
            section.AddParagraph("Account Transactions", StyleNames.Heading2)
            Dim table = AddTable(section, {"Date", "Description", "Hours", "Amount"}, {2.5, 10.5, 2, 3}, 2)
            ' The running balance starts from the opening balance and follows the records in the
            ' order given; they are not sorted by date here.
            Dim balance = account.OpenningBalance
            For Each record In account.Records
                balance += SignedAmount(record)
                ' The description falls back to the full text when ShortDescription is blank, and
                ' hours print only when nonzero. The printed amount is Amount plus AdditionalFee
                ' plus its suffix, with no sign applied by type, while the balance moves by
                ' SignedAmount. So a $40 Sundry payment prints as $40.00 and lowers the balance by
                ' 40.
                AddRow(table, $"{record.Date:dd/MM/yyyy}", If(String.IsNullOrWhiteSpace(record.ShortDescription), record.Description, record.ShortDescription),
                       If(record.SessionHours <> 0, $"{record.SessionHours:0.00}", ""), $"{record.Amount + record.AdditionalFee:C}{record.AmountSufix}")
            Next
            ' This closing row carries the balance after every record, matching the summary's
            ' closing balance.
            AddRow(table, "", "Balance", "", $"{balance:C}")
        End Sub

        ''' <summary>Sundry (payments, refunds as negative) and third-party records are credits; the rest are charges, with their additional fee as the account counts it.</summary>
        Private Shared Function SignedAmount(record As AccountTransactionRecord) As Decimal
            ' The account summary and the transaction list both total through this one rule, so
            ' their figures agree. Example: a ThirdParty amount of 30 with a fee of 5 gives −30,
            ' while a Session amount of 30 with a fee of 5 gives 35.
            Return If(record.Type = AccountTransactionType.Sundry OrElse record.Type = AccountTransactionType.ThirdParty, -record.Amount, record.Amount + record.AdditionalFee)
        End Function

        Private Shared Function FormatTime(value As TimeSpan?) As String
            ' The hh\:mm format prints only hours and minutes, dropping any days, so 8 h 30 min
            ' gives "08:30". A missing time prints as blank.
            Return If(value.HasValue, $"{value.Value:hh\:mm}", "")
        End Function

        Private Shared Sub AddEntitlement(section As Section, entitlement As SubsidyEntitlement, child As ChildDetails)
            section.AddParagraph("Statement of Entitlement", StyleNames.Heading2)

            ' Rows are filtered to this child and ordered by week start, so the input order does
            ' not matter. The same applies to sessions and attendance by date.
            Dim weeks = entitlement.SubsidiesSummary.Where(Function(s) s.ChildId = child.Id).OrderBy(Function(s) s.WeekStart).ToList()
            ' The weekly table is always added, so a child with no subsidy weeks still shows its
            ' headings. The session and attendance tables below appear only when they have rows.
            Dim weekTable = AddTable(section, {"Week starting", "Hours charged", "Subsidised hours", "Fee charged", "CCS", "ACCS"}, {3, 3, 3, 3, 3, 3}, 1)
            For Each week In weeks
                AddRow(weekTable, $"{week.WeekStart:dd/MM/yyyy}", $"{week.HoursCharged:0.00}", $"{week.SubsidisedHours:0.00}", $"{week.ActualFeeCharged:C}",
                       $"{week.ChildCareSubsidyAmount:C}", $"{week.AdditionalCCSAmount:C}")
            Next

            Dim sessions = entitlement.SessionsSummary.Where(Function(s) s.ChildId = child.Id).OrderBy(Function(s) s.Date).ToList()
            If sessions.Count > 0 Then
                section.AddParagraph("Sessions of care").Format.SpaceBefore = Unit.FromPoint(6)
                Dim sessionTable = AddTable(section, {"Date", "Session", "Hours", "Hourly fee", "Fee charged", "CCS", "ACCS", "Fee less subsidy"}, {2.2, 4.2, 1.4, 1.8, 2.1, 1.9, 1.9, 2.5}, 2)
                For Each session In sessions
                    ' A NaN or infinite hourly fee prints as an empty cell instead of a currency
                    ' string.
                    AddRow(sessionTable, $"{session.Date:dd/MM/yyyy}", session.Description, $"{session.SessionHours:0.00}",
                           If(Double.IsNaN(session.HourlySessionFee) OrElse Double.IsInfinity(session.HourlySessionFee), "", $"{session.HourlySessionFee:C}"),
                           $"{session.ActualFeeCharged:C}", $"{session.ChildCareSubsidyAmount:C}", $"{session.AdditionalCCSAmount:C}", $"{session.ActualFeeLessSubsidyPaid:C}")
                Next
            End If

            Dim care = entitlement.CareSummary.Where(Function(c) c.ChildId = child.Id).OrderBy(Function(c) c.Date).ToList()
            If care.Count > 0 Then
                section.AddParagraph("Attendance").Format.SpaceBefore = Unit.FromPoint(6)
                Dim careTable = AddTable(section, {"Date", "Session start", "Session end", "Signed in", "Signed out", "Absent"}, {3, 3, 3, 3, 3, 3}, 6)
                For Each day In care
                    ' "Yes" appears only for days flagged absent. Any session or sign-in time that
                    ' is not set prints blank.
                    AddRow(careTable, $"{day.Date:dd/MM/yyyy}", FormatTime(day.SessionStart), FormatTime(day.SessionEnd), FormatTime(day.TimeIn), FormatTime(day.TimeOut), If(day.IsAbsent, "Yes", ""))
                Next
            End If

            Dim absences = entitlement.Absences.FirstOrDefault(Function(a) a.ChildId = child.Id)
            ' A child with no absence row shows 0 for the period. The financial-year count comes
            ' from the child record itself, not from Absences.
            section.AddParagraph($"Absences this period: {If(absences?.AbsencesForStatementPeriod, 0)}    Absences this financial year: {child.AbsenceCountYearToDate}").Format.SpaceBefore = Unit.FromPoint(6)

            Dim yearToDate = entitlement.SubsidiesYearToDate.FirstOrDefault(Function(y) y.ChildId = child.Id)
            ' The year-to-date line is left out when there is no row for this child.
            If yearToDate IsNot Nothing Then
                section.AddParagraph($"Financial year to date: fees charged {yearToDate.ActualFeeCharged:C}, CCS paid {yearToDate.CCSPaid:C}, ACCS paid {yearToDate.ACCSPaid:C}")
            End If
        End Sub

        Private Shared Sub AddBPay(section As Section, entitlement As SubsidyEntitlement, options As SubsidyReportOptions)
            ' The guardian's own BPAY number is used when set. A missing guardian or a blank
            ' number falls back to the options reference, which may itself be blank. The
            ' null-conditional in the test means Guardian.BPayNumber is read only when it is
            ' non-blank.
            Dim reference = If(String.IsNullOrWhiteSpace(entitlement.Guardian?.BPayNumber), options.BPayReferenceNumber, entitlement.Guardian.BPayNumber)
            Dim bpay = section.AddParagraph()
            bpay.Format.SpaceBefore = Unit.FromPoint(10)
            ' The paragraph border draws the BPAY details as a boxed block.
            bpay.Format.Borders.Width = 0.5
            bpay.AddFormattedText("Pay by BPAY", TextFormat.Bold)
            bpay.AddLineBreak()
            bpay.AddText($"Biller code: {options.BPayBillerCode}    Reference: {reference}")
        End Sub

        Private Shared Sub AddSignature(section As Section, entitlement As SubsidyEntitlement)
            Dim statement = entitlement.Statement
            ' Without a Statement there is neither a signature image nor a name to print.
            If statement Is Nothing Then Return
            ' The image and the name are tested separately, so either one can appear without the
            ' other. A blank or missing image file is skipped quietly.
            If Not String.IsNullOrWhiteSpace(statement.SignaturePath) AndAlso File.Exists(statement.SignaturePath) Then
                Dim signature = section.AddImage(ImageSource.FromFile(statement.SignaturePath))
                signature.Height = Unit.FromCentimeter(1.5)
                signature.LockAspectRatio = True
            End If
            If Not String.IsNullOrWhiteSpace(statement.SignatureName) Then section.AddParagraph(statement.SignatureName)
        End Sub
    End Class

End Namespace

Namespace Global.KindyManager.Reports

    ''' <summary>
    ''' Handed to the e-mail action of the PDF preview: the document shown, and the file name the
    ''' caller picks for the attachment.
    ''' </summary>
    Public Class SendEmailEventArgs
        Inherits EventArgs

        Public Sub New(document As Document)
            Me.Document = document
        End Sub

        Public ReadOnly Property Document As Document
        ''' <summary>
        ''' When FileName is blank, CreateFileDocument makes up a name instead.
        ''' </summary>
        Public Property FileName As String

        ''' <summary>
        ''' Renders the document as a PDF named FileName in the temporary folder and returns its path.
        ''' </summary>
        Public Function CreateFileDocument() As String
            ' A blank FileName gets a new GUID name, so repeated sends do not collide. A set
            ' FileName is joined to the temp folder exactly as given, and no extension is added.
            Dim path = System.IO.Path.Combine(System.IO.Path.GetTempPath(), If(String.IsNullOrWhiteSpace(FileName), $"{Guid.NewGuid()}.pdf", FileName))
            Dim renderer As New PdfDocumentRenderer() With {.Document = Document}
            ' The whole document is rendered again on every call; nothing from a previous render
            ' is reused.
            renderer.RenderDocument()
            renderer.PdfDocument.Save(path)
            ' The file stays in the temp folder, and removing it is left to the caller.
            Return path
        End Function
    End Class

End Namespace
