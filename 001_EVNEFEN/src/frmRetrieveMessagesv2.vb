''' <summary>
''' Lists locally stored CCMS messages in a list view and lets the user pull new ones through a
''' CCMSv2Operations instance, then re-read the local table. Load sets up the type-of-care combo
''' from the centre type and shows all messages. It creates the operations object only after that,
''' and the retrieve handlers await that object. The three date buttons go through
''' RetrieveMessagesSince, which retrieves from a start date up to today and then shows only rows
''' generated on or after that date. The other helpers call a web service to check, download or
''' upload centre registration details.
''' </summary>
Public Class frmRetrieveMessagesv2
    Dim ccmsOperations As CCMSv2Operations
    Private Sub frmRetrieveMessages_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadCombos()
        FetchData()
        ' The retrieve handlers call this object, so they depend on Load having run first.
        ccmsOperations = New CCMSv2Operations()
    End Sub
    Private Sub FetchDataSince(dateFrom As Date)
        lvMessages.Items.Clear()
        ' The join matches enrolments only when Source is 'Enrolment', so other messages still
        ' appear, with an effectively blank child name. The date literal is written month-first
        ' with escaped slashes, so the separator is always a slash whatever the culture; the fifth
        ' of March becomes #03/05/...#.
        Dim sSQL As String = "SELECT Format([Generated],'dd/mm/yyyy') AS GenDate, Source, MessageID, CCMSMessages.Type , " & _
                                "Format([DateOfEffect],'dd/mm/yyyy') as DateEffected, Comments, " & _
                                " ChildFirstName & ' ' & ChildLastName as ChildName   FROM CCMSMessages " & _
                                "Left Join CCMSEnrolments on  (CCMSMessages.Source = 'Enrolment' and CCMSMessages.SourceID = CCMSEnrolments.FaCSIAEnrolmentID) " & _
                                "Where Generated >= #" & dateFrom.ToString("MM\/dd\/yyyy") & "# " & _
                                "Order by Generated Desc"
        ' The seven column names are the aliases from the SELECT, in display order. GenDate and
        ' DateEffected arrive already formatted as day-first text.
        clsDAC.oLVSix(lvMessages, sSQL, "TXT", "GenDate", "Source", "MessageID", "Type", "DateEffected", "Comments", "ChildName", gblConnectionString)
    End Sub
    Private Sub FetchData()
        lvMessages.Items.Clear()
        Dim sSQL As String
        ' This is the same query as FetchDataSince without the date filter, so it shows every
        ' stored message, newest first.
        sSQL = "SELECT Format([Generated],'dd/mm/yyyy') AS GenDate, Source, MessageID, CCMSMessages.Type , " & _
                                "Format([DateOfEffect],'dd/mm/yyyy') as DateEffected, Comments, " & _
                                " ChildFirstName & ' ' & ChildLastName as ChildName   FROM CCMSMessages " & _
                                "Left Join CCMSEnrolments on  (CCMSMessages.Source = 'Enrolment' and CCMSMessages.SourceID = CCMSEnrolments.FaCSIAEnrolmentID) " & _
                                "Order by Generated Desc"
        clsDAC.oLVSix(lvMessages, sSQL, "TXT", "GenDate", "Source", "MessageID", "Type", "DateEffected", "Comments", "ChildName", gblConnectionString)
    End Sub

    Private Sub lvMessages_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lvMessages.MouseDoubleClick
        ' Going by the column order, sub-item 5 is Comments, and the title joins Source (1) and
        ' Type (3) of the selected row.
        MsgBox(lvMessages.SelectedItems.Item(0).SubItems(5).Text, , lvMessages.SelectedItems.Item(0).SubItems(1).Text & "  " & lvMessages.SelectedItems.Item(0).SubItems(3).Text)
    End Sub

    Private Sub txtNumberOfDays_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumberOfDays.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)
        ' Keys that modLibrary.IntKeyPress rejects are marked handled, so they never reach the
        ' text box.
        If modLibrary.IntKeyPress(KeyAscii) = False Then
            e.Handled = True
            Exit Sub
        End If
    End Sub
    Private Sub LoadCombos()
        ' Long-day-care centres hide the combo. OSHC centres get a two-column list of BSC, ASC and
        ' VAC, each paired with that service's approval ID. Any other centre type leaves the combo
        ' as designed.
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                cbTypeOfCare.Visible = False
            Case TypeOfCentre.OSHC
                cbTypeOfCare.SelectedIndex = -1
                cbTypeOfCare.Items.Clear()
                cbTypeOfCare.BorderStyle = MTGCComboBox.TipiBordi.Flat
                cbTypeOfCare.LoadingType = MTGCComboBox.CaricamentoCombo.Manuale
                cbTypeOfCare.ColumnNum = 2
                cbTypeOfCare.ColumnWidth = "40;40"
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("BSC", clsCentreDetails.ServiceCCBApprovalIDBSC, "", ""))
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("ASC", clsCentreDetails.ServiceCCBApprovalIDASC, "", ""))
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("VAC", clsCentreDetails.ServiceCCBApprovalIDVAC, "", ""))
        End Select

    End Sub
    Private Function CustomerExistsOnWebServer() As String
        Dim oWSRetFac As New WS_Messages.Service
        ' The centre name has its single quotes doubled so it fits inside the SQL literal sent to
        ' the service. The reply is returned as a String.
        CustomerExistsOnWebServer = oWSRetFac.CustomerExists("SELECT Count(Company) FROM KMCustomers WHERE Company = '" & Replace(clsCentreDetails.CentreName, "'", "''") & "'")
        oWSRetFac.Dispose()
    End Function
    Private Sub DownLoadRegoDetails()
        Dim ows As New WS_Messages.Service
        Dim ods As New DataTable
        Dim oOleDbConnection As System.Data.OleDb.OleDbConnection
        Dim sSql As String = ""
        oOleDbConnection = New System.Data.OleDb.OleDbConnection(gblConnectionString)
        oOleDbConnection.Open()
        Try
            ' Registration numbers are looked up by this centre's CCMS login, and only the first
            ' table of the returned DataSet is read.
            ods = ows.GetMessages("Select RegistrationNoLDC, RegistrationNoBSC, RegistrationNoASC, RegistrationNoVAC From KMCustomers Where CCMSLoginID = '" & Replace(clsCentreDetails.CCMSLoginID, "'", "''") & "'").Tables(0)
            ows.Dispose()
            ' If no row matches, nothing is written locally. If several rows match, only the first
            ' is used.
            If ods.Rows.Count > 0 Then
                ' sSql is still empty here, so the statement begins Update CentreDetails Set. It
                ' has no Where clause, so every CentreDetails row receives the four values.
                sSql = "Update CentreDetails Set " & sSql & "  KM_RegoNoLDC = '" & Replace(ods.Rows(0).Item("RegistrationNoLDC").ToString, "'", "''") & "'"
                sSql &= ", KM_RegoNoBSC = '" & Replace(ods.Rows(0).Item("RegistrationNoBSC").ToString, "'", "''") & "'"
                sSql &= ", KM_RegoNoASC = '" & Replace(ods.Rows(0).Item("RegistrationNoASC").ToString, "'", "''") & "'"
                sSql &= ", KM_RegoNoVAC = '" & Replace(ods.Rows(0).Item("RegistrationNoVAC").ToString, "'", "''") & "'"
                Dim omd As New OleDb.OleDbCommand(sSql, oOleDbConnection)
                omd.ExecuteNonQuery()
                omd.Dispose()
                oOleDbConnection.Dispose()
                ' The details are reloaded so clsCentreDetails carries the new numbers. "Updated
                ' OK" appears only if that refresh returns True.
                If clsCentreDetails.RefreshCentreDetails() Then
                    MsgBox("Updated OK")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            oOleDbConnection.Dispose()
            ows.Dispose()
        End Try
    End Sub
    Private Sub UploadNewCentreDetails()
        Dim ows As New WS_Messages.Service
        Dim sSql As String
        Dim strNewGUID As String = clsCentreDetails.CentreGUID

        ' An existing GUID is reused. A blank or all-space one is replaced by a new GUID, which is
        ' not stored back into clsCentreDetails.
        strNewGUID = IIf(strNewGUID.Trim.Length = 0, Guid.NewGuid.ToString, strNewGUID)
        sSql = "Insert into KMCustomers("

        sSql = sSql & "CustomerGUID,Company,CentreType,CCBApprovalIDLDC,CCBApprovalIDBSC,CCBApprovalIDASC,CCBApprovalIDVAC,CCBApprovalIDOCC,CCBApprovalIDFDC )"

        sSql = sSql & " Values"

        ' Every value is sent as quoted text, but only the centre name has its quotes doubled.
        sSql = sSql & " ('" & strNewGUID & "'"
        sSql = sSql & " ,'" & clsCentreDetails.CentreName.ToString.Replace("'", "''") & "'"
        sSql = sSql & " ,'" & clsCentreDetails.CentreType & "'"

        sSql = sSql & " ,'" & clsCentreDetails.ServiceCCBApprovalIDLDC & "'"
        sSql = sSql & " ,'" & clsCentreDetails.ServiceCCBApprovalIDBSC & "'"
        sSql = sSql & " ,'" & clsCentreDetails.ServiceCCBApprovalIDASC & "'"
        sSql = sSql & " ,'" & clsCentreDetails.ServiceCCBApprovalIDVAC & "'"
        sSql = sSql & " ,'" & clsCentreDetails.ServiceCCBApprovalIDOCC & "'"
        sSql = sSql & " ,'" & clsCentreDetails.ServiceCCBApprovalIDFDC & "')"

        ' Only the exact reply "True" counts as success.
        If ows.RunQuery(sSql) = "True" Then
            MsgBox("New Customer Details Uploaded Successfully", , "Update Complete")
        Else
            MsgBox("Customer Details Failed to Uploaded", MsgBoxStyle.OkOnly, "Update Failed")
        End If
        ows.Dispose()
    End Sub

    Private Sub btnLastWeek_Click(sender As Object, e As EventArgs) Handles btnLastWeek.Click
        ' Today is a date with no time part, so the window includes the whole start day.
        RetrieveMessagesSince(Today.AddDays(-7))
    End Sub

    Private Sub btnLastMonth_Click(sender As Object, e As EventArgs) Handles btnLastMonth.Click
        RetrieveMessagesSince(Today.AddMonths(-1))
    End Sub

    Private Sub btnLastYear_Click(sender As Object, e As EventArgs) Handles btnLastYear.Click
        RetrieveMessagesSince(Today.AddYears(-1))
    End Sub
    Private Async Sub RetrieveMessagesSince(dateFrom As Date)
        Dim numOfDays As Integer
        ' Text that is not a whole number counts as 0 days. A negative count ends the handler
        ' silently, before any retrieval.
        If Not Integer.TryParse(txtNumberOfDays.Text, numOfDays) Then numOfDays = 0
        If numOfDays < 0 Then Exit Sub
        DateAdd(DateInterval.Day, -numOfDays, Today)
        ' Awaiting here makes FetchDataSince read the table only after the newly retrieved
        ' messages are stored.
        Await ccmsOperations.RetrieveMessagesByDate(dateFrom, Today)
        FetchDataSince(dateFrom)

    End Sub

    Private Async Sub butRetrieveMessages_Click(sender As Object, e As EventArgs) Handles butRetrieveMessages.Click
        Dim numOfDays As Integer
        If Not Integer.TryParse(txtNumberOfDays.Text, numOfDays) Then numOfDays = 0
        If numOfDays < 0 Then Exit Sub
        DateAdd(DateInterval.Day, -numOfDays, Today)
        ' The retrieval always receives the fixed text "Your Centre". FetchData runs only after
        ' the retrieval finishes.
        Await ccmsOperations.RetrieveMessages("Your Centre")
        FetchData()

    End Sub
End Class
