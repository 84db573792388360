' Builds third-party statements: the user picks third parties and a from/to week range, and the
' handler builds a typed dataset of charges and payments per third party and child for the
' selected weeks. The handler then adds an opening-balance row for each pair and feeds the data to
' a Crystal report. The report is shown in a viewer, or exported to one PDF per third party and
' optionally emailed from the centre address. The grid's backing table records each third party's
' email outcome in a Message column. The report object is held in a field so that PrintToPDF
' exports whatever data source the click handler last assigned.
Imports System.Data.OleDb
Imports Serilog
Imports KindyManager.Services
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Autofac

Public Class frmThirdPartyStatements

    Dim dFromDate As Date, dToDate As Date
    Dim conn As OleDbConnection
    Dim MyUserSettings As clsUserDefaults
    Dim PrintCCMSStatement As Boolean

    ''' <summary>
    ''' Output directory for exported statement PDFs; PrintToPDF creates it if it does not exist.
    ''' </summary>
    Dim EmailFolder = "c:\KMReportOutput\"
    ''' <summary>
    ''' Backing table of the selection grid, loaded on form load; the click handler writes each
    ''' third party's email result into its Message column.
    ''' </summary>
    Dim dtThirdParties As DataTable = Nothing

    ''' <summary>
    ''' Set only when an email failure carries an inner exception; a failure without one still shows
    ''' the error in the grid but leaves this flag unchanged.
    ''' </summary>
    Dim mEmailErrors As Boolean
    ''' <summary>
    ''' Shared between the click handler, which assigns its data source, and PrintToPDF, which
    ''' exports it.
    ''' </summary>
    Dim Rpt As crtThirdPartyStatements

    Private Sub frmThirdPartyStatements_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Me.Top = 0
        Me.Left = 0

        progbarUpdate.Visible = False
        lblProgressText.Text = ""

        Dim strSelect As String

        'Start with the Select query
        strSelect = "Select thirdPartiesGuid, Surname, FirstName, Email " _
                    + "From thirdParties Order By Surname, FirstName "

        dtThirdParties = Vars.gblDBConnector.GetDataTable(strSelect)
        ' Message is not a database column; it is added locally so email errors can be shown
        ' beside each third party.
        dtThirdParties.Columns.Add("Message", GetType(String))
        DgvThirdParties.DataSource = dtThirdParties
        DgvThirdParties.AutoGenerateColumns = False

        ' PrintStatement is the grid's tick-box column; every row starts unticked, so nothing is
        ' printed until the user selects rows.
        For Each row As DataGridViewRow In DgvThirdParties.Rows
            row.Cells("PrintStatement").Value = False
        Next

        ' The centre's current year-week is compared as a string and replaced by "1831" when it
        ' sorts lower; the from week is then set four weeks earlier through AddToYW.
        Dim FirstWeekCurrentYear = IIf(clsCentreDetails.CentreYearWeek > "1831", clsCentreDetails.CentreYearWeek, "1831")
        txtFromWeekNo.Text = clsYearWeekDates.AddToYW(FirstWeekCurrentYear, -4)
        txtToWeekNo.Text = FirstWeekCurrentYear

        txtSubject.Text = clsCentreDetails.CentreName & " - Invoice / Statements"

    End Sub

    ''' <summary>
    ''' One handler serves all three buttons; the clicked button's caption later decides between the
    ''' viewer, PDF files and email.
    ''' </summary>
    Private Sub btnNewPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click, butEmail.Click, butPDFs.Click

        lblProgressText.Text = ""

        Dim strSelect = ""
        Dim dsClone As New dsThirdPartyStatements
        Dim dtThirdPartyStatements As dsThirdPartyStatements.dtThirdPartiesDataTable
        Dim dtCentreDetails As dsThirdPartyStatements.dtCentreDetailsDataTable
        Dim OpeningBalance As Decimal = 0
        Dim FromDateMonday As Date

        dtCentreDetails = dsClone.dtCentreDetails

        strSelect = "SELECT   CentreDetails.Name, 'ABN: ' & CentreDetails.ABN AS CentreABN, CentreDetails.Street + ' ' + Classifications.Name + ' ' + Classifications.Text1 + ' ' + Classifications.Text2 as CentreAddress, " &
            " 'Phone: ' & CentreDetails.Phone & '   Fax: ' & CentreDetails.Fax AS CentrePhoneFaxDetails, 'Service ID: ' + CentreDetails.ServiceID as ServiceID " &
            " FROM    CentreDetails LEFT OUTER JOIN Classifications ON CentreDetails.SuburbGuid = Classifications.ClassificationsGuid  "

        Dim daCentreDetails As New OleDbDataAdapter(strSelect, gblConnectionString)
        ' The centre row filled here is later given the logo bytes and must exist, because
        ' LoadImage is passed Rows(0).
        daCentreDetails.Fill(dtCentreDetails)

        Dim strMessage As String = txtMessage.Text
        Dim strSubject As String = txtSubject.Text

        dFromDate = modLibrary.DateCheck(lblFromDate.Text)
        dToDate = modLibrary.DateCheck(lblToDate.Text)
        Dim SelectedThirdParties As String = ""

        For Each row As DataGridViewRow In Me.DgvThirdParties.Rows
            If row.Cells("PrintStatement").Value = True Then
                SelectedThirdParties &= "'" & row.Cells("ThirdPartiesGuid").Value & "',"
            End If

        Next

        ' The selection becomes an IN clause that is spliced into both queries below. With no rows
        ' ticked it reads "  ThirdPartyGUID in ()", which is 22 characters, so the length test
        ' clears it and the handler stops.
        SelectedThirdParties = "  ThirdPartyGUID in (" & SelectedThirdParties.TrimEnd(","c) & ")"
        If SelectedThirdParties.Length < 36 Then SelectedThirdParties = ""

        If SelectedThirdParties = "" Then MsgBox("No Selection Made") : Exit Sub

        ' Single quotes are doubled because the week numbers are placed inside quoted literals in
        ' the SQL text.
        Dim FromWeekNo As String = txtFromWeekNo.Text.Replace("'", "''")
        Dim ToWeekNo As String = txtToWeekNo.Text.Replace("'", "''")

        ' This presents the final package of records to be used by the statement.
        strSelect = " SELECT ThirdParties.thirdPartiesGuid as ThirdPartyGuid, ThirdParties.Title + ' ' + ThirdParties.Surname + ' ' + ThirdParties.FirstName as ThirdPartyContact," &
            " ThirdParties.Organisation, ThirdParties.Email, " & " ThirdParties.Street as ThirdPartyStreet, " &
            " Classifications.Name  + ' ' + Classifications.Text1  + ' ' + Classifications.Text2 as ThirdPartyAddress, " &
            " Children.Surname + ' ' + Children.FirstName as ChildsName, Children.ChildrenGUID, " &
            " AccountTransactions.TransDate, AccountTransactions.ThirdPartyAmount, AccountTransactions.SessionName," &
            " AccountTransactions.Amount as ThirdPartyPayment, AccountTransactions.EntryType, PaymentTypes.Name as PaymentDesc, 0 as RunningBalance " &
            " FROM (((ThirdParties INNER JOIN AccountTransactions ON ThirdParties.thirdPartiesGuid = AccountTransactions.ThirdPartyGUID)" &
            " INNER JOIN Children ON AccountTransactions.ChildGUID = Children.ChildrenGUID)" &
            " Left JOIN Classifications ON ThirdParties.SuburbGuid = Classifications.ClassificationsGUID) " &
            " LEFT JOIN Classifications AS PaymentTypes ON AccountTransactions.EntryGuid = PaymentTypes.ClassificationsGUID " &
            " WHERE (( " & SelectedThirdParties & " and AccountTransactions.ThirdPartyAmount > 0 )  OR " &
            "(" & SelectedThirdParties & " and AccountTransactions.EntryType = " & EntryTypes.ThirdPartyPayment & ")) " &
            String.Format(" And (yearweek between '{0}' and '{1}' ) ", FromWeekNo, ToWeekNo) &
            " ORDER BY ThirdParties.Surname, ThirdParties.FirstName, Children.Surname, Children.FirstName, AccountTransactions.TransDate "

        dtThirdPartyStatements = dsClone.dtThirdParties

        Dim daThirdPartyStatements As New OleDbDataAdapter(strSelect, gblConnectionString)

        daThirdPartyStatements.Fill(dtThirdPartyStatements)
        Dim RunningBalanceId As Decimal = 0
        Dim RunningBalanceGuid = ""
        ' The running balance restarts whenever the third party and child key changes, so it
        ' relies on the ORDER BY keeping each pair's rows together in date order. For example, a
        ' charge of 50 followed by a payment of 30 gives balances of 50 and then 20. The
        ' opening-balance rows added further down are not part of this sum.
        For Each dr As DataRow In dtThirdPartyStatements.Rows

            If dr!ThirdPartyGuid & dr!ChildrenGuid <> RunningBalanceGuid Then
                RunningBalanceGuid = dr!ThirdPartyGuid & dr!ChildrenGuid
                RunningBalanceId = 0
            End If

            ' A payment row shows its payment type, indented, in the session column and has its
            ' charge zeroed. A charge row has its payment zeroed, so each row adds to only one
            ' side of the balance.
            If dr("EntryType") = CInt(EntryTypes.ThirdPartyPayment) Then
                dr("SessionName") = "   " & dr("PaymentDesc")
                dr("ThirdPartyAmount") = 0
            Else
                dr("ThirdPartyPayment") = 0
            End If
            RunningBalanceId += dr("ThirdPartyAmount") - dr("ThirdPartyPayment")
            dr("RunningBalance") = RunningBalanceId
        Next

        FromDateMonday = clsYearWeekDates.GetMondayDateFromYW(lblFromDate.Text)
        ' Assigning the short date string back to a Date keeps only the calendar day of the from
        ' week's Monday.
        Dim d1 As Date = FromDateMonday.ToShortDateString
        'Now get those batches with a date earlier than the start of the report and ordered by the most recent to calculate accurate opening balance.

        'If the report is being generated for a month and year that the batch was created but one of the children involved pays in a session more than a month prior, then, this will catch the payment in the Opening balance of the next month to be printed in the statement.

        strSelect = "SELECT DISTINCT ThirdParties.thirdPartiesGuid, ThirdParties.Title+' '+ThirdParties.Surname+' '+ThirdParties.FirstName AS ThirdPartyContact, ThirdParties.Organisation, ThirdParties.Email, Children.Surname+' '+Children.FirstName AS ChildsName, Children.ChildrenGUID
                    FROM (ThirdParties INNER JOIN AccountTransactions ON ThirdParties.thirdPartiesGuid = AccountTransactions.ThirdPartyGUID) INNER JOIN Children ON AccountTransactions.ChildGUID = Children.ChildrenGUID
                  WHERE (( " & SelectedThirdParties & " And AccountTransactions.ThirdPartyAmount > 0 )  Or (" & SelectedThirdParties & " And AccountTransactions.EntryType = " & EntryTypes.ThirdPartyPayment & ")) " &
        String.Format(" And (yearweek between '{0}' and '{1}' ) ", FromWeekNo, ToWeekNo)

        Dim dt As DataTable = Vars.gblDBConnector.GetDataTable(strSelect)


        For Each dr As DataRow In dt.Rows

            ' The opening balance is taken per third party and child, as at the day before the
            ' Monday of the from week. That date is also used as TransDate, so the row sorts ahead
            ' of that week's transactions.
            OpeningBalance = modLibrary.ThirdPartyOwing($"{dr("ChildrenGUID")}", $"{dr("ThirdPartiesGuid")}", d1.AddDays(-1))

            With dtThirdPartyStatements


                Dim NewRw As DataRow = .NewRow

                NewRw("ThirdPartyGuid") = dr("ThirdPartiesGuid")
                NewRw("Organisation") = dr("Organisation")
                NewRw("ThirdPartyContact") = dr("ThirdPartyContact")
                NewRw("Email") = dr("Email")
                NewRw("ChildrenGUID") = dr("ChildrenGUID")
                NewRw("ChildsName") = dr("ChildsName")
                NewRw("TransDate") = d1.AddDays(-1)
                NewRw("ThirdPartyAmount") = OpeningBalance
                NewRw("SessionName") = "Opening Balance"

                ' The Opening balance has to be added at the start, not the end otherwise it messes with the Group/Min amount.
                .Rows.InsertAt(NewRw, 0)

            End With


        Next

        ' Rows were inserted out of order at index 0, so this view sort restores contact, child
        ' and date order. AcceptChanges commits the added rows before the dataset is copied for
        ' each party.
        dtThirdPartyStatements.DefaultView.Sort = " ThirdPartyContact, ChildsName, TransDate"
        dtThirdPartyStatements.AcceptChanges()

        Dim strAction As String

        strAction = "Printer"
        ' The sender's caption selects the output: "PDF" or "Email" write files, and any other
        ' caption opens the report viewer.
        If sender.text = "PDF" Then
            strAction = "PDF"
        End If
        If sender.text = "Email" Then
            strAction = "Email"
        End If

        dFromDate = modLibrary.DateCheck(lblFromDate.Text)
        dToDate = modLibrary.DateCheck(lblToDate.Text)

        ' The dictionary is used here only to size the progress bar.
        Dim Todo = GetSelectedThirdParties()

        progbarUpdate.Visible = True
        progbarUpdate.Maximum = Todo.Count
        progbarUpdate.Value = 0

        Application.DoEvents()

        Dim strPath As Object

        strPath = EmailFolder

        ' logo
        LoadImage(dsClone.dtCentreDetails.Rows(0), "DigitalLogo", clsCentreDetails.StatementLogoPath)


        Rpt = New crtThirdPartyStatements
        Rpt.SetDataSource(dsClone)
        ' The message is passed as a Crystal string literal, so it is wrapped in single quotes and
        ' any embedded quotes are doubled.
        Rpt.DataDefinition.FormulaFields("StatementMessage").Text = "'" + txtStatementMessage.Text.Replace("'", "''") + "'"

        Dim strPDFFileName As String
        Dim EmailError As Boolean = False
        If strAction = "PDF" Or strAction = "Email" Then

            ' The loop walks the table rows rather than the sorted view; the set lets each third
            ' party produce one PDF, on the first row seen for that party.
            Dim DoneThirdParties As New HashSet(Of String)
            For Each dtrow As DataRow In dtThirdPartyStatements.Rows
                If Not DoneThirdParties.Add($"{dtrow!ThirdPartyGuid}") Then Continue For
                ' The file is named after the organisation only, so parties that share an
                ' organisation name write to the same path.
                strPDFFileName = strPath & dtrow!Organisation & ".pdf"
                ' Each statement holds only this third party's rows.
                Dim dsParty As dsThirdPartyStatements = CType(dsClone.Copy(), dsThirdPartyStatements)
                For Each PartyRow As DataRow In dsParty.dtThirdParties.Select()
                    If $"{PartyRow!ThirdPartyGuid}" <> $"{dtrow!ThirdPartyGuid}" Then PartyRow.Delete()
                Next
                dsParty.AcceptChanges()
                Rpt.SetDataSource(dsParty)
                ' PrintToPDF reports export failures in a message box and returns, so the email
                ' step below still runs for this party.
                PrintToPDF(strPDFFileName)
                If strAction = "Email" Then
                    ' check if email available and skip if not.

                    Dim emailAdd As String = $"{dtrow("Email")}"
                    emailAdd = Trim(emailAdd).ToLower
                    Try

                        Dim row1() As DataRow = Me.dtThirdParties.Select("ThirdPartiesGUID = '" & dtrow!ThirdPartyGuid & "'")
                        ' Any earlier error text is cleared before sending. A blank address means
                        ' the PDF is written but no mail is sent, and the Message cell stays
                        ' empty.
                        If row1.Length = 1 Then row1(0)("Message") = ""

                        If emailAdd.Length > 0 Then
                            ModEmail.SendMail(clsCentreDetails.EmailAddress, emailAdd, strSubject, strMessage, New String() {strPDFFileName})
                        End If
                    Catch ex As Exception
                        EmailError = True
                        ' The failure text goes to the matching grid row, taking the inner
                        ' exception's message when there is one.
                        Dim row1() As DataRow = Me.dtThirdParties.Select("ThirdPartiesGUID = '" & dtrow!ThirdPartyGuid & "'")
                        If row1.Length = 1 Then

                            If ex.InnerException IsNot Nothing Then
                                row1(0)("Message") = ex.InnerException.Message
                                mEmailErrors = True
                            Else
                                row1(0)("Message") = ex.Message
                            End If

                        End If

                    End Try
                End If

            Next

        Else
            ' The viewer receives the report still bound to the full dataset covering all selected
            ' third parties.
            Dim rptViewer = New frmReportsViewer(Rpt, "Third Party Statements")

            rptViewer.Show()
        End If

        If EmailError Then
            MsgBox("There were errors sending emails please check the message column", , "Email errors")
        End If

    End Sub

    ''' <summary>
    ''' Moves the progress display to an absolute value, not an increment, and pumps messages so the
    ''' label and bar repaint during long work.
    ''' </summary>
    Sub ProgressUpdateHandler(message As String, incrementValue As Integer)
        lblProgressText.Text = message
        progbarUpdate.Value = incrementValue
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Finds the first row in the grid's table whose FamilyGuid matches the error and writes the
    ''' error text to it. The null-conditional chain appends an empty string when there is no
    ''' exception or no inner exception.
    ''' </summary>
    Sub OnSendEmailErrorHandler(errorDetails As CCSFamilyStatementBase.EmailSendError)
        Dim dt As DataTable
        Dim row As DataRow

        dt = Me.DgvThirdParties.DataSource


        row = dt.Select($"FamilyGuid = '{errorDetails.FamilyId}'").FirstOrDefault()
        If row IsNot Nothing Then
            row("Message") = errorDetails.ErrorMessage & String.Format(" {0}", errorDetails.Exception?.InnerException?.Message)
            Application.DoEvents()
        End If

    End Sub


    ''' <summary>
    ''' The button caption holds the toggle state: each click ticks or unticks every row and flips
    ''' the caption.
    ''' </summary>
    Private Sub butSelect_Click(sender As Object, e As EventArgs) Handles butSelect.Click
        If butSelect.Text = "Select All" Then
            butSelect.Text = "Deselect All"
            For Each row As DataGridViewRow In DgvThirdParties.Rows
                row.Cells("PrintStatement").Value = True
            Next
        Else
            butSelect.Text = "Select All"
            For Each row As DataGridViewRow In DgvThirdParties.Rows
                row.Cells("PrintStatement").Value = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clears the report-selection table, then inserts one record per ticked row with today's date,
    ''' 0, and the row's ID cell.
    ''' </summary>
    Private Sub FillReportSelectionTable()
        Dim row As DataGridViewRow

        FamiliesTableAdapter.DeleteReportSelection()

        For Each row In DgvThirdParties.Rows
            If row.Cells("PrintStatement").Value = True Then

                FamiliesTableAdapter.InsertIntoReportSelection(Now.Date, 0, row.Cells("ID").Value)

            End If
        Next

    End Sub

    ''' <summary>
    ''' Maps each ticked third party's GUID to "Surname, Firstname". Guid.Parse throws if a cell
    ''' does not hold GUID text, and a repeated GUID keeps the last name written.
    ''' </summary>
    Private Function GetSelectedThirdParties() _
        As Dictionary(Of Guid, String)
        Dim row As DataGridViewRow
        Dim thirdPartiesToUpdate As New Dictionary(Of Guid, String)
        For Each row In DgvThirdParties.Rows
            If row.Cells("PrintStatement").Value = True Then
                thirdPartiesToUpdate(Guid.Parse(CType(row.Cells("ThirdPartiesGuid").Value, String))) =
                    $"{row.Cells("Surname").Value}, {row.Cells("Firstname").Value}"

            End If
        Next
        Return thirdPartiesToUpdate
    End Function

    Private Sub ProgressBarStart(sender As Object, max As Integer)
        progbarUpdate.Visible = True
        progbarUpdate.Value = 0
        progbarUpdate.Maximum = max
    End Sub

    ''' <summary>
    ''' Counts of zero or less, or above the bar's Maximum, are ignored, so the bar never throws on
    ''' an out-of-range value.
    ''' </summary>
    Private Sub ProgressBarUpdate(sender As Object, count As Integer, name As String)
        If count > 0 Then
            If count <= progbarUpdate.Maximum Then
                progbarUpdate.Value = count
                lblProgressText.Text = name
            End If
        End If
    End Sub


    Private Sub txtFromWeekNo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFromWeekNo.TextChanged, txtToWeekNo.TextChanged
        ' check if the weekno is valid and show the correct date.
        Dim weekNo As String = (sender.Text.ToString)

        ' Only four-character entries are checked, and all comparisons below are on strings. A
        ' from week sorting below "1827" shows a message and leaves its label unchanged. A week
        ' strictly between "0801" and "2252" updates the label: the from label gets that week's
        ' Monday, and the to label gets the Sunday six days later. A four-character week outside
        ' that range leaves the label unchanged.
        If weekNo.Trim.Length = 4 Then
            If sender.name = "txtFromWeekNo" Then
                If weekNo < "1827" Then
                    MsgBox("CCS Statements not available prior to 1827")
                    Exit Sub
                End If
            End If

            If weekNo > "0801" And weekNo < "2252" Then

                Select Case sender.name
                    Case "txtFromWeekNo"
                        Me.lblFromDate.Text = modDateRoutines.GetMondayDateFromYW(weekNo)
                    Case "txtToWeekNo"
                        Me.lblToDate.Text = DateAdd(DateInterval.Day, 6, modDateRoutines.GetMondayDateFromYW(weekNo))
                End Select
            End If
        Else
            ' there was no date to display.

            Select Case sender.name
                Case "txtFromWeekNo"
                    Me.lblFromDate.Text = ""
                Case "txtToWeekNo"
                    Me.lblToDate.Text = ""
            End Select

        End If

    End Sub

    Private Sub LoadList()

        Dim adp As OleDb.OleDbDataAdapter
        adp = New OleDb.OleDbDataAdapter
        ' This is for the special lists that are based on selected Children/Families.

        Dim nr As dsReports.ListRow
        nr = DsReports.List.NewListRow
        nr.Name = "None"
        nr.ID = 0
        DsReports.List.AddListRow(nr)

        nr = DsReports.List.NewListRow
        nr.Name = "[Attended]"
        nr.ID = -1
        DsReports.List.AddListRow(nr)

        nr = DsReports.List.NewListRow
        nr.Name = "[Activity]"
        nr.ID = -2
        DsReports.List.AddListRow(nr)

        DsReports.List.AcceptChanges()

        ' Here you are adding the special items to select from.
        adp.SelectCommand = New OleDbCommand("select * from List where Type = 1 ", New OleDbConnection(gblConnectionString))
        ' Database list rows of type 1 are appended after the fixed entries, and the
        ' list-to-family links are then loaded into ListFamily.
        adp.Fill(DsReports.List)
        Dim nda As dsReportsTableAdapters.ListFamilyTableAdapter = New dsReportsTableAdapters.ListFamilyTableAdapter
        nda.Connection = New OleDbConnection(gblConnectionString)

        nda.Fill(DsReports.ListFamily)

    End Sub


    Private Sub PrintToPDF(strPDFPath As String)
        Dim objDiskOpts As New DiskFileDestinationOptions
        Dim objRTFDataOpts As New PdfRtfWordFormatOptions

        ' need to check if the EmailFolder exists or if not create it.
        If Not System.IO.Directory.Exists(EmailFolder) Then
            System.IO.Directory.CreateDirectory(EmailFolder)
        End If
        objDiskOpts.DiskFileName = strPDFPath

        ' Exports the current Rpt data source to the given path as a PDF file on disk.
        With Rpt.ExportOptions
            .ExportDestinationType = ExportDestinationType.DiskFile
            .ExportFormatType = ExportFormatType.PortableDocFormat

            .DestinationOptions = objDiskOpts
            .FormatOptions = objRTFDataOpts

        End With

        Try
            Rpt.Export()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

#Region " Shift Sig "
    ''' <summary>
    ''' Loads the image file's bytes into the named field of the row. A missing file raises an
    ''' exception inside the Try, so both missing and unreadable files fall through to the embedded
    ''' default image. If that also fails, the field is left as it was.
    ''' </summary>
    Protected Sub LoadImage(ByVal objDataRow As DataRow, ByVal strImageField As String, ByVal FilePath As String)
        ' Image - try from the file - if fails try to use default
        Dim fs As IO.FileStream

        Try

            If (IO.File.Exists(FilePath)) = False Then
                Throw New Exception("Image file not found:" & strImageField)
            End If

            fs = New IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)
            Dim fileBuffer As Byte()
            fileBuffer = Nothing
            ' ReDim takes an upper bound, so the buffer is one byte longer than the file, and that
            ' last byte stays zero.
            ReDim fileBuffer(fs.Length) ' fix for unexpected EOF exception
            fs.Read(fileBuffer, 0, Convert.ToInt32(fs.Length))
            fs.Close()
            objDataRow(strImageField) = fileBuffer


        Catch ex As Exception

            Try

                ' load default
                Dim ms As IO.Stream = Me.GetType.Assembly.GetManifestResourceStream("EVNEFEN.nosig.jpg")


                Dim buffer As Byte() = Nothing
                ' The same upper-bound sizing applies to the embedded resource stream.
                ReDim buffer(ms.Length) ' fix for unexpected EOF exception
                ms.Read(buffer, 0, Convert.ToInt32(ms.Length))
                ms.Close()

                objDataRow(strImageField) = buffer

            Catch ex1 As Exception

            End Try

        End Try

    End Sub
#End Region

End Class
