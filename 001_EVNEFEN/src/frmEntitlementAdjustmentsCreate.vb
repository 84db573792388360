''' <summary>
''' Lets staff load one week's attendance records into a grid and send an entitlement adjustment for
''' the selected row to CCMS. A year-week entry fills the week-ending date, and Get Records uses
''' that date to query attendances joined to enrolments and children. On load, the centre type
''' decides whether a type-of-care combo is offered or the care type is fixed. Upload picks the
''' approval ID for the centre type (for OSHC, from the combo), checks the authorised person and
''' amount, then calls the service with values read from the grid's current row, so records must be
''' loaded and a row selected first.
''' </summary>
Public Class frmEntitlementAdjustmentsCreate


    Private Sub cmdGetRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGetRecords.Click

        Dim strSql2 As String
        Dim strWhere As String

        Me.lblCurrentlyProcessing.Visible = True
        ' DoEvents lets the label repaint before the query blocks the form.
        Application.DoEvents()

        ' A date shorter than eight characters counts as missing. The message and early exit leave
        ' the grid unchanged and hide the label again.
        If Me.txtWeekEndingDate.Text.Length > 7 Then
            strWhere = " WHERE  CCMSAttendance.WeekEnding  = " & SqlDate(DateCheck(Me.txtWeekEndingDate.Text)) & "  And Visible = " & Vars.gblDBConnector.GetBool(True)
        Else
            strWhere = ""
            MsgBox("Please Select a Valid Week No:", MsgBoxStyle.OkOnly, "Really!!!")
            Me.lblCurrentlyProcessing.Visible = False
            Exit Sub
        End If

        strSql2 = " SELECT CCMSAttendance.*,  [Surname]+'  '+[FirstName] AS Child  FROM (CCMSAttendance " & _
                  " INNER JOIN CCMSEnrolments ON CCMSAttendance.FaCSIAEnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) " & _
                  " INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID" & _
                  strWhere & _
                  " ORDER BY [Surname]+'   '+[FirstName] "

        ' With AutoGenerateColumns off, only the designer's grid columns show, and upload finds
        ' its cells by those column names.
        Using dbConnection As OleDb.OleDbConnection = New OleDb.OleDbConnection(gblConnectionString)
            Using dataSetAttendance As DataSet = New DataSet
                Using dataAdapterAttendance As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(strSql2, dbConnection)
                    Using objCommandBuilder As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(dataAdapterAttendance)
                        dataAdapterAttendance.Fill(dataSetAttendance, "Attendances")
                        Me.dgvAttendances.AutoGenerateColumns = False
                        Me.dgvAttendances.DataSource = dataSetAttendance.Tables("Attendances")
                    End Using
                End Using
            End Using
        End Using

        Me.lblCurrentlyProcessing.Visible = False
    End Sub
    Private Sub txtYearWeek_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYearWeek.TextChanged

        ' This runs on every keystroke, so each text that fails validation clears the week-ending
        ' date; the message shows only when the text changes while the box is not being typed in.
        If clsYearWeekDates.ValidateYearWeek(Me.txtYearWeek.Text) = False Then
            If Me.txtYearWeek.Focused = False Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            End If
            Me.txtWeekEndingDate.Clear()
            Exit Sub
        End If
        ' Adds six days to the Monday of the chosen week, so a valid week gives that week's Sunday
        ' as the week-ending date.
        Me.txtWeekEndingDate.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(Me.txtYearWeek.Text)))

    End Sub
    ''' <summary>
    ''' Set by LoadCombos only for centres with one care type. OSHC and PreSchool leave both empty.
    ''' </summary>
    Private SelectedTypeOfCare As String
    Private CCBApprovalID As String

    ''' <summary>
    ''' Each single-type centre hides the combo and fixes its care type and approval ID. OSHC
    ''' instead fills the combo so the user picks BSC, ASC or VAC at upload. PreSchool changes
    ''' nothing.
    ''' </summary>
    Private Sub LoadCombos()
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                Me.cbTypeOfCare.Visible = False
                Me.lblTypeOfCare.Visible = False
                SelectedTypeOfCare = "LDC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
                Exit Sub
            Case TypeOfCentre.Occasional
                Me.cbTypeOfCare.Visible = False
                Me.lblTypeOfCare.Visible = False
                SelectedTypeOfCare = "OCC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
                Exit Sub
            Case TypeOfCentre.FamilyDayCare
                Me.cbTypeOfCare.Visible = False
                Me.lblTypeOfCare.Visible = False
                SelectedTypeOfCare = "FDC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
                Exit Sub
            Case TypeOfCentre.OSHC
                With cbTypeOfCare
                    ' Clearing the selection before the items stops an old choice surviving a
                    ' reload.
                    .SelectedIndex = -1
                    .Items.Clear()
                    .DropDownWidth = 100
                    ' Two columns, 40 and 60 pixels wide, show each code beside its approval ID.
                    .ColumnNum = 2
                    .ColumnWidth = "40;60"
                    .Items.Add(New MTGCComboBoxItem("BSC", clsCentreDetails.ServiceCCBApprovalIDBSC, "", ""))
                    .Items.Add(New MTGCComboBoxItem("ASC", clsCentreDetails.ServiceCCBApprovalIDASC, "", ""))
                    .Items.Add(New MTGCComboBoxItem("VAC", clsCentreDetails.ServiceCCBApprovalIDVAC, "", ""))
                End With
                Exit Sub
            Case TypeOfCentre.Nanny
                Me.cbTypeOfCare.Visible = False
                Me.lblTypeOfCare.Visible = False
                SelectedTypeOfCare = "NANNY"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDNAN
                Exit Sub
            Case TypeOfCentre.PreSchool
        End Select
    End Sub

    Private Sub frmEntitlementAdjustmentsCreate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        LoadCombos()

        ' Upload is offered only while CCMS is not deactivated for the centre.
        Me.butUpLoad.Visible = (clsCentreDetails.DeactivateCCMS = False)


    End Sub

    Private Sub butUpLoad_Click(sender As Object, e As EventArgs) Handles butUpLoad.Click

        Dim strMsg As String = ""

        ' The approval ID sent with the adjustment comes from the centre type. A type not listed
        ' here leaves it empty.
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.FamilyDayCare
                strMsg = clsCentreDetails.ServiceCCBApprovalIDFDC
            Case TypeOfCentre.LongDayCare
                strMsg = clsCentreDetails.ServiceCCBApprovalIDLDC
            Case TypeOfCentre.Occasional
                strMsg = clsCentreDetails.ServiceCCBApprovalIDOCC
            Case TypeOfCentre.OSHC
                ' If no care type is picked, the upload stops and asks for one.
                Select Case cbTypeOfCare.Text
                    Case "BSC"
                        strMsg = clsCentreDetails.ServiceCCBApprovalIDBSC
                    Case "ASC"
                        strMsg = clsCentreDetails.ServiceCCBApprovalIDASC
                    Case "VAC"
                        strMsg = clsCentreDetails.ServiceCCBApprovalIDVAC
                    Case Else
                        MsgBox("Please Select a Type of Care", MsgBoxStyle.OkOnly, "Type of Care")
                        Exit Sub
                End Select
            Case TypeOfCentre.PreSchool
                strMsg = clsCentreDetails.ServiceCCBApprovalIDPS
            Case TypeOfCentre.Nanny
                strMsg = clsCentreDetails.ServiceCCBApprovalIDNAN

        End Select

        Dim CCMSAutorisedMsg As String = ""

        SetAuthorisedPersonDetails(strMsg, CCMSAutorisedMsg)

        ' we have the correct details for the Authorised Person
        If String.Compare(CCMSAutorisedMsg, "") > 0 Then
            ' Any non-empty message sorts after the empty string, so any text in it stops the
            ' upload.
            MsgBox(CCMSAutorisedMsg, MsgBoxStyle.OkOnly, "Not CCMS Authorised")
            Exit Sub
        End If

        ' Check that the amount we are passing back to CCMS is greater than nothing
        Dim decEntitlementAdjustment As Decimal = 0
        ' DecCheck turns the cell value into a decimal, so zero and negative amounts are refused
        ' here.
        If DecCheck(dgvAttendances.CurrentRow.Cells("AmountPassed").Value) <= 0 Then
            MsgBox("The Amount you are giving back to the Government " & vbCrLf & _
                    " needs to be greater than zero (of course) ", MsgBoxStyle.OkOnly, "Really !!!")
            Exit Sub
        End If

        ' The amount sent comes from AmountPassed on the current row, the same cell the check
        ' above reads.
        decEntitlementAdjustment = DecCheck(dgvAttendances.CurrentRow.Cells("AmountPassed").Value)


        ' Builds the service proxy, sets the endpoint and attaches a username token from the
        ' centre's CCMS login. The credential and policy must be set before CreateEntlAdjust is
        ' called.
        Dim cpofrInterface As New CCMSCPOFRInterface.FaCSIAEntlAdjustCPOFR
        Dim inputParams As New CCMSCPOFRInterface.CreateEntlAdjust_Input
        Dim outputParams As New CCMSCPOFRInterface.CreateEntlAdjust_Output

        cpofrInterface.Url = gblFaCSIA_URL
        Dim token1 As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, _
                                  Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)

        cpofrInterface.SetClientCredential(token1)

        Dim transportUn As New Microsoft.Web.Services3.Design.Policy

        ' The policy sends the username token over the transport rather than signing the message.
        Dim transportAssertion As New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion

        transportUn.Assertions.Add(transportAssertion)
        cpofrInterface.SetPolicy(transportUn)

        ' A new GUID on each click gives every attempt its own transaction ID, even when the same
        ' row is sent again.
        inputParams.TransactionId = System.Guid.NewGuid.ToString()
        inputParams.SourceSystemCode = gblSourceSystemCode
        inputParams.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        inputParams.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID
        inputParams.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName


        Dim objEditedData As New CCMSCPOFRInterface.NewCPOFR
        objEditedData.CCBApprovalId = strMsg
        ' The grid's AmountPassed value is sent as AmountNotPassedOn.
        objEditedData.AmountNotPassedOn = decEntitlementAdjustment
        objEditedData.FaCSIAAttendanceId = CStr(dgvAttendances.CurrentRow.Cells("FaCSIAAttendanceID").Value)
        objEditedData.FaCSIAEnrolmentId = CStr(dgvAttendances.CurrentRow.Cells("FaCSIAEnrolmentID").Value)
        ' Every adjustment from this form carries this fixed reason text and a fresh reference
        ' from GetUniqueID.
        objEditedData.ReasonForAdjustment = "Notified by Service Provider"
        objEditedData.SPCPOFRReference = GetUniqueID()

        inputParams.NewCPOFR = objEditedData

        Try

            ' The service reply is not read, so success is judged only by the call not throwing.
            ' Any exception shows its message and nothing is sent again.
            cpofrInterface.CreateEntlAdjust(inputParams)


            MsgBox("How Easy Was That", MsgBoxStyle.OkOnly, "Upload Successful")

        Catch ex As Exception

            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Failed to Commuicate to CCMS")
        End Try

    End Sub
End Class
