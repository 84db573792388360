Imports KindyManager.Services
Imports VALLANOR.CCS.Client
Imports EVNEFEN.modPublicVars
Imports Janus.Windows.GridEX
Imports System.Data.OleDb
Imports Microsoft.Web.Services3.Security.Tokens
Imports Microsoft.Web.Services3.Design

Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

#Region " Frams Access KM Screens "

    ''' <summary>
    ''' Shows a selected login and its approval personnel record on the users form, validates and
    ''' saves the login, and sends personnel changes to the approval web service. Selecting a grid
    ''' row runs RefreshScreen_KMOptions first, which fills the login fields and stores the row in
    ''' the shared field dr. RefreshScreen_CCMSDetails then runs, querying Approvals_Users with dr's
    ''' names and SelectedCCBApprovalID and keeping the match in dr2, so the order matters because
    ''' the second method reads dr. butTypeOfCare1_Click picks SelectedCCBApprovalID from the centre
    ''' type before the same refresh. SaveRecord writes the edited login back into dr and pushes ds
    ''' through a data adapter. butUpdateCCMS_Click builds an UpdatePersonnel request from the
    ''' screen and, on an OK reply, calls SaveCCMSDetails.
    ''' </summary>
    Private Sub dgvUsers_SelectionChanged(sender As Object, e As EventArgs)
        ' Nothing happens while frmUsersFormOpeningForFirstTime is True, so selection changes
        ' raised before that flag is cleared do not refresh the screen.
        If frmUsersFormOpeningForFirstTime = False Then
            Dim dr_Selected1 As DataRow = Nothing

            If dgvUsers.SelectedRows.Count > 0 Then
                ' Only the first selected row is used. The grid is data-bound, so its bound item
                ' is a DataRowView, and .Row gives the underlying DataRow that later edits write
                ' into.
                dr_Selected1 = CType(dgvUsers.SelectedRows(0).DataBoundItem(), DataRowView).Row
            End If

            If dr_Selected1 IsNot Nothing Then
                ' This call must come first because it stores the row in dr, and
                ' RefreshScreen_CCMSDetails builds its query from dr's Surname and Firstname.
                RefreshScreen_KMOptions(dr_Selected1)
                RefreshScreen_CCMSDetails()

            Else
                MsgBox("No Record Selected")
            End If

        End If

    End Sub

    Private Sub RefreshScreen_KMOptions(ByVal dr_Selected As DataRow)

        ' The approval tab is cleared before the new user is shown, so values from the previously
        ' selected user do not remain in controls that are not refilled.
        RefreshScreen_Clear()
        txtFirstname_KM.Text = dr_Selected("Firstname").ToString
        txtLastName_KM.Text = dr_Selected("Surname").ToString
        txtLoginName.Text = dr_Selected("Login").ToString
        txtLoginPassword.Text = dr_Selected("Password1").ToString

        ' A DBNull Supervisor value shows as unchecked. Otherwise the stored value is converted to
        ' a Boolean and decides the box.
        If Not dr_Selected.IsNull("Supervisor") Then
            If dr_Selected.Item("Supervisor") Then chkSupervisor.Checked = True Else chkSupervisor.Checked = False
        Else
            chkSupervisor.Checked = False
        End If

        ' dr is the shared current-user row. SaveRecord writes into it, and
        ' RefreshScreen_CCMSDetails and butUpdateCCMS_Click read its Surname, Firstname and ID.
        dr = dr_Selected

    End Sub

    ''' <summary>
    ''' Loads the current user's personnel record for SelectedCCBApprovalID into dr2 and fills the
    ''' approval tab from it. When no record matches, a blank detached row stands in, so every field
    ''' comes out empty.
    ''' </summary>
    Private Sub RefreshScreen_CCMSDetails()

        txtCCBApprovalID.Text = SelectedCCBApprovalID

        'Build DataTable for the current KMID in CCMS_Details
        'Build a single Row DataRow for the current KMID in CCMS_Details

        'Items are Selected within the CCMSDetails Table, based on the current user
        'and the current user's CCBApprovalID selected and the current then populated into screen controls
        'No database updates will happen on this screen

        If ds.Tables("CCMSUsers") IsNot Nothing Then ds.Tables.Remove("CCMSUsers")

        Dim strSQL As String = ""
        Dim dt_CCMS_Users As New DataTable
        If dt_CCMS_Users.Rows.Count = 0 Then
            ' Single quotes in the approval ID and names are doubled, so a name such as O'Brien
            ' stays inside its SQL string literal. Ordering by EndDate decides which of several
            ' matching rows the loop below reaches first.
            strSQL = "Select * from Approvals_Users " &
                        "where CCBApprovalID = '" & Replace(SelectedCCBApprovalID, "'", "''") & "'" &
                        " and Lastname = '" & Replace(dr.Item("Surname").ToString, "'", "''") & "'" &
                        " and Firstname = '" & Replace(dr.Item("Firstname").ToString, "'", "''") & "'" &
                        " Order by EndDate "
        End If

        Vars.gblDBConnector.FillDataTable(dt_CCMS_Users, strSQL)

        dr2 = Nothing
        If dt_CCMS_Users.Rows.Count > 0 Then
            ' The loop keeps the first row, in EndDate order, whose Lastname equals dr's Surname
            ' by StrComp, and stops there.
            For Each dr_row As DataRow In dt_CCMS_Users.Rows
                If StrComp(dr_row("Lastname").ToString, dr("Surname").ToString) = 0 Then
                    dr2 = dr_row
                    Exit For
                End If
            Next
        End If

        ' With no match, NewRow gives a detached row with every column DBNull. The ToString reads
        ' below then yield empty text, and the IsNull checks leave the boxes unchecked. This row
        ' is never added to the table.
        If IsNothing(dr2) Then
            dr2 = dt_CCMS_Users.NewRow
        Else
            End If

        ' Any older table of the same name is removed from ds at the start of this method. That
        ' removal is what lets Tables.Add succeed on every refresh, because a DataSet rejects a
        ' second table with the same name.
        dt_CCMS_Users.TableName = "CCMSUsers"
        ds.Tables.Add(dt_CCMS_Users)

        ' Names on the approval tab come from the login fields, not from dr2, so they always show
        ' the selected user's names even when no approval record exists.
        txtFirstname.Text = txtFirstname_KM.Text
        txtLastname.Text = txtLastName_KM.Text
        cmbTitle.Text = dr2("Title").ToString
        txtPhoneNumber.Text = dr2("PhoneNumber").ToString
        txtEmail.Text = dr2("EmailAddress").ToString
        txtNQAId.Text = dr2("NQAId").ToString
        cmbQualification.Text = dr2("Qualification1").ToString
        cmbQualification2.Text = dr2("Qualification2").ToString
        cmbQualification3.Text = dr2("Qualification3").ToString
        txtOtherQualification.Text = dr2("QualificationOther").ToString
        cmbPositionType.Text = dr2("PositionType").ToString
        txtPositionTitle.Text = dr2("PositionTitle").ToString
        cmbRole.Text = dr2("RoleOfContact").ToString

        ' The label reads Current or Not Current according to BoolCheck's reading of IsCurrent.
        lblISCurrent.Text = IIf(BoolCheck(dr2("IsCurrent")), "Current", "Not Current")
        ' A date that DateCheck does not place after the cut-off counts as missing: the picker
        ' falls back to today and the text box is left blank. The text box, not the picker,
        ' therefore records whether a date exists, and butUpdateCCMS_Click tests the text.
        If DateCheck(dr2("DateOfEffect")) > CDate("1/1/1900") Then
            txtDOE.Text = dr2("DateOfEffect")
            dtpDateOfEffect.Value = dr2("DateOfEffect")
        Else
            dtpDateOfEffect.Value = Date.Today
            ' The text is cleared after the picker is set, so the box ends up empty even if a
            ' ValueChanged handler writes the picker's date into it.
            txtDOE.Text = ""
        End If

        If DateCheck(dr2("StartDate")) > CDate("1/1/1900") Then
            txtStartDate.Text = dr2("StartDate")
            dtpStartDate.Value = dr2("StartDate")
        Else
            dtpStartDate.Value = Date.Today
            txtStartDate.Text = ""
        End If

        If DateCheck(dr2("EndDate")) > CDate("1/1/1900") Then
            txtEndDate.Text = dr2("EndDate")
            dtpEndDate.Value = dr2("EndDate")
        Else
            dtpEndDate.Value = Date.Today
            txtEndDate.Text = ""
        End If

        If DateCheck(dr2("DateOfBirth")) > CDate("1/1/1900") Then
            txtDOB.Text = dr2("DateOfBirth")
            dtpDateOfBirth.Value = dr2("DateOfBirth")
        Else
            dtpDateOfBirth.Value = Date.Today
            txtDOB.Text = ""
        End If

        ' The same DBNull-as-unchecked rule used for Supervisor applies to the three personnel
        ' flags below.
        If Not dr2.IsNull("IsContact") Then
            If dr2.Item("IsContact") = True Then chkIsContact.Checked = True Else chkIsContact.Checked = False
        Else
            chkIsContact.Checked = False
        End If


        If Not dr2.IsNull("IsKeyPersonnel") Then
            If dr2.Item("IsKeyPersonnel") = True Then chkKeyPerson.Checked = True Else chkKeyPerson.Checked = False
        Else
            chkKeyPerson.Checked = False
        End If


        If Not dr2.IsNull("IsAuthorisedPerson") Then
            If dr2.Item("IsAuthorisedPerson") = True Then chkAuthorisedPerson.Checked = True Else chkAuthorisedPerson.Checked = False
        Else
            chkAuthorisedPerson.Checked = False
        End If

        ' Both personnel IDs are shown as stored. butUpdateCCMS_Click reuses SPPersonnelId only
        ' when it is at least five characters long.
        txtCCMSPersonnelId.Text = dr2("CCMSPersonnelId").ToString
        txtSPPersonnelId.Text = dr2("SPPersonnelId").ToString
        cmbRelationship.Text = dr2("Relationship").ToString
        txtAddr1.Text = dr2("AddressLine1").ToString
        txtAddr2.Text = dr2("AddressLine2").ToString
        txtOtherQualification.Text = dr2("QualificationOther").ToString
        txtPC.Text = dr2("PostCode").ToString
        txtSuburb.Text = dr2("Suburb").ToString
        cmbState.Text = dr2("State").ToString
        txtCarerCRN.Text = dr2("CarerCRN").ToString
        txtAuthorisationStatus.Text = dr2("AuthorisationStatus").ToString


    End Sub

    ''' <summary>
    ''' Only direct children of tabCCMSDetails are visited, so the type checks never reach controls
    ''' inside a group box. The carer address boxes are therefore cleared by name when their group
    ''' box comes up in the loop.
    ''' </summary>
    Private Sub RefreshScreen_Clear()
        For Each cntl As Control In tabCCMSDetails.Controls
            If TypeOf cntl Is TextBox Then
                cntl.Text = ""
            Else : End If
            If TypeOf cntl Is ComboBox Then
                ' SelectedIndex -1 removes any selection instead of choosing an item.
                CType(cntl, ComboBox).SelectedIndex = -1
            Else : End If
            If cntl.Name = "tabCCMSDetails" Then MsgBox("tabCCMSDetails")
            If cntl.Name = "gpbCarerAddress" Then
                txtAddr1.Clear()
                txtAddr2.Clear()
                txtSuburb.Clear()
                txtPC.Clear()
                txtCarerCRN.Clear()
            End If

        Next

    End Sub

    ''' <summary>
    ''' Choosing Carer shows the carer address group and hides the required-field asterisks for
    ''' position type, role and phone. Any other value reverses both.
    ''' </summary>
    Private Sub cmbRelationship_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRelationship.SelectedIndexChanged
        gpbCarerAddress.Visible = cmbRelationship.Text = "Carer"
        lblPositionTypeAsterisk.Visible = cmbRelationship.Text <> "Carer"
        lblRoleAsterisk.Visible = cmbRelationship.Text <> "Carer"
        lblPhoneAsterisk.Visible = cmbRelationship.Text <> "Carer"

        ' The block group is only ever shown here, never hidden, so it stays visible once any
        ' relationship has been chosen.
        If cmbRelationship.Text.Length > 0 Then
            grpTheBlock.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The picker's date goes into the text box in the culture's short format and is then rewritten
    ''' as dd/MM/yyyy, the exact pattern ValidateUserEntry requires. The IsDate guard skips the
    ''' rewrite if the short form cannot be read back.
    ''' </summary>
    Private Sub dtpDateOfEffect_ValueChanged(sender As Object, e As EventArgs)
        txtDOE.Text = dtpDateOfEffect.Value.ToShortDateString
        If IsDate(txtDOE.Text) Then
            Dim myDate As Date = CDate(txtDOE.Text)
            Dim formattedDate As String = myDate.ToString("dd/MM/yyyy")
            txtDOE.Text = formattedDate
        End If
    End Sub

    ''' <summary>
    ''' The start date uses the same two-step formatting as the date of effect.
    ''' </summary>
    Private Sub dtpStartDate_ValueChanged(sender As Object, e As EventArgs)
        txtStartDate.Text = dtpStartDate.Value.ToShortDateString
        If IsDate(txtStartDate.Text) Then
            Dim myDate As Date = CDate(txtStartDate.Text)
            Dim formattedDate As String = myDate.ToString("dd/MM/yyyy")
            txtStartDate.Text = formattedDate
        End If
    End Sub

    ''' <summary>
    ''' The date of birth uses the same two-step formatting.
    ''' </summary>
    Private Sub dtpDateOfBirth_ValueChanged(sender As Object, e As EventArgs)
        txtDOB.Text = dtpDateOfBirth.Value.ToShortDateString

        If IsDate(txtDOB.Text) Then
            Dim myDate As Date = CDate(txtDOB.Text)
            Dim formattedDate As String = myDate.ToString("dd/MM/yyyy")
            txtDOB.Text = formattedDate
        End If
    End Sub

    ''' <summary>
    ''' The end date uses the same two-step formatting.
    ''' </summary>
    Private Sub dtpEndDate_ValueChanged(sender As Object, e As EventArgs)
        txtEndDate.Text = dtpEndDate.Value.ToShortDateString

        If IsDate(txtEndDate.Text) Then
            Dim myDate As Date = CDate(txtEndDate.Text)
            Dim formattedDate As String = myDate.ToString("dd/MM/yyyy")
            txtEndDate.Text = formattedDate
        End If

    End Sub

    ''' <summary>
    ''' Checks the four login fields in order and stops at the first blank one. Otherwise it copies
    ''' the form into dr, rejects a login and password pair already in use by a new user, and saves
    ''' ds.
    ''' </summary>
    Private Sub SaveRecord(askQuestion As Boolean)

        If Trim(txtFirstname_KM.Text) = "" Then
            MsgBox("First Name not Entered", , "Invalid Entry")
        ElseIf Trim(txtLastName_KM.Text) = "" Then
            MsgBox("Surname Name not Entered", , "Invalid Entry")
        ElseIf Trim(txtLoginName.Text) = "" Then
            MsgBox("Login Name not Entered", , "Invalid Entry")
        ElseIf Trim(txtLoginPassword.Text) = "" Then
            MsgBox("Login Password not Entered", , "Invalid Entry")
        Else
            ' A row with no ID is treated as a new user. Marking it Added makes the adapter insert
            ' it rather than update it, and a row that is already Added is left as it is.
            If dr.IsNull("ID") Then
                If dr.RowState <> DataRowState.Added Then
                    dr.SetAdded()
                End If
            Else

            End If

            ' The four values are stored untrimmed, while the display name built below is trimmed:
            ' last name " Lee " and first name "Sam" give "Lee  Sam", with two spaces.
            dr("Firstname") = txtFirstname_KM.Text
            dr("Surname") = txtLastName_KM.Text
            dr("Login") = txtLoginName.Text
            dr("Password1") = txtLoginPassword.Text

            ' add the user name for ease of displaying
            dr("colUserName") = Trim(txtLastName_KM.Text) + "  " + Trim(txtFirstname_KM.Text)

            If chkSupervisor.Checked Then
                dr("Supervisor") = True
            Else
                dr("Supervisor") = False
            End If

            If chkFamilyDetails.Checked Then
                dr("Families") = True
            Else
                dr("Families") = False

            End If

            If chkChildrenDetails.Checked Then

            Else

            End If

            If chkBookingDetails.Checked Then

            Else

            End If

            If chkDataEntry.Checked Then

            Else

            End If

            If chkSetup.Checked Then

            Else

            End If

            If chkGenerateFees.Checked Then

            Else

            End If

            If chkReports.Checked Then

            Else

            End If

            If chkBonds.Checked Then

            Else

            End If

            If chkTools.Checked Then

            Else

            End If

            'check if this is an add option
            Dim blnIsAdd As Boolean = False

            ' The login names are copied into the approval-tab name boxes, so the
            ' invalid-character checks and any later approval update use the same names.
            txtFirstname.Text = txtFirstname_KM.Text
            txtLastname.Text = txtLastName_KM.Text
            ''Only do the update to the database if all characters entered are valid.
            ''    Invalid characters checked for within these properties
            If CheckForInvalidCharacters(txtFirstname.Text.Trim, "Firstname") _
                AndAlso CheckForInvalidCharacters(txtLastname.Text.Trim, "Surname") Then

                ' An ID that is DBNull or empty text marks an add. Only adds go through the
                ' duplicate-login check.
                If dr.IsNull("ID") OrElse dr("ID").ToString = "" Then
                    blnIsAdd = True
                End If

                If blnIsAdd Then
                    Dim LoginName As String = txtLoginName.Text
                    Dim LoginPassword As String = txtLoginPassword.Text
                    'MUST Be confident that no other record has the same UserName and password combination

                    Dim connection As OleDbConnection = New OleDbConnection(gblConnectionString)
                    ' Login and password are both upper-cased and quote-escaped on both sides, so
                    ' the clash test ignores case: Admin with pass1 matches ADMIN with PASS1.
                    Dim reader = CType(Vars.gblDBConnector.GetDataReader("Select " &
                                                                " *" &
                                                                " From UserDetails" &
                                                                " Where UCase(Login)  =  '" & Replace(UCase(LoginName), "'", "''") & "'" &
                                                                " and UCase(Password1) = '" & Replace(UCase(LoginPassword), "'", "''") & "'",
                                                                 connection), OleDbDataReader)
                    ' The While acts as an If. The first row read shows the message, closes the
                    ' reader and connection, and leaves before anything is saved.
                    While reader.Read
                        MsgBox("Username and Password Already In Use", , "Select a Different Login")
                        reader.Close()
                        connection.Dispose()
                        Exit Sub
                    End While
                    reader.Close()
                    connection.Dispose()
                End If
                Try
                    Dim connection As System.Data.IDbConnection = Vars.gblDBConnector.GetDbConnection
                    ' The adapter is built for the UserDetails query, and Update(ds) sends ds's
                    ' pending changes through it. On failure the message is shown and nothing
                    ' after this runs, including the blank-row insert.
                    Dim da As IDataAdapter = Vars.gblDBConnector.BuildDataAdapter(connection, "Select * From UserDetails", "KM_UserDetails")
                    da.Update(ds)
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub
                End Try

                ' After a successful add, a row with an empty Surname goes to the top of dt, and
                ' its changes are accepted. It is then Unchanged, so the next Update does not
                ' insert it, and its null ID sends a later save of it down the add path above.
                If blnIsAdd Then       ''add blank entry to dt
                    Dim drNew As DataRow
                    drNew = dt.NewRow
                    drNew.Item("Surname") = ""
                    dt.Rows.InsertAt(drNew, 0)
                    drNew.AcceptChanges()

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends the approval-tab details to the approval web service as one UpdatePersonnel entry.
    ''' When the reply is OK, the details are also saved locally through SaveCCMSDetails.
    ''' </summary>
    Private Sub butUpdateCCMS_Click(sender As Object, e As EventArgs) Handles butUpdateCCMS.Click

        lblUnAuthorisedMessage.Visible = False

        Dim CCBApprovalService As New CCBApprovalInterface.FaCSIACCBApprovalInterface

        Dim CCBApprovalInput As New CCBApprovalInterface.UpdatePersonnel_Input
        Dim CCBApprovalOutput As New CCBApprovalInterface.UpdatePersonnel_Output
        Dim token As UsernameToken
        Dim Policy As Policy

        ' The WSE username token carries the centre's login and password as plain text. With
        ' UsernameOverTransportAssertion in the policy, the token's protection depends on the
        ' transport.
        token = New UsernameToken(
             clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword,
             PasswordOption.SendPlainText)
        CCBApprovalService.SetClientCredential(Of Microsoft.Web.Services3.Security.Tokens.UsernameToken)(token)

        Policy = New Policy(New PolicyAssertion() {})
        Policy.Assertions.Add(New UsernameOverTransportAssertion())
        CCBApprovalService.SetPolicy(Policy)
        CCBApprovalService.Url = gblFaCSIA_URL

        ' A fresh GUID on each click gives every request its own transaction ID.
        CCBApprovalInput.TransactionId = Guid.NewGuid.ToString
        CCBApprovalInput.SourceSystemCode = gblSourceSystemCode
        CCBApprovalInput.CCBApprovalId = txtCCBApprovalID.Text

        Dim UpdatePersonnel As New CCBApprovalInterface.UpdateAllPersonnel
        Dim arrayUpdatePersonnel As New ArrayList
        ' The request carries a list, which here always holds just this one entry. It is converted
        ' to a typed array right before the call.
        arrayUpdatePersonnel.Add(UpdatePersonnel)

        ' Date of effect and start date are mandatory. Text that IsDate rejects, including the
        ' blank left for a missing date, stops the method before anything is sent.
        If IsDate(txtDOE.Text) = False Then
            MsgBox("Not a Date", , "Date of Effect")
            Exit Sub
        Else
            Dim DateOfEffect As Date = DateCheck(txtDOE.Text)
            UpdatePersonnel.DoE = DateOfEffect
            UpdatePersonnel.DoESpecified = True
        End If

        If IsDate(txtStartDate.Text) = False Then
            MsgBox("Not a Date", , "Start Date")
            Exit Sub
        Else
            Dim StartDate As Date = DateCheck(txtStartDate.Text)
            UpdatePersonnel.StartDate = StartDate
            UpdatePersonnel.StartDateSpecified = True
        End If


        ' End date and date of birth are optional: their Specified flags stay False unless the
        ' text holds a date, so those elements are left out. For these two the value sent comes
        ' from the picker, and the birth date is flagged only while dtpDateOfBirth is checked.
        If IsDate(txtEndDate.Text) = True Then
            Dim EndDate As Date = DateCheck(txtEndDate.Text)
            UpdatePersonnel.EndDate = dtpEndDate.Value
            UpdatePersonnel.EndDateSpecified = True
        End If

        If IsDate(txtDOB.Text) = True Then
            Dim DOB As Date = DateCheck(txtDOB)
            UpdatePersonnel.DOB = dtpDateOfBirth.Value
            UpdatePersonnel.DOBSpecified = dtpDateOfBirth.Checked
        End If

        Dim myPersonnelId As String
        ' IDs shorter than five characters are replaced by a generated one: care-type code, user
        ' ID, underscore, first name and last-name initial, cut to 16 characters, with
        ' CentreYearWeek appended. For LDC, ID 1234, Maximilian Ng, LDC1234_MaximilianN has 19
        ' characters and becomes LDC1234_Maximili before the suffix.
        If Len(txtSPPersonnelId.Text) < 5 Then
            ' The user's ID keeps two staff of the same name apart.
            myPersonnelId = lblDisplayTOC.Text & dr("ID").ToString & "_" & txtFirstname.Text & UCase(Mid(txtLastname.Text, 1, 1))
            If myPersonnelId.Length > 16 Then
                myPersonnelId = myPersonnelId.Substring(0, 16)
            End If
            myPersonnelId = myPersonnelId & clsCentreDetails.CentreYearWeek
        Else
            myPersonnelId = txtSPPersonnelId.Text
        End If

        ' A hyphen in the authorised person's first name stops the send.
        If txtAuthorisedPersonFirstname.Text.Contains("-") Then
            MsgBox("Invalid Charactor Found", , "Error in Firstname")
            Exit Sub

        End If
        CCBApprovalInput.AuthorisedPersonFirstName = txtAuthorisedPersonFirstname.Text
        CCBApprovalInput.AuthorisedPersonLastName = txtAuthorisedPersonLastname.Text
        CCBApprovalInput.AuthorisedPersonId = txtAuthorisedPersonID.Text


        ' Without an authorised person ID nothing is sent, and the label tells the user to log in
        ' as an authorised user.
        If Trim(txtAuthorisedPersonID.Text) = "" Then
            lblUnAuthorisedMessage.Visible = True
            lblUnAuthorisedMessage.Text = "Try logging into Kindy Manager as an Authorised User"
            Exit Sub
        End If
        UpdatePersonnel.SPPersonnelId = myPersonnelId
        UpdatePersonnel.CCMSPersonnelId = txtCCMSPersonnelId.Text
        UpdatePersonnel.NqaId = txtNQAId.Text
        UpdatePersonnel.Relationship = cmbRelationship.Text
        UpdatePersonnel.CarerCRN = txtCarerCRN.Text
        UpdatePersonnel.Title = cmbTitle.Text
        UpdatePersonnel.FirstName = txtFirstname.Text
        UpdatePersonnel.LastName = txtLastname.Text

        UpdatePersonnel.PositionType = cmbPositionType.Text
        UpdatePersonnel.PositionTitle = txtPositionTitle.Text
        UpdatePersonnel.Role = cmbRole.Text

        UpdatePersonnel.EmailAddress = txtEmail.Text
        UpdatePersonnel.Qualification1 = cmbQualification.Text
        UpdatePersonnel.Qualification2 = cmbQualification2.Text
        UpdatePersonnel.Qualification3 = cmbQualification3.Text
        UpdatePersonnel.QualificationOther = txtOtherQualification.Text
        UpdatePersonnel.PhoneNumber = txtPhoneNumber.Text

        ' Carers are sent empty strings for the three Y/N flags, whatever the checkboxes show.
        If UpdatePersonnel.Relationship = "Carer" Then

            UpdatePersonnel.IsContact = ""
            UpdatePersonnel.IsKeyPerson = ""
            UpdatePersonnel.IsAuthorisedPerson = ""

        Else
            UpdatePersonnel.IsContact = IIf(chkIsContact.Checked, "Y", "N")
            UpdatePersonnel.IsKeyPerson = IIf(chkKeyPerson.Checked, "Y", "N")
            UpdatePersonnel.IsAuthorisedPerson = IIf(chkAuthorisedPerson.Checked, "Y", "N")

        End If

        Dim myAddress As New CCBApprovalInterface.Address

        ' AddressLine1 maps to Building and AddressLine2 to Street, the same fields
        ' RefreshScreen_CCMSDetails loaded into these boxes.
        myAddress.Building = txtAddr1.Text
        myAddress.Street = txtAddr2.Text
        myAddress.Suburb = txtSuburb.Text
        myAddress.State = cmbState.Text
        myAddress.Postcode = txtPC.Text
        UpdatePersonnel.Address = myAddress

        Try
            Dim devMode As Boolean = RunInDebugMode

            CCBApprovalInput.ListOfUpdateAllPersonnel = CType(arrayUpdatePersonnel.ToArray(GetType(CCBApprovalInterface.UpdateAllPersonnel)), CCBApprovalInterface.UpdateAllPersonnel())

            ' An exception from building the array or calling the service shows its message and
            ' ends the method, so SaveCCMSDetails never runs after a failed call.
            CCBApprovalOutput = CCBApprovalService.UpdatePersonnel(CCBApprovalInput)

            Dim devMode2 As Boolean = RunInDebugMode

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' Only an exact OK reply triggers the local save. If that save throws, a message about the
        ' service provider ID appears, and the reply text is still shown afterwards.
        If CCBApprovalOutput.ReturnMessage = "OK" Then
            Try
                SaveCCMSDetails()
            Catch ex As Exception
                MsgBox("Failed to Create a Valid Service Provider ID" & Chr(13) _
                       & "Please check that this user has a " & Chr(13) _
                       & "First Name, Last Name and is allocated to a Kindy Manager user ", , "Opp - This Shouldn't Have Appeared")

            End Try

        End If

        MsgBox(CCBApprovalOutput.ReturnMessage)

    End Sub

    ''' <summary>
    ''' Returns True unless a check fails. The checks run in a fixed order: date of effect, start
    ''' date, optional end date, first name, last name, phone, first qualification. The first
    ''' failure tints that control, focuses it and returns False, so each call flags just one
    ''' problem.
    ''' </summary>
    Private Function ValidateUserEntry() As Boolean
        ValidateUserEntry = True
        Dim dat As DateTime

        ' Dates must match dd/MM/yyyy exactly. The "/" in the pattern stands for the current
        ' culture's date separator, the same one the picker handlers' ToString writes, so dates
        ' set from the pickers pass.
        Try
            'First test that all Dates are valid before continuing
            If Not DateTime.TryParseExact(txtDOE.Text, "dd/MM/yyyy",
                    System.Globalization.CultureInfo.CurrentCulture,
                    Globalization.DateTimeStyles.None, dat) Then

                txtDOE.BackColor = ErrorColour()
                txtDOE.Focus()
                ValidateUserEntry = False
                Exit Function
            Else

                Try
                    If Not DateTime.TryParseExact(txtStartDate.Text, "dd/MM/yyyy",
                        System.Globalization.CultureInfo.CurrentCulture,
                        Globalization.DateTimeStyles.None, dat) Then

                        txtStartDate.BackColor = ErrorColour()
                        txtStartDate.Focus()
                        ValidateUserEntry = False
                        Exit Function

                    Else

                        ' An empty end date is allowed; only text that is present must match the
                        ' pattern.
                        If txtEndDate.Text.Length > 0 Then
                            If Not DateTime.TryParseExact(txtEndDate.Text, "dd/MM/yyyy",
                                System.Globalization.CultureInfo.CurrentCulture,
                                Globalization.DateTimeStyles.None, dat) Then
                                txtEndDate.BackColor = ErrorColour()
                                txtEndDate.Focus()
                                ValidateUserEntry = False
                                Exit Function
                            End If
                        End If
                        If txtFirstname.Text.Length = 0 Then
                            txtFirstname.BackColor = ErrorColour()
                            txtFirstname.Focus()
                            ValidateUserEntry = False
                            Exit Function
                        End If
                        If txtLastname.Text.Length = 0 Then
                            txtLastname.BackColor = ErrorColour()
                            txtLastname.Focus()
                            ValidateUserEntry = False
                            Exit Function
                        End If

                        If txtPhoneNumber.Text.Length = 0 Then
                            txtPhoneNumber.BackColor = ErrorColour()
                            txtPhoneNumber.Focus()
                            ValidateUserEntry = False
                            Exit Function
                        End If

                        If cmbQualification.Text.Length = 0 Then
                            cmbQualification.BackColor = ErrorColour()
                            cmbQualification.Focus()
                            ValidateUserEntry = False
                            Exit Function
                        End If

                    End If

                Catch ex As Exception
                    MsgBox("Check Date Format of Start_Date", , "What!")
                End Try

            End If

        Catch exp As Exception
            MsgBox("Check Date Format of Date_of_Effect", , "What!")
        End Try


    End Function
    ''' <summary>
    ''' Gives one place for the highlight colour that ValidateUserEntry applies to failing controls.
    ''' </summary>
    Private Function ErrorColour() As Color
        ErrorColour = Color.MistyRose
    End Function

    ''' <summary>
    ''' Chooses the approval ID and short code for the centre's type, loads the authorised person
    ''' for that approval, and then redisplays the current user's approval details under it.
    ''' </summary>
    Private Sub butTypeOfCare1_Click(sender As Object, e As EventArgs) Handles butTypeOfCare1.Click


        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.FamilyDayCare
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
                txtCCBApprovalID.Text = SelectedCCBApprovalID

                ' This code also begins any personnel ID that butUpdateCCMS_Click generates.
                lblDisplayTOC.Text = "FDC"

            Case TypeOfCentre.LongDayCare
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
                txtCCBApprovalID.Text = SelectedCCBApprovalID

                lblDisplayTOC.Text = "LDC"

            Case TypeOfCentre.Occasional
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
                txtCCBApprovalID.Text = SelectedCCBApprovalID

                lblDisplayTOC.Text = "OCC"

            Case TypeOfCentre.OSHC
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDBSC
                txtCCBApprovalID.Text = SelectedCCBApprovalID

                lblDisplayTOC.Text = "BSC"

            Case TypeOfCentre.PreSchool
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDPS
                txtCCBApprovalID.Text = SelectedCCBApprovalID

                lblDisplayTOC.Text = "PS"

            ' For any other centre type, SelectedCCBApprovalID and the label keep their previous
            ' values.
            Case Else


        End Select

        'Populate authorised person fields for the selected approval
        If SetAuthorisedPersonDetails(SelectedCCBApprovalID, Nothing) = "Current User not Authorised Yet" Then
            ' On the not-authorised reply the authorised-person boxes are emptied, which later
            ' makes butUpdateCCMS_Click refuse to send. Otherwise the boxes are filled from
            ' clsCentreDetails.
            txtAuthorisedPersonFirstname.Clear()
            txtAuthorisedPersonLastname.Clear()
            txtAuthorisedPersonID.Clear()
            lblUnAuthorisedMessage.Visible = True

        Else
            txtAuthorisedPersonFirstname.Text = clsCentreDetails.AuthorisedPersonnelFirstName
            txtAuthorisedPersonLastname.Text = clsCentreDetails.AuthorisedPersonnelLastName
            txtAuthorisedPersonID.Text = clsCentreDetails.AuthorisedPersonnelID
            lblUnAuthorisedMessage.Visible = False
        End If

        ' The refresh comes last because it queries with the SelectedCCBApprovalID just set. It
        ' also reads dr, which an earlier grid selection provides.
        RefreshScreen_CCMSDetails()
    End Sub

#End Region

End Class
