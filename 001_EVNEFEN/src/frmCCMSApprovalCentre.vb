Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.Security.Tokens
''' <summary>
''' The service's CCMS approvals: pick one of the centre's approval IDs and download (Sync) what
''' CCMS holds for it, its personnel and the My Child contact of its current fees, beside the
''' centre's own details; Send to CCMS sends the centre's details and that contact back as the
''' approval's profile (UpdateProfile).
''' </summary>
Public Class frmCCMSApprovalCentre

    ''' <summary>
    ''' Lists the centre's approval IDs for every care type, skipping blanks and duplicates so an ID
    ''' shared by several care types appears once, selects the first, and shows the centre's own
    ''' details ready to send.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        For Each approvalId In {clsCentreDetails.ServiceCCBApprovalIDLDC, clsCentreDetails.ServiceCCBApprovalIDBSC, clsCentreDetails.ServiceCCBApprovalIDASC,
                                clsCentreDetails.ServiceCCBApprovalIDVAC, clsCentreDetails.ServiceCCBApprovalIDFDC, clsCentreDetails.ServiceCCBApprovalIDIHC,
                                clsCentreDetails.ServiceCCBApprovalIDOCC, clsCentreDetails.ServiceCCBApprovalIDPS, clsCentreDetails.ServiceCCBApprovalIDNAN}
            If Not String.IsNullOrWhiteSpace(approvalId) AndAlso Not cmbApprovalID.Items.Contains(approvalId) Then cmbApprovalID.Items.Add(approvalId)
        Next
        If cmbApprovalID.Items.Count > 0 Then cmbApprovalID.SelectedIndex = 0
        txtCentreName.Text = clsCentreDetails.CentreName
        ' Trim removes the spaces left at either end when the first or last address part is empty.
        txtAddress.Text = Trim($"{clsCentreDetails.Street} {clsCentreDetails.Suburb} {clsCentreDetails.State} {clsCentreDetails.PostCode}")
        txtPhone.Text = clsCentreDetails.Phone
        txtEmail.Text = clsCentreDetails.EmailAddress
    End Sub

    Private Sub btnSync_Click(sender As Object, e As EventArgs) Handles btnSync.Click
        ' Stops before any CCMS call when no approval ID is chosen.
        If cmbApprovalID.Text = "" Then
            MsgBox("The centre has no CCMS Approval ID", , "Approval ID")
            Exit Sub
        End If
        Dim CCBApprovalService = ApprovalService()
        Dim InputParameters As New EVNEFEN.CCBApprovalInterface.QueryCCBApproval_Input
        ' Each request carries a new GUID as its transaction ID.
        InputParameters.TransactionId = System.Guid.NewGuid().ToString()
        InputParameters.SourceSystemCode = gblSourceSystemCode
        InputParameters.CCBApprovalId = cmbApprovalID.Text
        Try
            ' The null checks let an empty reply show an empty personnel grid and no contact
            ' instead of throwing.
            Dim Approval = CCBApprovalService.QueryCCBApproval(InputParameters).Approval
            dgvPersonnel.DataSource = If(Approval?.ListOfAllPersonnel, New EVNEFEN.CCBApprovalInterface.AllPersonnel() {})
            ' Clears the contact boxes so that a previous sync's contact is not left showing when
            ' no fee header is current.
            txtContactName.Clear() : txtContactPhone.Clear() : txtContactEmail.Clear() : txtWebsite.Clear()
            For Each header In If(Approval?.ListOfFeeHeaders, New EVNEFEN.CCBApprovalInterface.FeeHeader() {})
                ' Only a fee header marked current supplies the contact; if several are current,
                ' the last one in the list is what stays in the boxes.
                If header.Current = "Y" Then
                    txtContactName.Text = Trim(header.MyChildContactFirstName & " " & header.MyChildContactLastName)
                    txtContactPhone.Text = header.MyChildContactPhone
                    txtContactEmail.Text = header.Email
                    txtWebsite.Text = header.Website
                End If
            Next
        Catch ex As Exception
            ' On failure the error is shown and the completion message is skipped.
            MsgBox(ex.Message, , "CCMS")
            Exit Sub
        End Try
        MsgBox("Synchronise Complete")
    End Sub

    ''' <summary>
    ''' Builds a fresh CCMS approval client on each call: a WSE policy with a
    ''' username-over-transport assertion, the centre's CCMS login ID and password as a username
    ''' token, and gblFaCSIA_URL as the endpoint.
    ''' </summary>
    Private Function ApprovalService() As EVNEFEN.CCBApprovalInterface.FaCSIACCBApprovalInterface
        Dim CCBApprovalService As New EVNEFEN.CCBApprovalInterface.FaCSIACCBApprovalInterface
        Dim pcy As New Policy
        pcy.Assertions.Add(New UsernameOverTransportAssertion())
        CCBApprovalService.SetClientCredential(Of UsernameToken)(New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText))
        CCBApprovalService.SetPolicy(pcy)
        CCBApprovalService.Url = gblFaCSIA_URL
        Return CCBApprovalService
    End Function

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        If cmbApprovalID.Text = "" Then
            MsgBox("The centre has no CCMS Approval ID", , "Approval ID")
            Exit Sub
        End If
        ' Runs before the request is built, since the request then takes the authorised person's
        ' names and ID from clsCentreDetails.
        SetAuthorisedPersonDetails(cmbApprovalID.Text, Nothing)
        Dim InputParameters As New EVNEFEN.CCBApprovalInterface.UpdateProfile_Input With {
            .TransactionId = System.Guid.NewGuid().ToString(), .SourceSystemCode = gblSourceSystemCode, .CCBApprovalId = cmbApprovalID.Text,
            .AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName, .AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName,
            .AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID}
        ' The profile is taken from the boxes as they stand, so whatever Sync downloaded or the
        ' user typed over is what gets sent.
        InputParameters.UpdateOperationalProfile = New EVNEFEN.CCBApprovalInterface.UpdateOperationalProfile With {
            .ServiceName = txtCentreName.Text, .Address = txtAddress.Text, .Phone = txtPhone.Text, .Email = txtEmail.Text,
            .ContactName = txtContactName.Text, .ContactPhone = txtContactPhone.Text, .ContactEmail = txtContactEmail.Text, .Website = txtWebsite.Text}
        Try
            ' In debug mode the request is also passed to ConvertWSDLtoXML under the name
            ' UpdateProfileRequest before it is sent.
            If RunInDebugMode Then ConvertWSDLtoXML(InputParameters, "UpdateProfileRequest")
            Dim OutputParameters = ApprovalService().UpdateProfile(InputParameters)
            ' A positive return code shows the error first; the return message then follows for
            ' every reply received.
            If OutputParameters.ReturnCode > 0 Then MsgBox(OutputParameters.ReturnError, , "Uploading Failed")
            MsgBox(OutputParameters.ReturnMessage)
        Catch ex As Exception
            MsgBox(ex.Message, , "Uploading Failed")
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
