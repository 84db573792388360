' Shows locally stored entitlement adjustments in a grid, pulls adjustments from the CCMS web
' service into the local EntitlementAdjustments table, and sends cancellations for rows picked in
' the grid. btnQuery_Click calls the service once per configured approval ID, merges each returned
' CPOFR into the table by EntitlementAdjustmentId, then calls LoadData to redisplay. LoadData
' reads two controls as its filter state: the week-ending textbox set by the year-week check, and
' the children combo filled at load. The combo must be bound before LoadData runs, because
' LoadData reads the "ID" column of the selected item. Every service handler builds the proxy the
' same way, using credentials and settings from clsCentreDetails.
Imports System.Data.OleDb

Public Class frmEntitlementAdjustmentsQuery

    ''' <summary>
    ''' Load only fills the combo and does not call LoadData, so the grid stays empty until Refresh
    ''' or Query is clicked.
    ''' </summary>
    Private Sub frmEntitlementAdjustments_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Load all the children names to the dropdown
        LoadChildCombo()

        ' The Cancel button is hidden whenever DeactivateCCMS is True.
        butCancel.Visible = Not clsCentreDetails.DeactivateCCMS
    End Sub

    'Clear the textbox if a full year week has not been entered.
    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtYearWeek.Leave
        'Check the YearWeek entered is a valid Year Week and load Monday Date
        If Not clsYearWeekDates.ValidateYearWeek(txtYearWeek.Text) Then
            If txtYearWeek.Text <> "" Then
                MsgBox("Not a Valid Week Number", , "Year Week Number")
            End If
            txtWeekEndingDate.Clear()
        Else
            ' The week ending is the Monday of the entered week plus 6 days, so it falls on the
            ' Sunday. LoadData filters on this textbox, so clearing it above makes LoadData return
            ' every week.
            txtWeekEndingDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtYearWeek.Text)))
        End If
    End Sub

    ''' <summary>
    ''' The week filter goes into the SQL, but the child filter is applied in memory.
    ''' EntitlementAdjustments rows hold a FaCSIAEnrolmentId rather than a child ID, so child names
    ''' and IDs are first joined on through CCMSEnrolments.
    ''' </summary>
    Private Sub LoadData()

        Dim sSQLQuery As String = ""
        Dim iChildID As Long = 0
        Dim SelectedDate As DateTime
        Dim DR As DataRow
        Dim ChildRows As DataRow()
        'Work out what we are reporting on
        SelectedDate = DateCheck(txtWeekEndingDate.Text)
        ' A date not after DateTime.MinValue counts as no date, and all weeks are then returned
        ' sorted by WeekEnding. The single-week query has no ORDER BY.
        If SelectedDate > DateTime.MinValue Then
            'Build SQL string
            sSQLQuery = "Select * From EntitlementAdjustments Where WeekEnding = " & SqlDate(SelectedDate)
        Else
            'Build SQL string
            sSQLQuery = "Select * From EntitlementAdjustments Order by Weekending "
        End If
        ' The blank first combo entry has empty text, so choosing it leaves iChildID at 0 and no
        ' child filter is applied. SelectedItem is the bound DataRowView, which is why it can be
        ' indexed by column name.
        If cmbChildren.Text > "" Then
            iChildID = NumCheck(cmbChildren.SelectedItem("ID"))
        End If

        Using conn As New OleDbConnection(gblConnectionString)
            Using ds As New DataSet()
                Using da As New OleDbDataAdapter(sSQLQuery, conn)
                    Using builder As New OleDbCommandBuilder(da)
                        'Use Column Headings on the Grid

                        DataGridView1.AutoGenerateColumns = False
                        ' "EntitlementsTable" is the name every later lookup and the grid binding
                        ' use.
                        da.Fill(ds, "EntitlementsTable")
                        'Add the children Names
                        Using daChildren As New OleDbDataAdapter(" Select CCMSEnrolments.FaCSIAEnrolmentID, [Surname]+'  '+[FirstName] AS ChildsName, Children.ID as ChildsID " _
                                                                 & " From CCMSEnrolments INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID " _
                                                                 & " Where Visible = " & CInt(True), conn)
                            ' Only Visible children are loaded, and their names are built with two
                            ' spaces between surname and first name. CInt(True) is -1 in VB, so
                            ' the filter compares Visible with -1.
                            daChildren.Fill(ds, "ChildrensTable")
                        End Using

                        'Builds a calculated column
                        ds.Tables("EntitlementsTable").Columns.Add("ChildsName", GetType(String))
                        ' ChildsName and ChildsID exist only in memory. Rows whose enrolment
                        ' matches no visible child keep DBNull in both columns.
                        ds.Tables("EntitlementsTable").Columns.Add("ChildsID", GetType(Long))
                        For Each DR In ds.Tables("EntitlementsTable").Rows

                            ' The enrolment ID is quoted as a string in the filter. If several
                            ' enrolment rows match, only the first supplies the name and ID.
                            ChildRows = ds.Tables("ChildrensTable").Select("FaCSIAEnrolmentID = '" & DR("FaCSIAEnrolmentId").ToString & "'")
                            If ChildRows.Length > 0 Then
                                DR("ChildsName") = ChildRows(0)("Childsname")
                                DR("ChildsID") = ChildRows(0)("ChildsID")
                            End If
                        Next DR
                        ' must have selection active
                        If iChildID > 0 Then
                            ' Delete marks rows that came from the database as Deleted instead of
                            ' removing them, so enumerating the same Rows collection can continue.
                            ' The grid's default view then hides them.
                            For Each DR In ds.Tables("EntitlementsTable").Rows
                                ' OrElse checks for DBNull first, so the <> comparison never sees
                                ' a null. For example, with iChildID 12, a row with ChildsID 12
                                ' stays, while rows with 7 or DBNull are deleted.
                                If IsDBNull(DR("ChildsID")) OrElse DR("ChildsID") <> iChildID Then
                                    DR.Delete()
                                End If
                            Next
                        End If
                        'Feed data to Datagrid
                        DataGridView1.DataSource = ds.Tables("EntitlementsTable")
                    End Using
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Binds the children combo that LoadData reads its child filter from.
    ''' </summary>
    Private Sub LoadChildCombo()
        'Get the list of children from the database
        Dim dt As DataTable = Vars.gblDBConnector.GetDataTable("select Surname + ' ' + FirstName  as ChildsName,ID from Children where Visible = " & Vars.gblDBConnector.GetBool(True) & " order by Surname,FirstName")
        dt.TableName = "Children"

        'Add a blank record.
        Dim dr As DataRow = dt.NewRow
        ' The blank entry inserted at index 0 gives an empty selection with a DBNull ID, which
        ' LoadData reads as "all children". AcceptChanges marks it Unchanged like the fetched
        ' rows.
        dr.Item("ID") = DBNull.Value
        dr.Item("ChildsName") = ""
        dt.Rows.InsertAt(dr, 0)
        dr.AcceptChanges()

        'bind the dt to combo
        cmbChildren.DataSource = dt
        cmbChildren.DisplayMember = "ChildsName"
        ' The display text is the combined name and the value is the child ID, which LoadData
        ' compares with ChildsID.
        cmbChildren.ValueMember = "ID"
    End Sub


    ''' <summary>
    ''' Re-reads the grid using whatever week and child are currently entered.
    ''' </summary>
    Private Sub butRefresh_Click(sender As Object, e As EventArgs) Handles butRefresh.Click
        LoadData()
    End Sub


    ''' <summary>
    ''' Pulls entitlement adjustments for each configured service approval ID and upserts them into
    ''' EntitlementAdjustments.
    ''' </summary>
    Private Sub btnQuery_Click(sender As Object, e As EventArgs) Handles btnQuery.Click

        ' Create a a web service query object

        Dim fsc As New CCMSCPOFRInterface.FaCSIAEntlAdjustCPOFR
        Dim fscIn As New CCMSCPOFRInterface.QueryEntlAdjust_Input
        Dim fscOut As New CCMSCPOFRInterface.QueryEntlAdjust_Output
        fsc.Url = gblFaCSIA_URL
        ' The WSE 3.0 username token is built from the centre's CCMS login, with the password
        ' option set to SendPlainText.
        Dim oToken As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)
        fsc.SetClientCredential(Of Microsoft.Web.Services3.Security.Tokens.UsernameToken)(oToken)
        Dim oPolicy As New Microsoft.Web.Services3.Design.Policy

        'Assign our username token to the password
        Dim oAssertion As New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion
        'Apply our policies to the web service request
        oPolicy.Assertions.Add(oAssertion)
        ' The UsernameOverTransportAssertion policy is what attaches the token above to each
        ' request made through fsc.
        fsc.SetPolicy(oPolicy)

        ' Populate the required fields
        fscIn.TransactionId = System.Guid.NewGuid.ToString
        ' TransactionId is set once before the loop, so every query made in one click carries the
        ' same value.
        fscIn.SourceSystemCode = gblSourceSystemCode

        ' Must call with each ID and reconcile the result with the clas data
        For ID As Integer = 1 To 9
            ' Each pass loads one of the nine service-type approval IDs from clsCentreDetails into
            ' the same input object.
            Select Case ID
                Case 1
                    fscIn.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDASC
                Case 2
                    fscIn.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDBSC
                Case 3
                    fscIn.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDFDC
                Case 4
                    fscIn.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDIHC
                Case 5
                    fscIn.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDLDC
                Case 6
                    fscIn.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDOCC
                Case 7
                    fscIn.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDPS
                Case 8
                    fscIn.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDVAC
                Case 9
                    fscIn.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDNAN
            End Select
            ' In VB, a Nothing string compares equal to "", so both unset and empty approval IDs
            ' skip the call.
            If fscIn.CCBApprovalId > "" Then
                Try
                    ' Run query
                    fscOut = fsc.QueryEntlAdjust(fscIn)

                    ' If no list is returned, nothing is written for this approval ID.
                    If Not IsNothing(fscOut.ListOfCPOFRs_Query) Then
                        '***
                        ' fill returned class with data - same as with data reader but may return fewer items
                        ' and or require assessment of returned class
                        ' as with data reader there may be issues if nothing is returned at all or any assignment attempt fails
                        ' A first response may not be to worrt too much about content of senders status messages but to note the result as
                        ' success of failure and then add these to the error reporting. Textual interpretatio will vary greatly and likely
                        ' not be processed by a data sytem, however it may need to be viewed by an operator.
                        '***
                        Using conn As New OleDbConnection(gblConnectionString)

                            Using ds As New DataSet()
                                ' The whole table is reloaded for each approval ID, so rows saved
                                ' by earlier passes are found by the lookup. The command builder
                                ' derives INSERT and UPDATE commands from this SELECT, and the
                                ' UPDATE needs a primary key on the table.
                                Using da As New OleDbDataAdapter("Select * From EntitlementAdjustments", conn)
                                    Using builder As New OleDbCommandBuilder(da)
                                        da.Fill(ds, "EntitlementsTable")
                                        ' Each returned CPOFR either updates the first local row
                                        ' with the same EntitlementAdjustmentId or becomes a new
                                        ' row.
                                        For Each oCPOFR As CCMSCPOFRInterface.CPOFR In fscOut.ListOfCPOFRs_Query

                                            ' Find all records by look-up in the find method, should be all records in this Respond message
                                            ' find will return nothing if not found and this indicates a new record has to be created
                                            Dim rows As DataRow() = ds.Tables("EntitlementsTable").Select("EntitlementAdjustmentId = '" & oCPOFR.EntitlementAdjustmentId & "'")
                                            'If the entitlement adjustments are found. Update them
                                            If rows.Length > 0 Then
                                                ' Assign returned values from CCMS to recordset fields
                                                '***
                                                ' from FaCSIAEntlAdjustCPOFR.wsdl D
                                                ' Feesheet not part of header, it contains multiple children children
                                                '***
                                                rows(0).Item("EntitlementAdjustmentID") = oCPOFR.EntitlementAdjustmentId.ToString
                                                ' The TransactionID stored comes from the response,
                                                ' not from the request.
                                                rows(0).Item("TransactionID") = fscOut.TransactionId
                                                rows(0).Item("CCBApprovalID") = oCPOFR.CCBApprovalId.ToString
                                                rows(0).Item("FaCSIAEnrolmentId") = oCPOFR.FaCSIAEnrolmentId.ToString
                                                rows(0).Item("FaCSIAAttendanceId") = oCPOFR.FaCSIAAttendanceId.ToString
                                                rows(0).Item("ServiceProviderCPOFRReference") = oCPOFR.ServiceProviderCPOFRReference.ToString
                                                rows(0).Item("WeekEnding") = oCPOFR.WeekEnding.ToString
                                                rows(0).Item("ReasonForAdjustment") = oCPOFR.ReasonForAdjustment.ToString
                                                rows(0).Item("AdjustmentIncurredDate") = oCPOFR.AdjustmentIncurredDate.ToString
                                                ' AmountNotPassedOn is stored as returned, while the
                                                ' other fields are converted with ToString.
                                                rows(0).Item("AmountNotPassedOn") = oCPOFR.AmountNotPassedOn
                                                rows(0).Item("CCBAdjustmentAmount") = oCPOFR.CCBAdjustmentAmount.ToString
                                                rows(0).Item("CCRAdjustmentAmount") = oCPOFR.CCRAdjustmentAmount.ToString
                                                rows(0).Item("CPOFRStatus") = oCPOFR.CPOFRStatus.ToString
                                                rows(0).Item("CPOFRCLKInterfaceStatus") = oCPOFR.CPOFRCLKInterfaceStatus.ToString
                                                rows(0).Item("CPOFRCCBAdjustmentPaymentStatus") = oCPOFR.CPOFRCCBAdjustmentPaymentStatus.ToString
                                                rows(0).Item("CPOFRCCRAdjustmentPaymentStatus") = oCPOFR.CPOFRCCRAdjustmentPaymentStatus.ToString
                                                rows(0).Item("CreateAuthorisedPersonFirstName") = oCPOFR.CreateAuthorisedPersonFirstName.ToString
                                                rows(0).Item("CreateAuthorisedPersonLastName") = oCPOFR.CreateAuthorisedPersonLastName.ToString
                                                rows(0).Item("CreateAuthorisedID") = oCPOFR.CreateAuthorisedPersonId.ToString
                                                rows(0).Item("CancelAuthorisedPersonFirstName") = oCPOFR.CancelAuthorisedPersonFirstName.ToString
                                                rows(0).Item("CancelAuthorisedPersonLastName") = oCPOFR.CancelAuthorisedPersonLastName.ToString
                                                rows(0).Item("CancelAuthorisedID") = oCPOFR.CancelAuthorisedPersonId.ToString
                                                Try
                                                    ' An updated row is saved straight away. A failure
                                                    ' is shown and processing carries on with the next
                                                    ' CPOFR.
                                                    da.Update(ds.Tables("EntitlementsTable"))
                                                Catch ex As Exception
                                                    MsgBox(ex.ToString)
                                                End Try


                                                ' After a failed save, this discards the pending
                                                ' edit so the batch Update after the loop does not
                                                ' retry it. After a successful save, the row is
                                                ' already accepted.
                                                ds.Tables("EntitlementsTable").AcceptChanges()
                                                'If the Adjustments are not found. Create new records
                                            Else
                                                ' A new row gets the same field mapping as an update
                                                ' and waits in the table as Added.
                                                Dim NewRow As DataRow = ds.Tables("EntitlementsTable").NewRow
                                                ' Assign returned values from CCMS to recordset fields
                                                '***
                                                ' from FaCSIAEntlAdjustCPOFR.wsdl D
                                                ' Feesheet not part of header, it contains multiple children children
                                                '***
                                                NewRow.Item("EntitlementAdjustmentID") = oCPOFR.EntitlementAdjustmentId.ToString
                                                NewRow.Item("TransactionID") = fscOut.TransactionId
                                                NewRow.Item("CCBApprovalID") = oCPOFR.CCBApprovalId.ToString
                                                NewRow.Item("FaCSIAEnrolmentId") = oCPOFR.FaCSIAEnrolmentId.ToString
                                                NewRow.Item("FaCSIAAttendanceId") = oCPOFR.FaCSIAAttendanceId.ToString
                                                NewRow.Item("ServiceProviderCPOFRReference") = oCPOFR.ServiceProviderCPOFRReference.ToString
                                                NewRow.Item("WeekEnding") = oCPOFR.WeekEnding.ToString
                                                NewRow.Item("ReasonForAdjustment") = oCPOFR.ReasonForAdjustment.ToString
                                                NewRow.Item("AdjustmentIncurredDate") = oCPOFR.AdjustmentIncurredDate.ToString
                                                NewRow.Item("AmountNotPassedOn") = oCPOFR.AmountNotPassedOn
                                                NewRow.Item("CCBAdjustmentAmount") = oCPOFR.CCBAdjustmentAmount.ToString
                                                NewRow.Item("CCRAdjustmentAmount") = oCPOFR.CCRAdjustmentAmount.ToString
                                                NewRow.Item("CPOFRStatus") = oCPOFR.CPOFRStatus.ToString
                                                NewRow.Item("CPOFRCLKInterfaceStatus") = oCPOFR.CPOFRCLKInterfaceStatus.ToString
                                                NewRow.Item("CPOFRCCBAdjustmentPaymentStatus") = oCPOFR.CPOFRCCBAdjustmentPaymentStatus.ToString
                                                NewRow.Item("CPOFRCCRAdjustmentPaymentStatus") = oCPOFR.CPOFRCCRAdjustmentPaymentStatus.ToString
                                                NewRow.Item("CreateAuthorisedPersonFirstName") = oCPOFR.CreateAuthorisedPersonFirstName.ToString
                                                NewRow.Item("CreateAuthorisedPersonLastName") = oCPOFR.CreateAuthorisedPersonLastName.ToString
                                                NewRow.Item("CreateAuthorisedID") = oCPOFR.CreateAuthorisedPersonId.ToString
                                                NewRow.Item("CancelAuthorisedPersonFirstName") = oCPOFR.CancelAuthorisedPersonFirstName.ToString
                                                NewRow.Item("CancelAuthorisedPersonLastName") = oCPOFR.CancelAuthorisedPersonLastName.ToString
                                                NewRow.Item("CancelAuthorisedID") = oCPOFR.CancelAuthorisedPersonId.ToString
                                                ' Added rows build up here and are inserted together
                                                ' by the Update after the loop.
                                                ds.Tables("EntitlementsTable").Rows.Add(NewRow)
                                            End If

                                        Next
                                        ' This writes every new row gathered for the current
                                        ' approval ID in one call.
                                        da.Update(ds.Tables("EntitlementsTable"))
                                    End Using
                                End Using
                            End Using
                        End Using
                    End If
                Catch ex As Exception
                    ' A service or database failure for one approval ID is shown under this
                    ' caption, and the loop then moves on to the next ID.
                    MsgBox(ex.ToString, , "CCMS System Returned This Error")
                End Try
            End If
        Next
        ' The grid is refreshed with the current week and child filters so the merged rows show.
        LoadData()
    End Sub

    ''' <summary>
    ''' Sends a create request that fills in only TransactionId, SourceSystemCode and the authorised
    ''' person's first name.
    ''' </summary>
    Private Sub butCreate_Click(sender As Object, e As EventArgs)
        Dim fsc As New CCMSCPOFRInterface.FaCSIAEntlAdjustCPOFR
        Dim fscIn As New CCMSCPOFRInterface.CreateEntlAdjust_Input
        Dim fscOut As New CCMSCPOFRInterface.CreateEntlAdjust_Output
        Dim oPolicy As New Microsoft.Web.Services3.Design.Policy

        'Assign our username token to the password
        Dim oAssertion As New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion
        Dim oToken As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)

        'Apply our policies to the web service request
        oPolicy.Assertions.Add(oAssertion)
        fsc.Url = gblFaCSIA_URL
        fsc.SetClientCredential(Of Microsoft.Web.Services3.Security.Tokens.UsernameToken)(oToken)
        fsc.SetPolicy(oPolicy)


        fscIn.TransactionId = System.Guid.NewGuid.ToString
        fscIn.SourceSystemCode = gblSourceSystemCode
        fscIn.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName

        Try
            fscOut = fsc.CreateEntlAdjust(fscIn)
        Catch ex As Exception
            Dim strError As String
            strError = ex.ToString
            ' A failed call is reported only by a message box.
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Sends one cancellation request per selected grid row, identified by that row's approval,
    ''' attendance and adjustment IDs.
    ''' </summary>
    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Dim fsc As New CCMSCPOFRInterface.FaCSIAEntlAdjustCPOFR
        Dim fscIn As New CCMSCPOFRInterface.CancelEntlAdjust_Input
        Dim fscOut As New CCMSCPOFRInterface.CancelEntlAdjust_Output
        Dim oPolicy As New Microsoft.Web.Services3.Design.Policy

        'Assign our username token to the password
        Dim oAssertion As New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion
        Dim oToken As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)

        'Apply our policies to the web service request
        oPolicy.Assertions.Add(oAssertion)
        fsc.Url = gblFaCSIA_URL
        fsc.SetClientCredential(Of Microsoft.Web.Services3.Security.Tokens.UsernameToken)(oToken)
        fsc.SetPolicy(oPolicy)

        fscIn.TransactionId = System.Guid.NewGuid.ToString
        fscIn.SourceSystemCode = gblSourceSystemCode
        Dim CPOFRCancel As New CCMSCPOFRInterface.CPOFRCancellation

        ' The selection check happens after the proxy is set up. With no selected rows, a message
        ' is shown and nothing is sent.
        If DataGridView1.SelectedRows.Count = 0 Then
            MsgBox("    No records Selected...    ", MsgBoxStyle.Information, "Please select a record(s) to send")
            Exit Sub
        End If
        Dim ResultString As String
        ' The same CPOFRCancel and fscIn objects are reused, with every field overwritten on each
        ' pass, so one row's values never carry over to the next request.
        For Each DRow As DataGridViewRow In DataGridView1.SelectedRows
            ResultString = ""
            ' This runs for each row with that row's CCBApprovalId, before the authorised person
            ' fields are read from clsCentreDetails. ResultString is reset to "" beforehand.
            SetAuthorisedPersonDetails(DRow.Cells("CCBApprovalId").Value, ResultString)
            CPOFRCancel.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName.ToString
            CPOFRCancel.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
            CPOFRCancel.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID
            ' The grid must have columns named CCBApprovalId, FaCSIAAttendanceId and
            ' EntitlementAdjustmentID, or these cell lookups fail.
            CPOFRCancel.CCBApprovalId = DRow.Cells("CCBApprovalId").Value
            CPOFRCancel.FaCSIAAttendanceId = DRow.Cells("FaCSIAAttendanceId").Value
            CPOFRCancel.FaCSIAEntitlementAdjustmentId = DRow.Cells("EntitlementAdjustmentID").Value
            fscIn.CPOFRCancellation = CPOFRCancel
            'The request is called via the web service proxy
            Try
                fscOut = fsc.CancelEntlAdjust(fscIn)
                ' Each row's ReturnMessage is shown separately. An exception on one row is shown,
                ' and the loop continues with the next selected row.
                MsgBox(fscOut.ReturnMessage)
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Changing the child does not reload the grid. The new filter takes effect on the next Refresh
    ''' or Query.
    ''' </summary>
    Private Sub cmbChildren_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChildren.SelectedIndexChanged

    End Sub
End Class
