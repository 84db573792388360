Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Public Class frmRetrieveMessages
    ''' <summary>
    ''' Set by LoadCombos only for centre types 0, 2 and 4; type 1 fills the combo instead and type
    ''' 3 sets nothing, so these keep whatever value they held before.
    ''' </summary>
    Private SelectedTypeOfCare As String
    ''' <summary>
    ''' Holds the approval ID that matches SelectedTypeOfCare, copied from clsCentreDetails when
    ''' LoadCombos runs.
    ''' </summary>
    Private SelectedCCBApprovalID As String

    ''' <summary>
    ''' Requests messages for each configured approval ID from dateFrom to today, then reloads the
    ''' list with only messages generated on or after dateFrom. The day-count box only decides
    ''' whether anything runs: the range itself comes from dateFrom.
    ''' </summary>
    Private Sub RetrieveMessagesSince(dateFrom As Date)
        Dim intNoOfDays As Integer
        ' Blank or non-numeric text becomes 0, which still passes the non-negative test below;
        ' only a parsed negative number stops the method.
        If Not Integer.TryParse(txtNumberOfDays.Text, intNoOfDays) Then intNoOfDays = 0

        If intNoOfDays >= 0 Then

            Dim dtmDateofCoverage As Date = DateAdd(DateInterval.Day, -intNoOfDays, Today)

            ' Or evaluates both sides, and a blank value on either side stops the method before
            ' any request is made or the list is reloaded.
            If Trim(clsCentreDetails.CCMSLoginID) = "" Or Trim(clsCentreDetails.CCMSPassword) = "" Then
                MsgBox("Details Required To Log on to Government Computer Not Provided", , "Logon Details Required")
                Exit Sub
            End If

            ' Each single-service type has one approval ID. OSHC can have up to three, requested
            ' one after another. Any other centre type makes no request, but the list is still
            ' reloaded below.
            Select Case clsCentreDetails.CentreType

                Case TypeOfCentre.LongDayCare
                    ' Comparing a string with "" using > is true for any non-empty text, so an ID
                    ' that is blank after trimming is skipped.
                    If Trim(clsCentreDetails.ServiceCCBApprovalIDLDC) > "" Then
                        RetrieveMessagesByDate(clsCentreDetails.ServiceCCBApprovalIDLDC, dateFrom, Today)
                    End If

                Case TypeOfCentre.FamilyDayCare
                    If Trim(clsCentreDetails.ServiceCCBApprovalIDFDC) > "" Then
                        RetrieveMessagesByDate(clsCentreDetails.ServiceCCBApprovalIDFDC, dateFrom, Today)
                    End If

                Case TypeOfCentre.Occasional
                    If Trim(clsCentreDetails.ServiceCCBApprovalIDOCC) > "" Then
                        RetrieveMessagesByDate(clsCentreDetails.ServiceCCBApprovalIDOCC, dateFrom, Today)
                    End If

                Case TypeOfCentre.OSHC
                    If Trim(clsCentreDetails.ServiceCCBApprovalIDBSC) > "" Then
                        RetrieveMessagesByDate(clsCentreDetails.ServiceCCBApprovalIDBSC, dateFrom, Today)
                    End If

                    If Trim(clsCentreDetails.ServiceCCBApprovalIDASC) > "" Then
                        RetrieveMessagesByDate(clsCentreDetails.ServiceCCBApprovalIDASC, dateFrom, Today)
                    End If

                    If Trim(clsCentreDetails.ServiceCCBApprovalIDVAC) > "" Then
                        RetrieveMessagesByDate(clsCentreDetails.ServiceCCBApprovalIDVAC, dateFrom, Today)
                    End If

            End Select
            ' Runs whether or not any request was made, so the list always shows the local
            ' messages from dateFrom onward.
            FetchDataSince(dateFrom)

        End If

    End Sub

    ''' <summary>
    ''' Uses the same checks as RetrieveMessagesSince, but calls RetrieveMessages with a label
    ''' instead of a date range. It then reloads the list with no date filter.
    ''' </summary>
    Private Sub butRetrieveMessages_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles butRetrieveMessages.Click


        Dim intNoOfDays As Integer
        If Not Integer.TryParse(txtNumberOfDays.Text, intNoOfDays) Then intNoOfDays = 0

        If intNoOfDays >= 0 Then
            Dim dtmDateofCoverage As Date = DateAdd(DateInterval.Day, -intNoOfDays, Today)

            If Trim(clsCentreDetails.CCMSLoginID) = "" Or Trim(clsCentreDetails.CCMSPassword) = "" Then
                MsgBox("Details Required To Log on to Government Computer Not Provided", , "Logon Details Required")
                Exit Sub
            End If

            Select Case clsCentreDetails.CentreType
                Case TypeOfCentre.LongDayCare
                    If Trim(clsCentreDetails.ServiceCCBApprovalIDLDC) > "" Then
                        ' Single-service centres pass the label "Your Centre". The OSHC branch
                        ' passes a separate label for each sub-service.
                        RetrieveMessages(clsCentreDetails.ServiceCCBApprovalIDLDC, "Your Centre")
                    End If

                Case TypeOfCentre.Occasional
                    If Trim(clsCentreDetails.ServiceCCBApprovalIDOCC) > "" Then
                        RetrieveMessages(clsCentreDetails.ServiceCCBApprovalIDOCC, "Your Centre")
                    End If

                Case TypeOfCentre.FamilyDayCare
                    If Trim(clsCentreDetails.ServiceCCBApprovalIDFDC) > "" Then
                        RetrieveMessages(clsCentreDetails.ServiceCCBApprovalIDFDC, "Your Centre")
                    End If

                Case TypeOfCentre.OSHC
                    If Trim(clsCentreDetails.ServiceCCBApprovalIDBSC) > "" Then
                        RetrieveMessages(clsCentreDetails.ServiceCCBApprovalIDBSC, "Before School Care")
                    End If

                    If Trim(clsCentreDetails.ServiceCCBApprovalIDASC) > "" Then
                        RetrieveMessages(clsCentreDetails.ServiceCCBApprovalIDASC, "After School Care")
                    End If

                    If Trim(clsCentreDetails.ServiceCCBApprovalIDVAC) > "" Then
                        RetrieveMessages(clsCentreDetails.ServiceCCBApprovalIDVAC, "Vacational Care")
                    End If
            End Select
            FetchData()
        End If

    End Sub

    ''' <summary>
    ''' Clears the list and fills it with messages generated on or after dateFrom, newest first.
    ''' </summary>
    Private Sub FetchDataSince(ByVal dateFrom As Date)
        lvMessages.Items.Clear()

        ' The slashes are escaped, so they stay literal whatever the culture's date separator is.
        ' The date is written month first, as the #...# literal in the query expects; for example,
        ' day 5 of month 2 becomes 02/05 followed by the year.
        Dim stdate = dateFrom.ToString("MM\/dd\/yyyy")
        ' The left join keeps every message. A child name is only looked up when Source is
        ' 'Enrolment' and SourceID matches an enrolment; other rows have no child name parts.
        ' Ordering uses the raw Generated column, not the dd/mm/yyyy text, so the order stays
        ' chronological.
        Dim strSQL As String = "SELECT Format([Generated],'dd/mm/yyyy') AS GenDate, Source, MessageID, CCMSMessages.Type , Format([DateOfEffect],'dd/mm/yyyy') as DateEffected, Comments, " & _
        " ChildFirstName & ' ' & ChildLastName as ChildName   FROM CCMSMessages Left Join CCMSEnrolments on " & _
        " (CCMSMessages.Source = 'Enrolment' and CCMSMessages.SourceID = CCMSEnrolments.FaCSIAEnrolmentID) Where Generated >= #" + stdate + "# Order by Generated Desc"
        ' The seven column names passed here are the aliases from the SELECT, in the same order.
        ' Renaming a column in the query means changing it here too.
        clsDAC.oLVSix(lvMessages, strSQL, "TXT", "GenDate", "Source", "MessageID", "Type", "DateEffected", "Comments", "ChildName", gblConnectionString)
    End Sub

    ''' <summary>
    ''' Same query as FetchDataSince but without the Generated filter, so it loads every stored
    ''' message.
    ''' </summary>
    Private Sub FetchData()
        lvMessages.Items.Clear()
        Dim strSQL As String = "SELECT Format([Generated],'dd/mm/yyyy') AS GenDate, Source, MessageID, CCMSMessages.Type , Format([DateOfEffect],'dd/mm/yyyy') as DateEffected, Comments, " & _
        " ChildFirstName & ' ' & ChildLastName as ChildName   FROM CCMSMessages Left Join CCMSEnrolments on " & _
        " (CCMSMessages.Source = 'Enrolment' and CCMSMessages.SourceID = CCMSEnrolments.FaCSIAEnrolmentID) Order by Generated Desc"
        clsDAC.oLVSix(lvMessages, strSQL, "TXT", "GenDate", "Source", "MessageID", "Type", "DateEffected", "Comments", "ChildName", gblConnectionString)
    End Sub

    ''' <summary>
    ''' LoadCombos runs before the first load of the list. The form must have a parent form:
    ''' ParentForm is Nothing otherwise, and the height line throws. The form is sized 150 pixels
    ''' shorter than the parent's client area and pinned to its top-left corner.
    ''' </summary>
    Private Sub frmRetrieveMessages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call LoadCombos()
        FetchData()
        Me.Height = Me.ParentForm.ClientSize.Height - 150
        Me.Top = 0
        Me.Left = 0

    End Sub

    Private Sub lvMessages_MouseDoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lvMessages.MouseDoubleClick

        ' With columns in SELECT order, sub-item 5 is Comments, 1 is Source and 3 is Type. The box
        ' shows the comment, titled with source and type. It needs a selected item, which the
        ' double-click normally provides.
        MsgBox(lvMessages.SelectedItems(0).SubItems(5).Text, , lvMessages.SelectedItems(0).SubItems(1).Text & "  " & lvMessages.SelectedItems(0).SubItems(3).Text)

    End Sub

    Private Sub txtNumberOfDays_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumberOfDays.KeyPress

        ' The key is turned into its character code. Any key IntKeyPress rejects is marked
        ' handled, so it never reaches the text box.
        Dim KeyAscii As Integer = Asc(eventArgs.KeyChar)
        If Not modLibrary.IntKeyPress(KeyAscii) Then
            eventArgs.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Uses raw numeric centre types. Types 0, 2 and 4 hide the combo and fix the care type and
    ''' approval ID. Type 1 rebuilds the combo with three rows. Type 3 changes nothing.
    ''' </summary>
    Private Sub LoadCombos()

        'Get combos for adding new data on this screen
        Select Case clsCentreDetails.CentreType

            Case 0  'Long Day CareService
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "LDC"
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC

            Case 2
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "OCC"
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC

            Case 4
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "FDC"
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC

            Case 1  'Outside School Hours Care Service
                ' The selection is cleared before the items, so reloading starts from an empty
                ' combo with nothing selected.
                cbTypeOfCare.SelectedIndex = -1
                cbTypeOfCare.Items.Clear()
                'set grid so it works with current CC Combobox
                cbTypeOfCare.BorderStyle = MTGCCombobox.MTGCComboBox.TipiBordi.S3d
                cbTypeOfCare.LoadingType = MTGCCombobox.MTGCComboBox.CaricamentoCombo.Manuale
                ' The combo is set to two columns of width 40, so each row added below shows its
                ' care code beside its approval ID.
                cbTypeOfCare.ColumnNum = 2
                cbTypeOfCare.ColumnWidth = "40;40"
                cbTypeOfCare.Items.Add(New MTGCCombobox.MTGCComboBoxItem("BSC", clsCentreDetails.ServiceCCBApprovalIDBSC, "", ""))
                cbTypeOfCare.Items.Add(New MTGCCombobox.MTGCComboBoxItem("ASC", clsCentreDetails.ServiceCCBApprovalIDASC, "", ""))
                cbTypeOfCare.Items.Add(New MTGCCombobox.MTGCComboBoxItem("VAC", clsCentreDetails.ServiceCCBApprovalIDVAC, "", ""))

            Case 3  'Long Day Care and Outside School Hours Care Service
        End Select
    End Sub

    ''' <summary>
    ''' Sends a count query to the web service and returns its text reply unchanged. Apostrophes in
    ''' the centre name are doubled so that the name stays inside the quoted literal.
    ''' </summary>
    Private Function CustomerExistsOnWebServer() As String

        Dim ws As New WS_Messages.Service
        Dim strResult As String
        strResult = ws.CustomerExists("SELECT Count(Company) FROM KMCustomers WHERE Company = '" & Replace(clsCentreDetails.CentreName, "'", "''") & "'")
        ws.Dispose()
        Return strResult

    End Function

    ''' <summary>
    ''' Reads registration numbers from the web service by login ID and writes them into
    ''' CentreDetails. The local connection is opened before the try block, so a failure to open is
    ''' not caught here.
    ''' </summary>
    Private Sub DownLoadRegoDetails()


        Dim ws As New WS_Messages.Service
        Dim datResult As New DataTable
        Dim cnnDatabase As OleDbConnection
        Dim strSQL As String = ""

        cnnDatabase = New OleDbConnection(gblConnectionString)
        cnnDatabase.Open()

        Try

            datResult = ws.GetMessages("Select RegistrationNoLDC, RegistrationNoBSC, RegistrationNoASC, RegistrationNoVAC From KMCustomers Where CCMSLoginID = '" & Replace(clsCentreDetails.CCMSLoginID, "'", "''") & "'").Tables(0)

            ws.Dispose()
            ' Only the first returned row is used. With no rows, nothing is written and no message
            ' appears.
            If datResult.Rows.Count > 0 Then

                ' The update has no WHERE clause, so it sets these four columns on every
                ' CentreDetails row.
                strSQL = "Update CentreDetails Set " & "  KM_RegoNoLDC = '" & datResult.Rows(0).Item("RegistrationNoLDC") & "'"
                strSQL = strSQL & ", KM_RegoNoBSC = '" & datResult.Rows(0).Item("RegistrationNoBSC") & "'"
                strSQL = strSQL & ", KM_RegoNoASC = '" & datResult.Rows(0).Item("RegistrationNoASC") & "'"
                strSQL = strSQL & ", KM_RegoNoVAC = '" & datResult.Rows(0).Item("RegistrationNoVAC") & "'"

                Dim cmdUpdateEnrolment As New OleDbCommand(strSQL, cnnDatabase)
                cmdUpdateEnrolment.ExecuteNonQuery()

                cmdUpdateEnrolment.Dispose()
                cnnDatabase.Dispose()
                ' "Updated OK" appears only when reloading the centre details returns True.
                If clsCentreDetails.RefreshCentreDetails() Then


                    MsgBox("Updated OK")

                End If
            End If
        Catch Excep As Exception

            MsgBox(Excep.Message)
        Finally
            cnnDatabase.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one KMCustomers row for this centre through the web service and reports the outcome.
    ''' </summary>
    Private Sub UploadNewCentreDetails()

        Dim ws As New WS_Messages.Service
        Dim strResult As String

        Dim centreGuid As String = clsCentreDetails.CentreGUID
        ' IIf evaluates both branches, so a new GUID is always generated. It is used only when the
        ' stored GUID is empty or whitespace.
        centreGuid = CType(IIf((centreGuid.Trim.Length = 0), Guid.NewGuid.ToString, centreGuid), String)

        Dim strSQL As String = ("Insert into KMCustomers(")
        strSQL += "CustomerGUID,Company,CentreType,CCBApprovalIDLDC,CCBApprovalIDBSC,CCBApprovalIDASC,CCBApprovalIDVAC,CCBApprovalIDOCC,CCBApprovalIDFDC )"

        strSQL += " Values"

        strSQL = strSQL + " ('" & centreGuid & "'"
        strSQL = strSQL + " ,'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        strSQL = strSQL + " ,'" & clsCentreDetails.CentreType & "'"
        strSQL = strSQL + " ,'" & clsCentreDetails.ServiceCCBApprovalIDLDC & "'"
        strSQL = strSQL + " ,'" & clsCentreDetails.ServiceCCBApprovalIDBSC & "'"
        strSQL = strSQL + " ,'" & clsCentreDetails.ServiceCCBApprovalIDASC & "'"
        strSQL = strSQL + " ,'" & clsCentreDetails.ServiceCCBApprovalIDVAC & "'"
        strSQL = strSQL + " ,'" & clsCentreDetails.ServiceCCBApprovalIDOCC & "'"
        strSQL = strSQL + " ,'" & clsCentreDetails.ServiceCCBApprovalIDFDC & "')"

        strResult = ws.RunQuery(strSQL)

        ' Only the exact reply "True" counts as success. Any other text, including "true", is
        ' reported as a failure.
        If strResult = "True" Then
            MsgBox("New Customer Details Uploaded Successfully", , "Update Complete")
        Else
            MsgBox("Customer Details Failed to Uploaded", , "Update Failed")
        End If

        ws.Dispose()


    End Sub

    Private Sub btnLastWeek_Click(sender As Object, e As EventArgs) Handles btnLastWeek.Click

        RetrieveMessagesSince(Date.Today.AddDays(-7))

    End Sub

    Private Sub btnLastMonth_Click(sender As Object, e As EventArgs) Handles btnLastMonth.Click
        ' AddMonths clamps to the end of the shorter month; for example, day 31 moves back to day
        ' 30, or to day 28 or 29 in February.
        RetrieveMessagesSince(Date.Today.AddMonths(-1))
    End Sub

    Private Sub btnLastYear_Click(sender As Object, e As EventArgs) Handles btnLastYear.Click
        RetrieveMessagesSince(Date.Today.AddYears(-1))
    End Sub
End Class
