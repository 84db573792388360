#Region "Imports"
Imports EVNEFEN.CCBApprovalInterface
Imports Microsoft.Web.Services3
Imports Microsoft.Web.Services3.Messaging
Imports Microsoft.Web.Services3.Security.Tokens
Imports System.Linq
Imports System.Xml

#End Region


Partial Public Class frmUsers
    Inherits Form

#Region "Changing Service Type Button Click Areas"
#Region "TypeOfCare2_Click...ASC"
    ''' <summary>
    ''' Points the form at the centre's ASC approval by setting the selected approval ID and its
    ''' label. The authorised-person boxes are then either cleared, with the not-authorised notice
    ''' shown, or filled from clsCentreDetails, and the CCMS details are redrawn last.
    ''' </summary>
    Private Sub butTypeOfCare2_Click(sender As Object, e As EventArgs) Handles butTypeOfCare2.Click
        SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDASC
        txtCCBApprovalID.Text = SelectedCCBApprovalID
        lblDisplayTOC.Text = "ASC"

        ' The test matches the exact text that SetAuthorisedPersonDetails returns. Any other
        ' return value counts as authorised, and the boxes take the names and ID held on
        ' clsCentreDetails.
        If SetAuthorisedPersonDetails(SelectedCCBApprovalID, Nothing) = "Current User not Authorised Yet" Then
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

        ' The redraw comes after the approval ID and the authorised-person boxes have been set.
        Me.RefreshScreen_CCMSDetails()
    End Sub
#End Region
#Region "TypeOfCare3_Click...VAC"
    ''' <summary>
    ''' Same steps as the ASC button, using the VAC approval ID; the two handlers differ only in the
    ''' ID and the label text.
    ''' </summary>
    Private Sub butTypeOfCare3_Click(sender As Object, e As EventArgs) Handles butTypeOfCare3.Click
        SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDVAC
        txtCCBApprovalID.Text = SelectedCCBApprovalID
        lblDisplayTOC.Text = "VAC"

        If SetAuthorisedPersonDetails(SelectedCCBApprovalID, Nothing) = "Current User not Authorised Yet" Then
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


        Me.RefreshScreen_CCMSDetails()
    End Sub
#End Region
#End Region

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSaveKM.Click
        SaveRecord(False)

    End Sub

    ''' <summary>
    ''' Resets CancelRow to -1 and selects the first user row when one exists. butDelete triggers
    ''' this through PerformClick after every delete attempt.
    ''' </summary>
    Private Sub btnAddNew_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click
        CancelRow = -1
        If dgvUsers.Rows.Count > 0 Then
            dgvUsers.Rows(0).Selected = True
        End If

    End Sub

    ''' <summary>
    ''' Copies the CCMS detail boxes into the current Approvals_Users row dr2, stamps the change
    ''' date and user, adds the row to the CCMSUsers table if it is new, and writes the data set's
    ''' pending changes.
    ''' </summary>
    Private Sub SaveCCMSDetails()
        dr2("ChgDate") = Today
        dr2("ChgUser") = clsCentreDetails.KMLoginUserID

        dr2("CCBApprovalID") = txtCCBApprovalID.Text

        ' A date is written only when DateCheck gives something later than Date.MinValue. A box
        ' that fails this leaves the column's existing value as it was rather than clearing it,
        ' and the three dates below follow the same rule.
        If DateCheck(txtDOE.Text) > Date.MinValue Then
            dr2("DateOfEffect") = txtDOE.Text
        End If

        If DateCheck(txtStartDate.Text) > Date.MinValue Then
            dr2("StartDate") = txtStartDate.Text
        End If
        If DateCheck(txtEndDate.Text) > Date.MinValue Then
            dr2("EndDate") = txtEndDate.Text

        End If

        If DateCheck(txtDOB.Text) > Date.MinValue Then
            dr2("DateOfBirth") = txtDOB.Text
        End If


        ' Text fields are copied as shown, so an empty box stores an empty string rather than
        ' null.
        dr2("Title") = cmbTitle.Text

        dr2("Firstname") = txtFirstname.Text
        dr2("Lastname") = txtLastname.Text
        dr2("PhoneNumber") = txtPhoneNumber.Text
        dr2("EmailAddress") = txtEmail.Text
        dr2("NQAId") = txtNQAId.Text
        dr2("Qualification1") = cmbQualification.Text
        dr2("Qualification2") = cmbQualification2.Text
        dr2("Qualification3") = cmbQualification3.Text
        dr2("QualificationOther") = txtOtherQualification.Text
        dr2("PositionType") = cmbPositionType.Text
        dr2("PositionTitle") = txtPositionTitle.Text
        dr2("RoleOfContact") = cmbRole.Text
        dr2("IsContact") = chkIsContact.Checked
        dr2("IsKeyPersonnel") = chkKeyPerson.Checked
        dr2("IsAuthorisedPerson") = chkAuthorisedPerson.Checked

        dr2("CCMSPersonnelId") = txtCCMSPersonnelId.Text
        dr2("SPPersonnelId") = txtSPPersonnelId.Text

        dr2("AuthorisedPersonFirstname") = txtAuthorisedPersonFirstname.Text
        dr2("AuthorisedPersonLastname") = txtAuthorisedPersonLastname.Text
        dr2("AuthorisedPersonId") = txtAuthorisedPersonID.Text

        dr2("Relationship") = cmbRelationship.Text
        dr2("AddressLine1") = txtAddr1.Text
        dr2("AddressLine2") = txtAddr2.Text
        dr2("PostCode") = txtPC.Text
        dr2("Suburb") = txtSuburb.Text
        dr2("State") = cmbState.Text
        dr2("Status") = txtAuthorisationStatus.Text

        ' IsCurrent is True only when the label reads exactly "Current"; any other text gives
        ' False.
        dr2("IsCurrent") = IIf(lblISCurrent.Text = "Current", True, False)

        Try
            ' A row made with NewRow and not yet added is Detached. Adding it here makes the save
            ' an insert, while a row already in the table is sent as an update.
            If dr2.RowState = DataRowState.Detached Then
                ds.Tables("CCMSUsers").Rows.Add(dr2)
            End If

            Dim conn As IDbConnection
            Dim dadLocal As OleDb.OleDbDataAdapter
            ' The adapter is built over Approvals_Users and Update(ds) sends every pending change
            ' in the data set, not only this row. Errors are shown in a message box, and the
            ' in-memory values stay as set.
            conn = gblDBConnector.GetDbConnection
            dadLocal = gblDBConnector.BuildDataAdapter(conn, "Select * From Approvals_Users ", "CCMSUsers")

            dadLocal.Update(ds)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds Approvals_Users from CCMS. The table is emptied, and each of the centre's nine
    ''' care-type approvals is then queried in turn. Each person returned becomes one new row, and a
    ''' UserDetails user with the same name is updated or created. A final pass sets each approval
    ''' row's KMUserID to the user of the same name.
    ''' </summary>
    Private Sub butSynchronizeAll_Click(sender As Object, e As EventArgs) Handles butSynchronizeAll.Click

        'Delete Existing!
        Dim strSQL = " Delete From Approvals_Users "
        ' Everything in Approvals_Users is removed before the download. A care type whose query
        ' fails or returns no approval has no rows until the next synchronise.
        gblDBConnector.ExecuteNonQuery(strSQL)

        Dim cmd = New OleDb.OleDbCommand(strSQL, New OleDb.OleDbConnection(gblConnectionString))
        cmd.Connection.Open()
        cmd.CommandType = CommandType.Text
        cmd.CommandText = strSQL
        cmd.ExecuteNonQuery()
        cmd.Connection.Dispose()
        cmd.Dispose()
        'Now resync.
        Dim objCCBApproval = New CCBApprovalInterface.FaCSIACCBApprovalInterface
        Dim objInput As New CCBApprovalInterface.QueryCCBApproval_Input
        Dim objOutput As New CCBApprovalInterface.QueryCCBApproval_Output()
        'Set credectials and policies
        Dim objPolicy As New Microsoft.Web.Services3.Design.Policy
        Dim objUsernameAssertion As New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion
        objPolicy.Assertions.Add(objUsernameAssertion)


        ' The login and password are reread from CentreDetails on every synchronise and kept on
        ' clsCentreDetails.
        clsCentreDetails.CCMSLoginID = gblDBConnector.GetSQLValue("Select CCMSLogonID  From CentreDetails Where ID > 0")
        clsCentreDetails.CCMSPassword = gblDBConnector.GetSQLValue("Select CCMSPassword From CentreDetails Where ID > 0")

        Dim objCreds = New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

        ' Credentials, policy and URL are set on the proxy once, before any of the nine queries.
        objCCBApproval.SetClientCredential(Of UsernameToken)(objCreds)
        objCCBApproval.SetPolicy(objPolicy)
        objCCBApproval.Url = gblFaCSIA_URL

        'Set the input parameters
        objInput.TransactionId = System.Guid.NewGuid.ToString
        ' One input object, with one transaction ID, serves every care type below, and only
        ' CCBApprovalId changes per pass. Carer data, end-dated personnel and profile history are
        ' all requested.
        objInput.SourceSystemCode = gblSourceSystemCode
        objInput.ReturnCarerData = "Y"
        objInput.ReturnEndDatedPersonnel = "Y" ' default !
        objInput.ReturnProfileHistory = "Y"

        ' tmpTOC names the current pass's care type and becomes the prefix of any generated
        ' authorised-person ID.
        Dim tmpTOC As String = ""
        ' There are nine passes, one per care type, each taking that type's approval ID from
        ' clsCentreDetails. Case Else is never reached for values 1 to 9.
        For planType = 1 To 9

            Select Case planType
                Case 1
                    objInput.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDASC
                    tmpTOC = "ASC"
                Case 2
                    objInput.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDBSC
                    tmpTOC = "BSC"
                Case 3
                    objInput.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDVAC
                    tmpTOC = "VAC"
                Case 4
                    objInput.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDFDC
                    tmpTOC = "FDC"
                Case 5
                    objInput.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDIHC
                    tmpTOC = "IHC"
                Case 6
                    objInput.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDLDC
                    tmpTOC = "LDC"
                Case 7
                    objInput.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDOCC
                    tmpTOC = "OCC"
                Case 8
                    objInput.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDPS
                    tmpTOC = "PS"
                Case 9
                    objInput.CCBApprovalId = clsCentreDetails.ServiceCCBApprovalIDNAN
                    tmpTOC = "Nanny Pilot"
                Case Else

            End Select

            'If Not Premium then ignore....
            If objInput.CCBApprovalId > "" Then
                ' An approval ID that is Nothing or empty is not greater than "" in VB string
                ' comparison, so unset care types are skipped without a call. An error anywhere in
                ' a pass is shown and the loop moves on to the next care type.
                Try
                    'Call the interface
                    objOutput = objCCBApproval.QueryCCBApproval(objInput)
                    Dim objApproval As New CCBApprovalInterface.Approval
                    Dim objAllPersonnel As CCBApprovalInterface.AllPersonnel
                    Dim objAddress As CCBApprovalInterface.Address
                    objApproval = objOutput.Approval
                    ' A reply with no Approval shows a message and goes on to the next care type,
                    ' so one empty reply does not stop the others.
                    If IsNothing(objApproval) Then
                        MsgBox("No Records Found")
                        Continue For
                    End If

                    ' The progress bar restarts for each care type, with its maximum set to that
                    ' approval's personnel count. DoEvents in the loop keeps the form painting.
                    ProgressBar1.Maximum = objApproval.ListOfAllPersonnel.Length
                    ProgressBar1.Value = 0
                    ProgressBar1.Visible = True

                    Dim conn = New OleDb.OleDbConnection(gblConnectionString)
                    Dim dad2 As OleDb.OleDbDataAdapter
                    Dim ds2 As New DataSet
                    Dim tbl As New DataTable

                    Dim dr As DataRow
                    ' This query supplies the table's schema and, through the command builder made
                    ' from it, the insert command. Each person becomes a new row that Update sends
                    ' as an insert.
                    dad2 = New OleDb.OleDbDataAdapter("Select * From Approvals_Users Where ID = 0 ", conn)
                    For Each objAllPersonnel In objApproval.ListOfAllPersonnel

                        ProgressBar1.Value += 1
                        System.Windows.Forms.Application.DoEvents()

                        Dim dcb2 As New OleDb.OleDbCommandBuilder(dad2)
                        dad2.FillSchema(ds2, SchemaType.Source, "DownloadedUsers")
                        dad2.Fill(ds2, "DownloadedUsers")

                        dr = ds2.Tables("DownloadedUsers").NewRow

                        ' StartDate first takes the reply's start date as a short date string and
                        ' is overwritten with the date itself when StartDateSpecified is set.
                        ' EndDate stays null unless the reply marks an end date as specified.
                        dr("StartDate") = objAllPersonnel.StartDate.ToShortDateString
                        dr("EndDate") = DBNull.Value

                        dr("CCBApprovalID") = objApproval.CCBApprovalId

                        ' A person who has an SPPersonnelId keeps it as AuthorisedPersonId.
                        ' Otherwise an ID is built from the care type, the person's zero-based
                        ' place in the list, the first name and the upper-cased last-name initial.
                        If Not objAllPersonnel.SPPersonnelId Is Nothing Then
                            dr("AuthorisedPersonId") = objAllPersonnel.SPPersonnelId
                        Else
                            ' Example: care type "ASC", place 3 and a 12-character first name give
                            ' "ASC_" + "3" + "_" + 12 characters + 1 initial = 19 characters,
                            ' which is cut to 16 below.
                            Dim strID As String = (tmpTOC & "_" & Array.IndexOf(objApproval.ListOfAllPersonnel, objAllPersonnel) & "_" & objAllPersonnel.FirstName & UCase(Mid(objAllPersonnel.LastName, 1, 1)))

                            'CCMS Limits the Authorized PersonID to 20 Characters and runs a check on the NSWIS ID so we need to ensure that the Authorised PersonnelID is Unique
                            'The person's place in the care type's list keeps two staff of the same name apart (the Update button puts the user's ID after the care type instead)
                            If strID.Length > 16 Then
                                strID = strID.Substring(0, 16)
                            End If
                            ' Spaces are removed only after the cut, so a first name with spaces
                            ' leaves fewer than 16 characters before the centre's year-week is
                            ' appended.
                            strID = strID.Replace(" ", "") + clsCentreDetails.CentreYearWeek
                            dr("AuthorisedPersonId") = strID

                            ' The built ID and the person's own names are written back to the
                            ' reply object, so the SPPersonnelId and authorised-person name
                            ' columns below take those values.
                            objAllPersonnel.SPPersonnelId = strID

                            objAllPersonnel.AuthorisedPersonFirstName = objAllPersonnel.FirstName
                            objAllPersonnel.AuthorisedPersonLastName = objAllPersonnel.LastName

                        End If

                        dr("AuthorisedPersonFirstname") = objAllPersonnel.AuthorisedPersonFirstName
                        dr("AuthorisedPersonLastname") = objAllPersonnel.AuthorisedPersonLastName
                        dr("SPPersonnelId") = objAllPersonnel.SPPersonnelId

                        dr("CCMSPersonnelId") = objAllPersonnel.CCMSPersonnelId

                        dr("CarerCRN") = objAllPersonnel.CarerCRN
                        'For a LDC plan we need to save out the family address

                        If Not objAllPersonnel.Address Is Nothing AndAlso objAllPersonnel.Address.Length > 0 Then
                            ' Only the first address in the reply is stored. Without an address,
                            ' the five columns hold empty strings rather than null.
                            dr("AddressLine1") = objAllPersonnel.Address(0).Building
                            dr("AddressLine2") = objAllPersonnel.Address(0).Street
                            dr("PostCode") = objAllPersonnel.Address(0).Postcode
                            dr("State") = objAllPersonnel.Address(0).State
                            dr("Suburb") = objAllPersonnel.Address(0).Suburb
                        Else
                            dr("AddressLine1") = ""
                            dr("AddressLine2") = ""
                            dr("PostCode") = ""
                            dr("State") = ""
                            dr("Suburb") = ""
                        End If
                        dr("EmailAddress") = objAllPersonnel.EmailAddress
                        ' The first name is cut to 25 characters and apostrophes are removed from
                        ' the last name. The UserDetails rows written below get the same two
                        ' changes.
                        dr("Firstname") = Mid(objAllPersonnel.FirstName, 1, 25)
                        dr("Lastname") = objAllPersonnel.LastName.Replace("'", "")

                        dr("NQAId") = objAllPersonnel.NqaId
                        dr("QualificationOther") = objAllPersonnel.QualificationOther
                        dr("PhoneNumber") = objAllPersonnel.PhoneNumber
                        dr("PositionTitle") = objAllPersonnel.PositionTitle
                        dr("PositionType") = objAllPersonnel.PositionType
                        dr("Qualification1") = objAllPersonnel.Qualification1
                        dr("Qualification2") = objAllPersonnel.Qualification2
                        dr("Qualification3") = objAllPersonnel.Qualification3
                        dr("Relationship") = objAllPersonnel.Relationship
                        dr("RoleOfContact") = objAllPersonnel.Role

                        dr("Title") = objAllPersonnel.Title
                        ' The reply's flags count as true only when they equal "Y"; any other
                        ' value, including Nothing, becomes False.
                        dr("IsContact") = IIf(objAllPersonnel.IsContact = "Y", True, False)
                        dr("IsKeyPersonnel") = IIf(objAllPersonnel.IsKeyPerson = "Y", True, False)
                        dr("IsAuthorisedPerson") = IIf(objAllPersonnel.IsAuthorisedPerson = "Y", True, False)
                        dr("AuthorisationStatus") = objAllPersonnel.AuthorisationStatus
                        dr("IsCurrent") = IIf(objAllPersonnel.Current = "Y", True, False)

                        ' DOB and Date of Effect are written only when the reply marks them
                        ' specified; otherwise the new row's columns keep their defaults.
                        If objAllPersonnel.DOBSpecified Then
                            dr("DateOfBirth") = objAllPersonnel.DOB
                        End If
                        If objAllPersonnel.DoESpecified Then
                            dr("DateOfEffect") = objAllPersonnel.DoE
                        End If

                        If objAllPersonnel.StartDateSpecified Then
                            dr("StartDate") = objAllPersonnel.StartDate
                        End If

                        If objAllPersonnel.EndDateSpecified Then
                            dr("EndDate") = objAllPersonnel.EndDate
                        End If


                        ' A row from NewRow is Detached here, so it is added and then inserted by
                        ' the Update that follows. AcceptChanges marks it unchanged, so the next
                        ' person's Update sends only that person.
                        If dr.RowState = DataRowState.Detached Then
                            ds2.Tables("DownloadedUsers").Rows.Add(dr)
                        End If

                        dad2.Update(ds2, "DownloadedUsers")
                        ds2.Tables("DownloadedUsers").AcceptChanges()

                        ' Each person is looked up in UserDetails by surname and first name. The
                        ' first match has its names rewritten in the changed form, and no match
                        ' creates a new user.
                        Using conn2 As New OleDb.OleDbConnection(gblConnectionString)

                            Using dad3 As New OleDb.OleDbDataAdapter("Select Ucase(Surname) as USurname, Ucase(Firstname) as UFirstname, *  From UserDetails Where Surname  =  ? and Firstname = ?", conn2)
                                ' The surname parameter has apostrophes removed, as stored by this
                                ' routine; the first name is passed in full.
                                dad3.SelectCommand.Parameters.AddWithValue("@Surname", objAllPersonnel.LastName.ToString.Replace("'", ""))
                                dad3.SelectCommand.Parameters.AddWithValue("@Firstname", objAllPersonnel.FirstName.ToString)
                                Dim dcb = New OleDb.OleDbCommandBuilder(dad3)

                                Using ds3 = New DataSet("dtLookup")

                                    conn2.Open()
                                    dad3.FillSchema(ds3, SchemaType.Source, "dtLookup")
                                    dad3.Fill(ds3, "dtLookup")


                                    If ds3.Tables("dtLookup").Rows.Count > 0 Then

                                        Dim nrow = ds3.Tables("dtLookup").Rows(0)

                                        nrow("Surname") = objAllPersonnel.LastName.Replace("'", "")
                                        nrow("Firstname") = Mid(objAllPersonnel.FirstName, 1, 25)

                                        If nrow.RowState = DataRowState.Detached Then
                                            ds3.Tables("dtLookup").Rows.Add(nrow)
                                        End If

                                        dad3.Update(ds3, "dtLookup")
                                        ds3.Tables("dtLookup").AcceptChanges()

                                    Else
                                        'Create a user using Firstname 1st char for login, Surname 1st char for password

                                        Dim strLogin = objAllPersonnel.FirstName.Substring(0, 1)
                                        ' Login and password start with the first letter of the
                                        ' first name and of the last name. An empty first or last
                                        ' name makes Substring throw, which ends that care type's
                                        ' pass through the Catch below.
                                        Dim strPassword = objAllPersonnel.LastName.Substring(0, 1)
                                        Dim dr2 As OleDb.OleDbDataReader
                                        ' Counts existing users whose login starts with the
                                        ' first-name initial and whose password starts with the
                                        ' last-name initial, doubling any apostrophe in the quoted
                                        ' text.
                                        dr2 = gblDBConnector.GetDataReader("Select  *  From UserDetails Where Login  Like  '" & objAllPersonnel.FirstName.Substring(0, 1).Replace("'", "''") & "%' and Password1 Like '" & objAllPersonnel.LastName.Substring(0, 1).Replace("'", "''") & "%'", conn2)

                                        Dim blnFound = False
                                        ' intCnt starts at 1 and rises by one per matching user,
                                        ' so two matches give the suffix "3" on both login and
                                        ' password. With no match, no suffix is added.
                                        Dim intCnt = 1
                                        While dr2.Read()
                                            blnFound = True

                                            intCnt += 1

                                        End While
                                        dr2.Close()
                                        If blnFound Then
                                            strLogin += intCnt.ToString
                                            strPassword += intCnt.ToString
                                        End If
                                        Dim nrow = ds3.Tables("dtLookup").NewRow

                                        nrow("Surname") = objAllPersonnel.LastName.Replace("'", "")
                                        nrow("Firstname") = Mid(objAllPersonnel.FirstName, 1, 25)
                                        nrow("Login") = strLogin
                                        nrow("Password1") = strPassword
                                        ' New users are created as supervisors and get a fresh
                                        ' GUID.
                                        nrow("Supervisor") = True

                                        nrow("UserGuid") = System.Guid.NewGuid.ToString
                                        If nrow.RowState = DataRowState.Detached Then
                                            ds3.Tables("dtLookup").Rows.Add(nrow)
                                        End If

                                        dad3.Update(ds3, "dtLookup")
                                        ds3.Tables("dtLookup").AcceptChanges()

                                    End If

                                End Using
                            End Using
                        End Using


                    Next objAllPersonnel
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try

            End If 'Premium Blank

        Next planType

        dgvUsers.Rows(0).Selected = True
        'Now Run a check to verify that we have updated KMUserID correctly
        Dim dtModerator As DataTable
        ' A second pass over the rebuilt table matches each approval row to a UserDetails user by
        ' upper-cased last and first name.
        dtModerator = gblDBConnector.GetDataTable("Select * From Approvals_Users")

        For Each rowUser In dtModerator.Rows
            Dim tmpSurname As String = UCase(rowUser("LastName"))
            Dim tmpFirstname As String = UCase(rowUser("Firstname"))
            Dim dtUsers As DataTable
            dtUsers = gblDBConnector.GetDataTable("Select Ucase(Surname) as USurname, Ucase(Firstname) as UFirstname, *  From UserDetails Where Ucase(Surname)  =  '" & tmpSurname.Replace("'", "''") & "' and UCase(Firstname) = '" & tmpFirstname.Replace("'", "''") & "'")
            If dtUsers.Rows.Count > 0 Then
                ' When several users share the name, the first row returned supplies the ID and
                ' the names used below.
                Dim tmpKMUserID As Object = dtUsers.Rows(0).Item("ID")
                Dim tmpLastname As Object = dtUsers.Rows(0).Item("Surname")
                Dim tmpFirstname2 As Object = dtUsers.Rows(0).Item("Firstname")


                'Update Approvals to the correct UserID
                Dim cmdKMUserID = gblDBConnector.GetCommand()
                ' The user's ID goes straight into the SQL text and the first name is passed as a
                ' parameter. The filter uses the user's stored surname and first name, so every
                ' approval row with those names gets this KMUserID.
                cmdKMUserID.CommandText = "Update Approvals_Users Set KMUserID = " & tmpKMUserID & " Where Lastname = '" & tmpLastname.ToString().Replace("'", "''") & "' and Firstname = ?"
                cmdKMUserID.Parameters.Add(gblDBConnector.GetParameter("Firstname", tmpFirstname2))
                gblDBConnector.ExecuteNonQuery(cmdKMUserID, Nothing)


            End If
        Next


        MsgBox("Synchronise Complete")

        ' The progress bar is hidden only after all care types and the KMUserID pass have
        ' finished.
        ProgressBar1.Visible = False

    End Sub
    Private Sub OutputToXML()

        Dim mainDoc As XmlDocument = New XmlDocument
        Dim ParentNode As XmlElement = mainDoc.CreateElement("Level1")
        mainDoc.AppendChild(ParentNode)
        Dim NewElem As XmlElement = mainDoc.CreateElement("Level2")
        Dim FirstnameElem As XmlElement = mainDoc.CreateElement("Firstname")

        Using conn = New OleDb.OleDbConnection(gblConnectionString),
                dad = New OleDb.OleDbDataAdapter("Select Ucase(Surname) as USurname, Ucase(Firstname) as UFirstname, *  From UserDetails Where IsCurrent = -1 ", conn)
            Dim dcb = New OleDb.OleDbCommandBuilder(dad)

            Using ds2 = New DataSet("dtUsers")
                conn.Open()
                dad.FillSchema(ds2, SchemaType.Source, "dtUsers")
                dad.Fill(ds2, "dtUsers")

                For Each dr2 As DataRow In ds2.Tables("dtUsers").Rows

                    FirstnameElem.InnerText = dr2("Firstname")
                Next
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the selected user only when the Approvals_Users lookup for the same last and first
    ''' name gives 0. It then removes that name's approval rows, and in either case resets the
    ''' selection and refreshes the bindings.
    ''' </summary>
    Private Sub butDelete_Click(sender As Object, e As EventArgs) Handles butDelete.Click

        Dim tmpFirstname As String = ""
        Dim tmpSurname As String = ""
        ' dr is the form's current user row. Nothing happens without one or when its ID is null.
        If Not dr Is Nothing Then
            If Not dr.IsNull("ID") Then
                If MsgBox("Are you sure you want to delete " & dr("FirstName") & " " & dr("Surname") & "?", MsgBoxStyle.YesNo, "Confirm") = MsgBoxResult.Yes Then

                    If Not IsDBNull(dr("ID")) Then
                        Dim intID = CInt(dr("ID"))

                        tmpFirstname = dr("FirstName").ToString
                        tmpSurname = dr("Surname").ToString
                    End If

                    'Check Whether CCMS Has Dates for the user
                    Dim checkCCMS = gblDBConnector.GetSQLValue("Select ID From Approvals_Users Where Lastname = '" & tmpSurname.Replace("'", "''") & "' and FirstName = '" & tmpFirstname.Replace("'", "''") & "'")
                    ' The lookup result must convert to 0 for the delete to go ahead. Any other
                    ' value shows the "still has Govt record" message and leaves the user in
                    ' place.
                    If CLng(checkCCMS) = 0 Then
                        'Not on CCMS Remove Record

                        dr.Delete()

                        ' dr.Delete only marks the row as deleted. The adapter built over
                        ' UserDetails then sends that deletion, along with any other pending
                        ' change in ds, to the database.
                        Try
                            'pretty crappy way of doing things //- but hey it works
                            Dim conn As IDbConnection
                            Dim dadLocal As OleDb.OleDbDataAdapter
                            conn = gblDBConnector.GetDbConnection
                            dadLocal = gblDBConnector.BuildDataAdapter(conn, "Select * From UserDetails", "KM_UserDetails")

                            dadLocal.Update(ds)
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                        'Delete the existing record
                        Dim strSQL = "Delete From Approvals_Users Where Surname = '" & tmpSurname.Replace("'", "''") & "' and FirstName = '" & tmpFirstname.Replace("'", "''") & "'"
                        ' Errors from this delete are caught and not reported.
                        Try
                            gblDBConnector.ExecuteNonQuery(strSQL)

                        Catch ex As Exception
                        End Try
                    Else
                        MsgBox(tmpSurname & " still has Govt record without an End Date.", vbOKOnly, "Delete Not Completed")

                    End If
                    ' Both branches end here. PerformClick resets CancelRow and selects the first
                    ' user row, and ResetBindings(False) makes the bound controls reread the
                    ' list's values.
                    btnAddNew.PerformClick()
                    bs1.ResetBindings(False)

                End If
            End If
        End If


    End Sub


    ''' <summary>
    ''' Builds the help text for Date of Effect and Start Date and keeps a single help window. A new
    ''' window, parented to this form's MDI parent, is made only when none exists or the last one
    ''' was disposed; otherwise the open window is brought to the front with its earlier text.
    ''' </summary>
    Private Sub btnHelp_1_Click(sender As Object, e As EventArgs)

        Dim strContextHelp As String = "Date Of Effect:" & vbNewLine & vbNewLine
        strContextHelp = strContextHelp & " Date of Effect needs to be at least one day in advance of today. " & vbCr
        strContextHelp = strContextHelp & " When you upload a User Record, the CCMS system will not process that record until the following day. " & vbNewLine
        strContextHelp = strContextHelp & " This also means that events in the past can not be modified - Adding Accountability and Data Integrity." & vbNewLine & vbNewLine & vbNewLine

        strContextHelp = strContextHelp & "Start Date: " & vbNewLine & vbNewLine
        strContextHelp = strContextHelp & " The Start Date can be any date in the past up to the Date of Effect."

        If _HelpScreen1 Is Nothing OrElse _HelpScreen1.IsDisposed Then
            _HelpScreen1 = New frmUsersHelp("Date of Effect", strContextHelp)

            _HelpScreen1.MdiParent = Me.MdiParent
            _HelpScreen1.Show()


        Else
            _HelpScreen1.BringToFront()
        End If


    End Sub


End Class
