' Lets staff pick a range of year-weeks for one family, then either preview a confirmation report
' of that family's fee bookings and excursions or export it to PDF and email it to the guardian
' and optionally the partner. The caller sets SelectedFamilyGuid before the form loads. Load reads
' the family's addresses and fills the week boxes, whose TextChanged handler turns each week code
' into the date labels that IsFormValid later checks. The print/email handler rebuilds the report
' rows in dtReportDataTable from a joined transactions query, grouped per child, feeds them to the
' Crystal report, and then branches on which button was pressed. The attachment button stores an
' extra PDF path in ExcursionAttachmentLocation, which Load reads back and the guardian's email
' carries.
Imports System.IO

Public Class frmExcursionPrintOptions
    ' Set from calling subroutine for PDF filing name for created PDF Confirmation Files
    Public SelectedStartWeek As String
    Public SelectedEndWeek As String
    Public SelectedChildGuid As String
    ''' <summary>
    ''' Must hold a FamilyGUID present in Families before the form is shown. Load looks the family
    ''' up by it, and the print handler selects the family's children by it, doubling apostrophes
    ''' each time it enters SQL.
    ''' </summary>
    Public SelectedFamilyGuid As String

    Private MondaysDate As Date
    ''' <summary>
    ''' Rows of the typed confirmations table. Both report builders replace it with a new empty
    ''' table on each run, and the print handler disposes it after the report is shown or sent.
    ''' </summary>
    Private dtReportDataTable As DataTable
    Private NoOfWeeks As Integer
    ''' <summary>
    ''' Guardian's first name and surname, read in Load and used to start the default email subject.
    ''' </summary>
    Private GuardianName As String

    Public Event GiveProgress(ByVal UpToStage As Single, ByVal pbMessage As String)

    Private strPDFfilePath As String

    Private Sub frmExcursionPrintOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Offsets the form 200 pixels right and down from the MDI parent's top-left corner.
        Me.Left = frmMDIParent.Left + 200
        Me.Top = frmMDIParent.Top + 200

        lblEmailSent.Visible = False
        ' Setting the week boxes raises TextChanged, so the from and to date labels are filled
        ' here as well. The to box gets the result of AddToYW with 4 applied to the centre's
        ' current year-week.
        txtFromWeekNo.Text = clsCentreDetails.CentreYearWeek
        txtToWeekNo.Text = clsYearWeekDates.AddToYW(clsCentreDetails.CentreYearWeek, 4)

        ' FirstOrDefault gives Nothing when no family matches, and the lines below read items from
        ' the row directly, so a matching family row is a precondition of loading.
        Dim dr As DataRow = Vars.gblDBConnector.GetDataTable("Select Email, Email2,IncludeEmail1, IncludeEmail2, GuardiansFirstName + ' ' + GuardiansSurname as GuardiansName From Families Where FamilyGUID = '" & Replace(SelectedFamilyGuid, "'", "''") & "'").Select.FirstOrDefault

        ' String.Format with {0} turns a DBNull column into an empty string instead of throwing.
        txtGuardianEmail.Text = String.Format("{0}", dr.Item("EMail"))
        txtPartnerEmail.Text = String.Format("{0}", dr.Item("EMail2"))
        chkIncludeEmail2.Checked = BoolCheck(dr.Item("IncludeEmail2"))

        GuardianName = String.Format("{0}", dr.Item("GuardiansName"))

        ' Apostrophes are removed from the centre name here, and the send step later strips them
        ' from the whole subject too.
        txtSubject.Text = GuardianName & " - Vacation Confirmation - " & clsCentreDetails.CentreName.Replace("'", "")

        lblAttachmentLocation.Text = ExcursionAttachmentLocation

    End Sub
    ''' <summary>
    ''' Shows a message and returns False at the first failed check. Address checks run only when
    ''' destination is "Email", which is the clicked button's text. The date checks run for both
    ''' printing and emailing and read the labels filled by the week-box handler, not the boxes
    ''' themselves.
    ''' </summary>
    Private Function IsFormValid(destination As String) As Boolean
        ' Check on email format
        If destination = "Email" Then
            Dim GuardianAddress As String = String.Format("{0}", txtGuardianEmail.Text)
            Dim PartnerAddress As String = If(chkIncludeEmail2.Checked, txtPartnerEmail.Text, Nothing)

            If Not GuardianAddress.Contains("@") OrElse Not GuardianAddress.Contains(".") Then
                MsgBox("Please check the Guardian Email Address", vbOKOnly, "Email Format Error")

                Return False
            End If

            ' The partner address is only tested when its checkbox is ticked, which is also the
            ' only case where PartnerAddress is not Nothing.
            If chkIncludeEmail2.Checked Then
                If Not PartnerAddress.Contains("@") OrElse Not PartnerAddress.Contains(".") Then
                    MsgBox("Please check the Partner Email Address", vbOKOnly, "Email Format Error")

                    Return False
                End If
            End If

        End If

        ' Dates Check
        Dim FromDate As Date = DateCheck(lblFromDate.Text)
        Dim ToDate As Date = DateCheck(lblToDate.Text)

        ' A Date compared with Nothing is compared with the default Date value, so this rejects a
        ' label for which DateCheck returns the default.
        If FromDate = Nothing Then
            MsgBox("Not a valid start date", vbOKOnly, "Start Date")

            Return False
        End If

        If ToDate = Nothing Then
            MsgBox("Not a valid end date", vbOKOnly, "End Date")

            Return False
        End If

        ' Equal dates pass. The to label already holds the sixth day after its week's Monday, so
        ' the same week in both boxes still gives a seven-day range.
        If FromDate > ToDate Then
            MsgBox("Not a valid start-end date", vbOKOnly, "End Date")

            Return False
        End If

        'Overall checks passed
        Return True


    End Function

    ''' <summary>
    ''' Handles both week boxes. The sender is late-bound, so its Text and Name are read from
    ''' whichever box raised the event.
    ''' </summary>
    Private Sub txtFromWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtFromWeekNo.TextChanged, txtToWeekNo.TextChanged
        Dim textbox As String = sender.Text.ToString

        ' Only a four-character code is converted. Any other length clears that box's label, which
        ' makes IsFormValid reject it.
        If textbox.Trim.Length = 4 Then
            ' Validate textbox input
            If textbox > "0801" And textbox < "2252" Then
                Select Case sender.name
                    Case "txtFromWeekNo"
                        lblFromDate.Text = CStr(modDateRoutines.GetMondayDateFromYW(textbox))

                    Case "txtToWeekNo"
                        ' Monday plus six days, so the to label marks the last day of the end week
                        ' rather than its start.
                        lblToDate.Text = CStr(DateAdd(DateInterval.Day, 6, modDateRoutines.GetMondayDateFromYW(textbox)))

                End Select
            End If

        Else
            ' Reset on invalid length
            Select Case sender.name
                Case "txtFromWeekNo"
                    lblFromDate.Text = ""

                Case "txtToWeekNo"
                    lblToDate.Text = ""

            End Select
        End If


    End Sub
    ''' <summary>
    ''' Builds confirmation rows from the integer-keyed Transactions table, in the same shape the
    ''' print handler builds from the Guid-keyed AccountTransactions table. One query fetches all
    ''' fee transactions in the week range, then that result is filtered in memory once per child.
    ''' </summary>
    Private Sub CreateDataForExcursionReport()
        Dim FromWeekNo As String = txtFromWeekNo.Text
        ' The end week is AddToYearWeek applied to the from week and the to box's text, not the to
        ' box's text on its own.
        Dim ToWeekNo As String = clsYearWeekDates.AddToYearWeek(FromWeekNo, txtToWeekNo.Text)
        Dim sql As String = " Select Transactions.ID, Children.ID As ChildID, Children.Surname & ' ' & Children.FirstName AS ChildsFullName, Transactions.EntryType, Transactions.TransDate, Transactions.BookingAllocation," _
                        & " Transactions.BookingAllocationMax, Transactions.ExcursionAllocationMax, Transactions.ExcursionAllocation, Transactions.ExcursionID," _
                        & " Families.GuardiansTitle & ' ' & Families.GuardiansSurname & '  ' & Families.GuardiansFirstName AS GuardiansFullName, Families.GuardiansStreet," _
                        & " Families.ID, Classifications_2.Name & '  ' & Classifications_2.Text1 & '  ' & Classifications_2.Text2 AS GuardiansSuburb," _
                        & " Classifications.Code & ' ' & Sessions.Name AS ClassAndSession, Classifications_1.Name AS Excursion " _
                        & " FROM(((Transactions INNER JOIN Sessions ON Transactions.EntryID = Sessions.ID) INNER JOIN Classifications" _
                        & " On Sessions.ClassID = Classifications.ID) LEFT JOIN Classifications As Classifications_1" _
                        & " On Transactions.ExcursionID = Classifications_1.ID) INNER JOIN ((Children INNER JOIN Families" _
                        & " On Children.FamilyID = Families.ID) LEFT JOIN Classifications As Classifications_2" _
                        & " On Families.GuardiansSuburbID = Classifications_2.ID) On Transactions.ChildID = Children.ID " _
                        & " WHERE Transactions.EntryType = " & EntryTypes.Fees _
                        & " and Transactions.YearWeek Between  '" & Replace(FromWeekNo, "'", "''") & "'  and '" & Replace(ToWeekNo, "'", "''") & "'" _
                        & " ORDER BY Families.GuardiansSurname, Families.GuardiansFirstName, Children.Surname, Children.FirstName, Transactions.TransDate "

        Dim dtExcursionRecords As DataTable = Vars.gblDBConnector.GetDataTable(sql)
        Dim rowCounter As Integer = 0

        Dim strBookingDescription As String = ""
        Dim strExcursionDescription As String = ""

        dtReportDataTable = New dsExcursions.dtConfirmationsDataTable

        Dim FamilyID As Long = 1

        ' Children are read separately so the rows come out grouped by child, while the week-range
        ' query only supplies the transactions.
        Dim dtChildren As DataTable = Vars.gblDBConnector.GetDataTable("Select ID From Children Where FamilyID = " & FamilyID)

        For Each drChild As DataRow In dtChildren.Rows

            Dim drExcursions() As DataRow = dtExcursionRecords.Select("ChildID = " & drChild.Item("ID"))

            For rowCounter = 0 To drExcursions.Length - 1

                ' A booking over its session's maximum is on standby: an allocation of 12 against
                ' a maximum of 10 gives "Standby", while 10 against 10 gives "Booked".
                If NumCheck(drExcursions(rowCounter).Item("BookingAllocation")) > NumCheck(drExcursions(rowCounter).Item("BookingAllocationMax")) Then
                    strBookingDescription = "Standby"
                Else
                    strBookingDescription = "Booked"
                End If

                ' A transaction whose excursion ID is not above zero gets a blank excursion
                ' status, and the LEFT JOIN leaves its Excursion name empty as well.
                If NumCheck(drExcursions(rowCounter).Item("ExcursionID")) > 0 Then
                    If NumCheck(drExcursions(rowCounter).Item("ExcursionAllocation")) > NumCheck(drExcursions(rowCounter).Item("ExcursionAllocationMax")) Then
                        strExcursionDescription = "Standby"
                    Else
                        strExcursionDescription = "Booked"
                    End If
                Else
                    strExcursionDescription = ""
                End If


                Dim rowReportData As DataRow = dtReportDataTable.NewRow
                rowReportData.BeginEdit()

                rowReportData.Item("GuardiansFullName") = drExcursions(rowCounter).Item("GuardiansFullName")
                rowReportData.Item("GuardiansStreet") = drExcursions(rowCounter).Item("GuardiansStreet")
                rowReportData.Item("GuardiansSuburb") = drExcursions(rowCounter).Item("GuardiansSuburb")
                rowReportData.Item("ChildsFullName") = drExcursions(rowCounter).Item("ChildsFullName")
                ' TransDate becomes the short day name, day number and short month name in the
                ' report.
                rowReportData.Item("BookingDate") = Format(drExcursions(rowCounter).Item("TransDate"), "ddd dd MMM")
                rowReportData.Item("ClassAndSession") = drExcursions(rowCounter).Item("ClassAndSession")
                rowReportData.Item("BookingStatus") = strBookingDescription
                rowReportData.Item("Excursion") = drExcursions(rowCounter).Item("Excursion")
                rowReportData.Item("ExcursionStatus") = strExcursionDescription

                rowReportData.EndEdit()
                dtReportDataTable.Rows.Add(rowReportData)

            Next
        Next

    End Sub
    ''' <summary>
    ''' Cancelling the dialog keeps the current attachment path. The chosen path goes into
    ''' ExcursionAttachmentLocation, which Load shows again the next time the form opens.
    ''' </summary>
    Private Sub butAttachment_Click(sender As Object, e As EventArgs) Handles butAttachment.Click

        Dim FileSearch As New OpenFileDialog
        FileSearch.Filter = "Pdf Files (*.pdf)|*.pdf"
        FileSearch.CheckFileExists = True

        If FileSearch.ShowDialog = DialogResult.OK Then
            ExcursionAttachmentLocation = FileSearch.FileName
            lblAttachmentLocation.Text = ExcursionAttachmentLocation
        End If

        FileSearch.Dispose()

    End Sub

    ''' <summary>
    ''' Serves both buttons. PrintType is the clicked button's Text, so only a button captioned
    ''' "Email" takes the email path and any other caption previews the report. Both buttons stay
    ''' disabled until the Finally block, and DoEvents lets the disabled state repaint before the
    ''' query and export run.
    ''' </summary>
    Private Async Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click, butEmail.Click

        Dim ToAddress As String = ""
        Dim PartnerEmail As String = ""
        Dim SubjectLine As String = ""
        Dim MessageText As String = ""
        Try
            butPrint.Enabled = False
            butEmail.Enabled = False
            Application.DoEvents()

            Dim PrintType As String = sender.text

            If IsFormValid(PrintType) Then
                ' Set Email Addresses & Attachment File

                ToAddress = Trim(String.Format("{0}", txtGuardianEmail.Text))
                ' These trimmed values are replaced inside the row loop whenever the email path
                ' produces at least one row.
                PartnerEmail = If(chkIncludeEmail2.Checked, Trim(txtPartnerEmail.Text), "")

                Dim FromDate As Date = DateCheck(lblFromDate.Text)
                Dim ToDate As Date = DateCheck(lblToDate.Text)

                ' The week range comes from the week boxes checked above. BETWEEN includes both
                ' end weeks.
                ' The ordering puts each child's rows in transaction date order.
                Dim sql As String = " Select AccountTransactions.AccountTransactionsGuid, Children.ChildrenGuid As ChildGuid, Children.Surname & ' ' & Children.FirstName AS ChildsFullName, AccountTransactions.EntryType, AccountTransactions.TransDate, AccountTransactions.BookingAllocation," _
                        & " AccountTransactions.BookingAllocationMax, AccountTransactions.ExcursionAllocationMax, AccountTransactions.ExcursionAllocation, AccountTransactions.ExcursionGuid," _
                        & " Families.GuardiansTitle & ' ' & Families.GuardiansSurname & '  ' & Families.GuardiansFirstName AS GuardiansFullName, Families.GuardiansStreet," _
                        & " Families.FamilyGuid as FamilyGuid, Families.ID, Classifications_2.Name & '  ' & Classifications_2.Text1 & '  ' & Classifications_2.Text2 AS GuardiansSuburb," _
                        & " Classifications.Code & ' ' & Sessions.Name AS ClassAndSession, Classifications_1.Name AS Excursion " _
                        & " FROM(((AccountTransactions INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGuid) INNER JOIN Classifications" _
                        & " On Sessions.ClassGuid = Classifications.ClassificationsGuid) LEFT JOIN Classifications As Classifications_1" _
                        & " On AccountTransactions.ExcursionGuid = Classifications_1.ClassificationsGuid) INNER JOIN ((Children INNER JOIN Families" _
                        & " On Children.FamilyGuid = Families.FamilyGuid) LEFT JOIN Classifications As Classifications_2" _
                        & " On Families.GuardiansSuburbGuid = Classifications_2.ClassificationsGuid) On AccountTransactions.ChildGuid = Children.ChildrenGuid " _
                        & " WHERE AccountTransactions.EntryType = " & EntryTypes.Fees _
                        & " and AccountTransactions.YearWeek Between  '" & Replace(txtFromWeekNo.Text, "'", "''") & "'  and '" & Replace(txtToWeekNo.Text, "'", "''") & "'" _
                        & " ORDER BY Families.GuardiansSurname, Families.GuardiansFirstName, Children.Surname, Children.FirstName, AccountTransactions.TransDate "

                Dim dtExcursionRecords As DataTable = Vars.gblDBConnector.GetDataTable(sql)
                Dim rowCounter As Integer = 0

                Dim PrevChildGuid As Guid = Guid.Empty
                Dim strBookingDescription As String = ""
                Dim strExcursionDescription As String = ""
                dtReportDataTable = New dsExcursions.dtConfirmationsDataTable

                Dim strFamilyGuid As String = SelectedFamilyGuid
                ' This local hides the strPDFfilePath field, so the file name built below lives
                ' only for this click.
                Dim strPDFfilePath As String = ""

                ' Only the selected family's children are read, which limits the report to that
                ' family even though the transaction query covers every family in the weeks.
                Dim dtChildren As DataTable = Vars.gblDBConnector.GetDataTable("Select ChildrenGuid as ChildGuid From Children Where FamilyGuid = '" & Replace(SelectedFamilyGuid, "'", "''") & "'")

                For Each drChild As DataRow In dtChildren.Rows

                    ' Each child's Guid is matched as a quoted string in the DataTable filter, so
                    ' no extra query runs per child.
                    Dim drExcursions() As DataRow = dtExcursionRecords.Select("ChildGuid = '" & drChild.Item("ChildGuid") & "'")

                    For a = 0 To drExcursions.Length - 1

                        ' Same rule as the integer-keyed builder: an allocation above its maximum
                        ' is "Standby", and an equal or lower one is "Booked".
                        If NumCheck(drExcursions(a).Item("BookingAllocation")) > NumCheck(drExcursions(a).Item("BookingAllocationMax")) Then
                            strBookingDescription = "Standby"
                        Else
                            strBookingDescription = "Booked"
                        End If

                        ' Check for empty guid and guid of all zeros
                        If Not String.IsNullOrEmpty(drExcursions(a).Item("ExcursionGuid").ToString) Then
                            If drExcursions(a).Item("ExcursionGuid").ToString <> Guid.Empty.ToString Then
                                If NumCheck(drExcursions(a).Item("ExcursionAllocation")) > NumCheck(drExcursions(a).Item("ExcursionAllocationMax")) Then
                                    strExcursionDescription = "Standby"
                                Else
                                    strExcursionDescription = "Booked"
                                End If
                            Else
                                strExcursionDescription = ""
                            End If
                        Else
                            strExcursionDescription = ""
                        End If


                        Dim rowReportData As DataRow = dtReportDataTable.NewRow
                        rowReportData.BeginEdit()

                        rowReportData.Item("GuardiansFullName") = drExcursions(a).Item("GuardiansFullName")
                        rowReportData.Item("GuardiansStreet") = drExcursions(a).Item("GuardiansStreet")
                        rowReportData.Item("GuardiansSuburb") = drExcursions(a).Item("GuardiansSuburb")
                        rowReportData.Item("ChildsFullName") = drExcursions(a).Item("ChildsFullName")
                        rowReportData.Item("BookingDate") = Format(drExcursions(a).Item("TransDate"), "ddd dd MMM")
                        rowReportData.Item("ClassAndSession") = drExcursions(a).Item("ClassAndSession")
                        rowReportData.Item("BookingStatus") = strBookingDescription
                        rowReportData.Item("Excursion") = drExcursions(a).Item("Excursion")
                        rowReportData.Item("ExcursionStatus") = strExcursionDescription

                        rowReportData.EndEdit()
                        dtReportDataTable.Rows.Add(rowReportData)

                        ' Each row overwrites the file name, so the PDF is named after the last
                        ' child processed. Apostrophes are removed from that name, and it is
                        ' followed by an underscore, today's date as yyyyMMdd and ".PDF".
                        If PrintType = "Email" Then
                            strPDFfilePath = String.Format("{0}_", rowReportData("ChildsFullName").ToString().Replace("'", ""))
                            strPDFfilePath &= String.Format("{0:yyyyMMdd}.PDF", Date.Today)

                            ' Use the set destinations
                            ToAddress = String.Format("{0}", txtGuardianEmail.Text)
                            ' The partner address is copied whatever the checkbox says. The send
                            ' step below checks the checkbox again before using it.
                            PartnerEmail = String.Format("{0}", txtPartnerEmail.Text)
                            SubjectLine = String.Format("{0}", txtSubject.Text)
                            MessageText = String.Format("{0}", txtMessage.Text)

                        End If

                    Next
                Next

                Dim rptExcursionConfirmation As New crtExcursionConfirmation
                Dim strCollection As String
                rptExcursionConfirmation.SetDataSource(dtReportDataTable)
                ' Formula field text is a Crystal formula, so each value is wrapped in single
                ' quotes with its own apostrophes doubled to keep it a valid string literal.
                rptExcursionConfirmation.DataDefinition.FormulaFields.Item("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
                rptExcursionConfirmation.DataDefinition.FormulaFields.Item("CentreAddress").Text = "'" & clsCentreDetails.Street.Replace("'", "''") & "'"
                strCollection = clsCentreDetails.Suburb & " " & clsCentreDetails.State & " " & clsCentreDetails.PostCode
                rptExcursionConfirmation.DataDefinition.FormulaFields.Item("CentreSuburb").Text = "'" & strCollection.Replace("'", "''") & "'"
                rptExcursionConfirmation.DataDefinition.FormulaFields.Item("CentrePhone").Text = "' Phone: " & clsCentreDetails.Phone & "'"


                If dtReportDataTable IsNot Nothing Then
                    ' An email with no rows shows a message and sends nothing. Printing goes on to
                    ' the viewer even when the table is empty.
                    If PrintType = "Email" AndAlso dtReportDataTable.Rows.Count = 0 Then
                        MsgBox("There are no excursions to send for this family in the selected weeks", vbOKOnly, "Email")
                    ElseIf PrintType = "Email" Then

                        '---------------------------------------------------------------------------------------------------
                        ' PDF File Creation
                        '---------------------------------------------------------------------------------------------------

                        Dim destination = New CrystalDecisions.Shared.DiskFileDestinationOptions()
                        Dim formatOpts = New CrystalDecisions.Shared.PdfRtfWordFormatOptions()
                        rptExcursionConfirmation.ExportOptions.ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile

                        ' FileManager supplies the target file for the name built in the loop, and
                        ' the export below writes the PDF there.
                        Dim fileToExport As System.IO.FileInfo = FileManager.Instance.CreateExcursionConfirmationFile(strPDFfilePath)

                        destination.DiskFileName = fileToExport.FullName
                        With rptExcursionConfirmation.ExportOptions
                            .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                            .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                            .DestinationOptions = destination
                            .FormatOptions = formatOpts
                        End With
                        rptExcursionConfirmation.Export()

                        '-------------------------------------------------------------------------------------------------
                        ' End of PDF file creation
                        '-------------------------------------------------------------------------------------------------

                        Dim strAttachmentFile As String = Trim(lblAttachmentLocation.Text)

                        Try
                            ' Apostrophes are removed from the subject and message before sending.
                            ' A failure is reported in a message box and does not stop the partner
                            ' email below.
                            SendMail(clsCentreDetails.EmailAddress, ToAddress, SubjectLine.Replace("'", ""), MessageText.Replace("'", ""), {fileToExport.FullName, strAttachmentFile}, New String() {})
                            ' The sent label appears only when the guardian email succeeds.
                            lblEmailSent.Visible = True
                            My.Application.DoEvents()

                        Catch ex As Exception
                            MsgBox(ex.Message, vbOKOnly, "Gaurdian Email Failed")
                        End Try

                        ' The partner email needs both a non-blank address and a ticked checkbox.
                        If PartnerEmail.Trim.Length > 0 And chkIncludeEmail2.Checked Then
                            Try
                                SendMail(clsCentreDetails.EmailAddress, PartnerEmail, SubjectLine.Replace("'", ""), MessageText.Replace("'", ""), {fileToExport.FullName}, New String() {})

                            Catch ex As Exception
                                MsgBox(ex.Message, vbOKOnly, "Partner Email Failed")

                            End Try
                        End If
                    Else
                        ' The viewer is modal, so the report is not closed below until the user
                        ' closes the viewer.
                        Dim frmRV As New frmReportsViewer(rptExcursionConfirmation, "")
                        frmRV.ShowDialog()
                        frmRV.Dispose()
                    End If
                End If

                ' Releases the report and the row table. This runs only when validation passed,
                ' because nothing is created otherwise.
                rptExcursionConfirmation.Close()
                rptExcursionConfirmation.Dispose()
                dtReportDataTable.Dispose()

            End If

        Catch ex As Exception
            ' Rethrows unchanged, and the Finally block still re-enables both buttons.
            Throw

        Finally
            butPrint.Enabled = True
            butEmail.Enabled = True
        End Try
    End Sub

End Class
