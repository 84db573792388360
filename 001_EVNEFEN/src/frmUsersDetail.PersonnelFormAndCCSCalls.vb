Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.Entities.AccountManagement.Providers
Imports VALLANOR.CCS.Client.Entities.AccountManagement.Personnel
Imports VALLANOR.CCS.Client.Entities.Common
Imports System.Windows.Threading

Partial Public Class frmUsersDetail
    Inherits Form

    ''' <summary>
    ''' String.Format("{0}", x) turns DBNull into an empty string, so missing columns show as blank
    ''' text instead of throwing. The selected row must already be set before this runs.
    ''' </summary>
    Public Sub FillUserDetailsForm()

        txtKMFirstName.Text = String.Format("{0}", selectedRow("FirstName"))
        txtKMLastName.Text = String.Format("{0}", selectedRow("Surname"))
        txtKMUserName.Text = String.Format("{0}", selectedRow("Login"))
        txtKMPassword.Text = String.Format("{0}", selectedRow("Password1"))
        ' The flag is compared as text: a stored True formats as "True" and ticks the box, while
        ' DBNull formats as "" and leaves it unticked.
        chkSupervisor.Checked = String.Format("{0}", selectedRow("Supervisor")).Equals("True")
        chkISEducator.Checked = String.Format("{0}", selectedRow("InclusionSupportEducator")).Equals("True")

        ' A non-empty personnel id means the user is already linked. The form then enters update
        ' mode, shows the CCS tabs and hides the link options. Otherwise the CCS tabs are hidden
        ' and the link/new options are offered.
        If (Not String.IsNullOrEmpty(SelectedPersonnelId)) Then
            currentFormState = FormState.UpdateCCSDetails
            txtPersonnelId.Text = SelectedPersonnelId
            txtFirstName.Text = String.Format("{0}", selectedRow("CCSFirstname"))
            txtLastName.Text = String.Format("{0}", selectedRow("CCSLastname"))
            txtMiddleName.Text = String.Format("{0}", selectedRow("CCSMiddlename"))
            txtEmail.Text = String.Format("{0}", selectedRow("ContactEmail"))
            txtPhoneNumber.Text = String.Format("{0}", selectedRow("ContactPhone"))
            ' An empty stored date of birth falls back to the picker's MinDate, so the picker is
            ' never given an empty value. Any other value is assigned as stored.
            dtpUserDateOfBirth.Value = If(String.IsNullOrEmpty(String.Format("{0}", selectedRow("CCSDateOfBirth"))), dtpUserDateOfBirth.MinDate, selectedRow("CCSDateOfBirth"))

            ShowCCSTabs()

            gbCCSOptions.Visible = False
        Else
            currentFormState = FormState.None
            HideCCSTabs()

            gbCCSOptions.Visible = True
        End If
    End Sub

    Private Sub FillPersonnelTab(ByVal personnel As CCSPersonnel)
        ' On a Nothing personnel the form is left exactly as it was, apart from the error message.
        If personnel Is Nothing Then
            MessageBox.Show("Personnel could not be downloaded.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        txtPersonnelId.Text = personnel.PersonId
        txtFirstName.Text = personnel.FirstName
        txtLastName.Text = personnel.LastName
        txtMiddleName.Text = personnel.MiddleName

        'Fetching WWCC Data from personnel
        Dim wwccDataTable As DataTable = gdUserWwcc.DataSource
        ' Clearing and then accepting changes, and accepting again after the rows are added,
        ' leaves every downloaded row in the Unchanged state. Only rows the user edits afterwards
        ' then count as changes.
        wwccDataTable.Rows.Clear()
        wwccDataTable.AcceptChanges()
        For Each wwcc In personnel.WWCCDetails
            Dim row As DataRow = wwccDataTable.NewRow()
            row("cardNumber") = wwcc.CardNumber
            row("expiryDate") = wwcc.ExpiryDate
            row("issuingState") = wwcc.IssuingState

            wwccDataTable.Rows.Add(row)
        Next
        wwccDataTable.AcceptChanges()

        'Fetching roles from personnel
        Dim rolesTable As DataTable = gdUserRoles.DataSource
        rolesTable.Rows.Clear()
        rolesTable.AcceptChanges()
        ' Roles fill the same columns the roles template defines, so each role's dates land in the
        ' typed DateTime columns.
        For Each role In personnel.Roles
            Dim row As DataRow = rolesTable.NewRow()
            row("Role") = role.Type
            row("Position") = role.Position
            row("PositionText") = role.PositionText
            row("StartDate") = role.StartDate
            row("EndDate") = role.EndDate
            rolesTable.Rows.Add(row)
        Next
        rolesTable.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Every selection change first resets the three tab pages, re-masks the password and empties
    ''' both grid tables. This way nothing from the previous user survives, including when no row
    ''' ends up selected.
    ''' </summary>
    Private Sub dgvUsers_SelectionChanged(sender As Object, e As EventArgs) Handles dgvUsers.SelectionChanged
        FormUtils.ResetControls(tpCCSDetails)
        FormUtils.ResetControls(tpKMDetails)
        FormUtils.ResetControls(tpGeneralDetails)
        txtKMPassword.UseSystemPasswordChar = True

        If gdUserRoles.DataSource IsNot Nothing Then ' Clear rowset in Roles grid 
            Dim emptyDatatable As DataTable = gdUserRoles.DataSource
            emptyDatatable.Rows.Clear()
        End If

        If gdUserWwcc.DataSource IsNot Nothing Then ' Clear rowset in WWCC grid 
            Dim emptyDatatable As DataTable = gdUserWwcc.DataSource
            emptyDatatable.Rows.Clear()
        End If

        If (dgvUsers.SelectedRows.Count > 0) Then
            selectedRow = dgvUsers.SelectedRows(0).DataBoundItem
            selectedUserId = String.Format("{0}", selectedRow("UserId"))
            ' Going through the property flags shouldLoadPersonnelDetails whenever the id changes
            ' or is empty.
            SelectedPersonnelId = String.Format("{0}", selectedRow("CCSPersonnelId"))

            tcUserDetails.SelectTab(0)
            ' FillUserDetailsForm reads selectedRow, so it must run after the three selection
            ' fields above are set.
            FillUserDetailsForm()
        Else
            ' With no selection, the state and all three selection fields are cleared. The
            ' property setter sees an empty id and flags a reload.
            currentFormState = FormState.None

            selectedRow = Nothing
            selectedUserId = Nothing
            SelectedPersonnelId = Nothing

        End If
    End Sub

    ''' <summary>
    ''' The Using block disposes the dialog. The form switches to link mode only when the dialog
    ''' returns OK, and FillPersonnelTab handles a Nothing SelectedPersonnel.
    ''' </summary>
    Private Sub btnCCSLinkExistingUser_Click(sender As Object, e As EventArgs) Handles btnCCSLinkExistingUser.Click
        Using dialog = New frmLocateCCSPersonnelDialog()
            If dialog.ShowDialog() = DialogResult.OK Then
                currentFormState = FormState.LinkUser
                FillPersonnelTab(dialog.SelectedPersonnel)
                ShowCCSTabs()
                tcUserDetails.SelectTab(tpCCSDetails)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Starts a new CCS record for the current local user. The KM details page is deliberately not
    ''' reset, so the local fields stay filled.
    ''' </summary>
    Private Sub btnCCSLinkNewUser_Click(sender As Object, e As EventArgs) Handles btnCCSLinkNewUser.Click
        ShowCCSTabs()
        currentFormState = FormState.NewCCSUser
        FormUtils.ResetControls(tpCCSDetails)
        FormUtils.ResetControls(tpGeneralDetails)
        tcUserDetails.SelectTab(tpCCSDetails)
    End Sub

    ''' <summary>
    ''' Clears every page and the whole selection, then hides the CCS tabs and link options.
    ''' CreateNewKMUser can then insert a fresh local user from the KM fields alone.
    ''' </summary>
    Private Sub btnNewUser_Click(sender As Object, e As EventArgs) Handles btnNewUser.Click
        currentFormState = FormState.NewUser
        HideCCSTabs()
        FormUtils.ResetControls(tpCCSDetails)
        FormUtils.ResetControls(tpKMDetails)
        FormUtils.ResetControls(tpGeneralDetails)

        gbCCSOptions.Visible = False

        SelectedPersonnelId = Nothing
        selectedRow = Nothing
        selectedUserId = Nothing
        tcUserDetails.SelectTab(0)
        txtKMFirstName.Focus()
    End Sub

    ''' <summary>
    ''' Each Remove is guarded by Contains, so calling this repeatedly, or before the tabs were ever
    ''' shown, does nothing extra.
    ''' </summary>
    Private Sub HideCCSTabs()
        If tcUserDetails.TabPages.Contains(tpCCSDetails) Then
            tcUserDetails.TabPages.Remove(tpCCSDetails)
        End If
        If tcUserDetails.TabPages.Contains(tpSupportingDocuments) Then
            tcUserDetails.TabPages.Remove(tpSupportingDocuments)
        End If
        If tcUserDetails.TabPages.Contains(tpGeneralDetails) Then
            tcUserDetails.TabPages.Remove(tpGeneralDetails)
        End If
    End Sub

    ''' <summary>
    ''' Each Add appends to the end of the tab strip, so after a hide the tabs come back in this
    ''' order: CCS details, supporting documents, general details.
    ''' </summary>
    Private Sub ShowCCSTabs()
        If Not tcUserDetails.TabPages.Contains(tpCCSDetails) Then
            tcUserDetails.TabPages.Add(tpCCSDetails)
        End If
        If Not tcUserDetails.TabPages.Contains(tpSupportingDocuments) Then
            tcUserDetails.TabPages.Add(tpSupportingDocuments)
        End If
        If Not tcUserDetails.TabPages.Contains(tpGeneralDetails) Then
            tcUserDetails.TabPages.Add(tpGeneralDetails)
        End If
    End Sub

    Private Sub chkPersonHasOwnerOperatedChildCare_CheckedChanged(sender As Object, e As EventArgs)
        pnPersonOwnedOperatedChildCare.Visible = chkPersonHasOwnerOperatedChildCare.Checked
    End Sub

    Private Sub chkPersonPreviousWorkInChildCare_CheckedChanged(sender As Object, e As EventArgs) Handles chkPersonPreviousWorkInChildCare.CheckedChanged
        pnPersonPreviousWorkInChildCare.Visible = chkPersonPreviousWorkInChildCare.Checked
    End Sub

    Private Sub chkOtherBusiness_CheckedChanged(sender As Object, e As EventArgs) Handles chkOtherBusiness.CheckedChanged
        pnOtherBusiness.Visible = chkOtherBusiness.Checked
    End Sub

    Private Sub chkSuitabilityOfPersonnel_CheckedChanged(sender As Object, e As EventArgs) Handles chkSuitabilityOfPersonnel.CheckedChanged
        pnSuitabilityOfPersonnel.Visible = chkSuitabilityOfPersonnel.Checked
    End Sub

    ''' <summary>
    ''' The DispatcherTimer constructor that takes a callback starts the timer immediately. The
    ''' callback stops the timer on its first tick, so the password is revealed for about three
    ''' seconds, once.
    ''' </summary>
    Private Sub lnkShowPassword_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkShowPassword.LinkClicked
        txtKMPassword.UseSystemPasswordChar = False
        ' The variable is declared before it is assigned so the lambda can capture it and call
        ' Stop.
        Dim timer As DispatcherTimer = Nothing
        timer = New DispatcherTimer(TimeSpan.FromSeconds(3), DispatcherPriority.Normal,
                    Sub()
                        txtKMPassword.UseSystemPasswordChar = True
                        timer.Stop()
                    End Sub,
                    uiDispatcher)
    End Sub

    ''' <summary>
    ''' Holds only the identity and contact fields. The document upload and UpdateCCSPersonnel both
    ''' start from it, while AddCCSPersonnel builds its own copy that also carries the PRODA RA
    ''' number.
    ''' </summary>
    Private Function CreateTopLevelPersonnelPayload() As CCSPersonnelUpdate
        Return New CCSPersonnelUpdate With {
                .ProviderId = clsCentreDetails.CCSProviderId,
                .PersonId = txtPersonnelId.Text,
                .LastName = txtLastName.Text,
                .FirstName = txtFirstName.Text,
                .MiddleName = txtMiddleName.Text,
                .DateOfBirth = dtpUserDateOfBirth.Value,
                .Phone = txtPhoneNumber.Text,
                .Email = txtEmail.Text
        }
    End Function

    ''' <summary>
    ''' Builds an update from changed grid rows only. It flushes each grid's pending edit with
    ''' UpdateData, then collects WWCC entries and splits the roles into provider-level and
    ''' service-level lists, each carrying the row's action code. It returns the submit task without
    ''' awaiting it.
    ''' </summary>
    Private Function UpdateCCSPersonnel() As Task(Of SubmitPersonnelServiceResponse)
        Dim payload = CreateTopLevelPersonnelPayload()

        'WWCC Section
        gdUserWwcc.UpdateData()
        Dim modifiedWwccTable As DataTable = GetDataTableChanges(gdUserWwcc.DataSource)

        If modifiedWwccTable IsNot Nothing Then
            Dim wwccList = New List(Of PersonnelWWCCDetails)
            For Each row As DataRow In modifiedWwccTable.Rows
                wwccList.Add(New PersonnelWWCCDetails() With {
                             .CardNumber = String.Format("{0}", row("cardNumber")),
                             .Action = String.Format("{0}", row("action")),
                             .ExpiryDate = DateTimeUtils.ParseDateOrDefault(String.Format("{0}", row("expiryDate")), Date.Today),
                             .IssuingState = String.Format("{0}", row("issuingState"))
                })
            Next

            If wwccList.Any Then
                payload.WWCCs = wwccList
            End If
        End If

        'Roles Section
        Dim providerServiceRoles = New List(Of PersonnelRole)
        Dim otherPersonnelRoles = New List(Of PersonnelRole)

        gdUserRoles.UpdateData()
        Dim modifiedRolesTable As DataTable = GetDataTableChanges(gdUserRoles.DataSource)
        If modifiedRolesTable IsNot Nothing Then

            For Each row As DataRow In modifiedRolesTable.Rows
                Dim position As String = String.Format("{0}", row("Position"))
                Dim role As String = String.Format("{0}", row("Role"))
                Dim positionText As String = String.Format("{0}", row("PositionText"))
                ' An empty start date becomes today. An empty end date becomes Date.MaxValue,
                ' which stands for no end date in the "03" calculation below.
                Dim startDate As Date = If(String.IsNullOrEmpty(String.Format("{0}", row("StartDate"))), Date.Today, row("StartDate"))
                Dim endDate As Date = If(String.IsNullOrEmpty(String.Format("{0}", row("EndDate"))), Date.MaxValue, row("EndDate"))
                Dim action As String = String.Format("{0}", row("action"))

                ' Provider roles carry the position and position text. Service roles carry only
                ' the type, action and dates.
                If (CCSConstants.PersonnelRoles.IsProviderRole(role)) Then

                    Dim personnelRole As New PersonnelRole() With {
                    .Type = role,
                    .Action = action,
                    .StartDate = startDate,
                    .Position = position,
                    .PositionText = positionText,
                    .EndDate = endDate
                    }
                    providerServiceRoles.Add(personnelRole)
                Else
                    Dim personnelRole As New PersonnelRole() With {
                    .Type = role,
                    .Action = action,
                    .StartDate = startDate,
                    .EndDate = endDate
                    }
                    ' For action "03", the end date is the latest of the entered end date, the
                    ' start date and tomorrow. With no end date and a start last month, MaxValue
                    ' is mapped to MinValue, so tomorrow wins. With an end date two weeks ahead,
                    ' that end date wins.
                    If (action = "03") Then
                        personnelRole.EndDate = DateTimeUtils.Max(If(endDate = Date.MaxValue, Date.MinValue, endDate), personnelRole.StartDate, Date.Today.AddDays(1))
                    End If

                    otherPersonnelRoles.Add(personnelRole)
                End If
            Next
        End If

        If providerServiceRoles.Any Then
            payload.ProviderRoles = providerServiceRoles
        End If

        ' All service roles share one action. It is "01" only if every role is "01", "03" only if
        ' every role is "03", and "02" otherwise. For example, one "01" role and one "03" role
        ' give "02".
        If otherPersonnelRoles.Any Then
            Dim action As String = "02"
            If otherPersonnelRoles.All(Function(f) f.Action = "01") Then
                action = "01"
            ElseIf otherPersonnelRoles.All(Function(f) f.Action = "03") Then
                action = "03"
            End If
            ' A single PersonnelServiceRoles entry wraps every non-provider role under the
            ' centre's service id.
            Dim personnelServiceRole As PersonnelServiceRoles = PersonnelServiceRoles.Create(clsCentreDetails.CCSServiceID, otherPersonnelRoles)
            personnelServiceRole.Action = action
            payload.ServiceRoles = New List(Of PersonnelServiceRoles) From {
                personnelServiceRole
            }
        End If

        ' The declarations are fixed values and take nothing from the form.
        payload.Declarations = New PersonnelDeclarations() With {
                              .AdverseEvents = False,
                              .AustralianFinancialSecurityAuthority = True,
                              .AustralianSecuritiesInvestmentsCommission = True,
                              .PoliceCheck = True,
                              .WWCC = True
                          }

        ' Here the documents are parsed with Nothing, unlike the standalone upload, which passes
        ' SelectedPersonnelId. Only the type, content, file name and MIME type are copied into
        ' fresh objects.
        Dim documents As IList(Of SupportingDocument) = ctrlSupportingDocuments.ParseDocumentsAsCCSDocs(Nothing)
        Dim ccsDocuments = New List(Of SupportingDocument)
        For Each doc In documents
            ccsDocuments.Add(New SupportingDocument() With {
                             .DocumentType = doc.DocumentType,
                             .FileContent = doc.FileContent,
                             .FileName = doc.FileName,
                             .MIMEType = doc.MIMEType
                                                      })
        Next

        ' SupportingDocuments is assigned only when at least one document exists, so an empty set
        ' leaves the payload's property untouched.
        If ccsDocuments.Count > 0 Then
            payload.SupportingDocuments = ccsDocuments.ToArray
        End If

        Return providerServiceClient.SubmitPersonnelAsync(payload)
    End Function

    ''' <summary>
    ''' Builds the payload for a new personnel record. Unlike UpdateCCSPersonnel, it also sends the
    ''' PRODA RA number and sets no action codes or end dates. Provider roles carry phone and email,
    ''' and the service-role entry carries the contact details.
    ''' </summary>
    Private Function AddCCSPersonnel() As Task(Of SubmitPersonnelServiceResponse)
        'Create top level payload
        Dim payload As New CCSPersonnelUpdate With {
            .ProviderId = clsCentreDetails.CCSProviderId,
            .PersonId = txtPersonnelId.Text,
            .LastName = txtLastName.Text,
            .FirstName = txtFirstName.Text,
            .MiddleName = txtMiddleName.Text,
            .DateOfBirth = dtpUserDateOfBirth.Value,
            .Phone = txtPhoneNumber.Text,
            .Email = txtEmail.Text,
            .PRODARANumber = txtProdaRA.Text
        }

        'WWCC Section
        gdUserWwcc.UpdateData()
        ' Only rows changed since the last AcceptChanges are sent.
        Dim modifiedWwccTable As DataTable = GetDataTableChanges(gdUserWwcc.DataSource)

        If modifiedWwccTable IsNot Nothing Then
            Dim wwccList = New List(Of PersonnelWWCCDetails)
            For Each row As DataRow In modifiedWwccTable.Rows
                wwccList.Add(New PersonnelWWCCDetails() With {
                             .CardNumber = String.Format("{0}", row("cardNumber")),
                             .ExpiryDate = DateTimeUtils.ParseDateOrDefault(row("expiryDate"), Date.Today),
                             .IssuingState = String.Format("{0}", row("issuingState"))
                })
            Next

            If wwccList.Any Then
                payload.WWCCs = wwccList
            End If
        End If

        'Roles Section
        Dim providerServiceRoles = New List(Of PersonnelRole)
        Dim otherPersonnelRoles = New List(Of PersonnelRole)
        gdUserRoles.UpdateData()
        Dim modifiedRolesTable As DataTable = GetDataTableChanges(gdUserRoles.DataSource)
        If modifiedRolesTable IsNot Nothing Then

            For Each row As DataRow In modifiedRolesTable.Rows
                Dim position As String = String.Format("{0}", row("Position"))
                Dim role As String = String.Format("{0}", row("Role"))
                Dim positionText As String = String.Format("{0}", row("PositionText"))
                Dim startDate As Date = If(String.IsNullOrEmpty(String.Format("{0}", row("StartDate"))), Date.Today, row("StartDate"))

                Dim action As String = String.Format("{0}", row("action"))

                ' Rows marked "03" are skipped entirely, so they never reach either role list.
                If (action = "03") Then
                    Continue For
                End If

                If (CCSConstants.PersonnelRoles.IsProviderRole(role)) Then

                    Dim personnelRole As New PersonnelRole() With {
                    .Type = role,
                    .StartDate = startDate,
                    .Position = position,
                    .PositionText = positionText,
                    .Phone = txtPhoneNumber.Text,
                    .Email = txtEmail.Text
                    }
                    providerServiceRoles.Add(personnelRole)
                Else
                    Dim personnelRole As New PersonnelRole() With {
                    .Type = role,
                    .StartDate = startDate
                    }
                    otherPersonnelRoles.Add(personnelRole)
                End If
            Next
        End If

        If providerServiceRoles.Any Then
            payload.ProviderRoles = providerServiceRoles
        End If

        ' Unlike the update path, no combined action is set on the service-role entry.
        If otherPersonnelRoles.Any Then
            Dim personnelServiceRole = PersonnelServiceRoles.Create(clsCentreDetails.CCSServiceID, otherPersonnelRoles)
            ' CCS supports direct service level email provisioning only for new personnel having only service level roles
            personnelServiceRole.Email = txtEmail.Text
            personnelServiceRole.Phone = txtPhoneNumber.Text
            payload.ServiceRoles = New List(Of PersonnelServiceRoles) From {
                personnelServiceRole
            }
        End If

        payload.Declarations = New PersonnelDeclarations() With {
                              .AdverseEvents = False,
                              .AustralianFinancialSecurityAuthority = True,
                              .AustralianSecuritiesInvestmentsCommission = True,
                              .PoliceCheck = True,
                              .WWCC = True
                          }

        Dim documents As IList(Of SupportingDocument) = ctrlSupportingDocuments.ParseDocumentsAsCCSDocs(Nothing)
        Dim ccsDocuments = New List(Of SupportingDocument)
        For Each doc In documents
            ccsDocuments.Add(New SupportingDocument() With {
                             .DocumentType = doc.DocumentType,
                             .FileContent = doc.FileContent,
                             .FileName = doc.FileName,
                             .MIMEType = doc.MIMEType
                                                      })
        Next

        If ccsDocuments.Count > 0 Then
            payload.SupportingDocuments = ccsDocuments.ToArray
        End If

        Return providerServiceClient.SubmitPersonnelAsync(payload)
    End Function

    ''' <summary>
    ''' Sends a minimal payload with identity, removal reason, last day and contact details. No
    ''' roles, WWCC entries or documents are included, and RemovalReasonText is set only when
    ''' otherReason is non-empty.
    ''' </summary>
    Private Function RemoveCCSPersonnelFromProvider(ByVal reason As String, ByVal otherReason As String, endDate As Date) As Task(Of SubmitPersonnelServiceResponse)
        Dim payload As New CCSPersonnelUpdate With {
                        .ProviderId = clsCentreDetails.CCSProviderId,
                        .PersonId = txtPersonnelId.Text,
                        .LastName = txtLastName.Text,
                        .DateOfBirth = dtpUserDateOfBirth.Value,
                        .RemovalReason = reason,
                        .LastDayOfPerson = endDate,
                        .Email = txtEmail.Text,
                        .Phone = txtPhoneNumber.Text
                        }

        If Not String.IsNullOrEmpty(otherReason) Then
            payload.RemovalReasonText = otherReason
        End If

        Return providerServiceClient.SubmitPersonnelAsync(payload)
    End Function
End Class
