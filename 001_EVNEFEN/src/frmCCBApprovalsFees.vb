' Lets a user view and edit the fee schedule for one CCB approval and exchange it with a remote
' approval web service. On load, the form works out the type of care and approval ID from
' clsCentreDetails by centre type, except OSHC, which waits for a choice in cmbApprovalType. The
' approval ID in txtCCBApprovalID is the shared key that ApprovalChanged, the upload and the sync
' all read, while SelectedTypeOfCare drives FormatGrid, so both must be set before those run.
' Upload turns the header controls and complete grid rows into an UpdateFees request, and Sync
' runs QueryCCBApproval and copies the current fee header and its fees back into the controls and
' grid.
Imports System.Windows.Forms
Imports EVNEFEN.CCBApprovalInterface
Imports System.Security.Cryptography.X509Certificates
Imports Microsoft.Web.Services3.Design
Imports Microsoft.Web.Services3.Security.Tokens
Imports System.Web

Public Class frmCCBApprovalsFees

    ''' <summary>
    ''' Only sets the flag to False after the designer has built the controls; every other field
    ''' starts from its declaration.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LoggedOnAsAuthorisedPerson = False
    End Sub
    'Variables
    Dim LoggedOnAsAuthorisedPerson As Boolean
    ''' <summary>
    ''' Holds the type-of-care code (LDC, OCC, PS, FDC, BSC, ASC, VAC) or an empty string, and
    ''' FormatGrid picks the Period list from it; for an OSHC centre it stays unset until
    ''' cmbApprovalType changes.
    ''' </summary>
    Private SelectedTypeOfCare As String
    ''' <summary>
    ''' Approval ID for the chosen type of care, copied into txtCCBApprovalID, which is what the
    ''' other methods actually read.
    ''' </summary>
    Private SelectedApprovalID As String
    ''' <summary>
    ''' Only Old_ButSync_Click fills this DataSet, and its Using blocks dispose it there.
    ''' </summary>
    Dim ds As DataSet = New DataSet
    Private dtFees As DataTable
    Dim dtFeeHeader As DataTable
    Dim SelectedHeaderRow As DataRow
    Dim dt_Find As DataTable
    ''' <summary>
    ''' Backing table for the contact-person combo: ApprovalChanged refills it and the combo's
    ''' SelectedIndexChanged handler searches it by CCMSPersonnelId.
    ''' </summary>
    Dim dtPersonals As New DataTable
    Dim dr_CurrentRecord As DataRow

    ''' <summary>
    ''' Load order matters: the type of care and approval ID are chosen first, then
    ''' authorised-person details are fetched, then FormatGrid builds the dropdowns from
    ''' SelectedTypeOfCare, and then ApprovalChanged loads contacts for the ID in the text box.
    ''' </summary>
    Private Sub frmCCBApprovalsFees_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'Hide Type Of Care option as default
        cmbApprovalType.Visible = False

        'Set Position of LDC Display
        lblDisplayTOC.Top = 15
        lblDisplayTOC.Left = 130

        'check if new statspack layout is different
        If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then
            lblApprovalType.Visible = True
            cmbApprovalType.Visible = True
            'Enable Type Of Care option 
            lblDisplayTOC.Visible = False
            ' RateMax is hidden for every centre type except FamilyDayCare, and the upload reads
            ' that column only for FamilyDayCare, so the single visible rate column is captioned
            ' "Rate $" where the code sets it.
            GridFees.RootTable.Columns("RateMax").Visible = False
            GridFees.RootTable.Columns("RateMin").Caption = "Rate $"
        ElseIf clsCentreDetails.CentreType = TypeOfCentre.LongDayCare Then
            SelectedTypeOfCare = "LDC"
            SelectedApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
            lblDisplayTOC.Text = "LDC"
            GridFees.RootTable.Columns("RateMax").Visible = False
        ElseIf clsCentreDetails.CentreType = TypeOfCentre.Occasional Then
            SelectedTypeOfCare = "OCC"
            SelectedApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
            lblDisplayTOC.Text = "OCC"
            GridFees.RootTable.Columns("RateMax").Visible = False
            GridFees.RootTable.Columns("RateMin").Caption = "Rate $"
        ElseIf clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
            SelectedTypeOfCare = "PS"
            SelectedApprovalID = clsCentreDetails.ServiceCCBApprovalIDPS
            lblDisplayTOC.Text = "PS"
            GridFees.RootTable.Columns("RateMax").Visible = False
            GridFees.RootTable.Columns("RateMin").Caption = "Rate $"
        ElseIf clsCentreDetails.CentreType = TypeOfCentre.FamilyDayCare Then
            SelectedTypeOfCare = "FDC"
            SelectedApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
            lblDisplayTOC.Text = "FDC"
        End If
        ' Later methods read the ID from this text box rather than from SelectedApprovalID.
        txtCCBApprovalID.Text = SelectedApprovalID

        'Obtain Authorised Persons Details
        If SelectedApprovalID > "" Then
            Try
                ' A failure in the inner Try shows a message and leaves Load at once, which skips
                ' FormatGrid, ApprovalChanged and the upload-button setting; a failure caught by
                ' the outer Try only shows the message, and Load carries on.
                SetAuthorisedPersonDetails(txtCCBApprovalID.Text, Nothing)
                Try
                    SetAuthorisedPersonDetails(txtCCBApprovalID.Text, Nothing)
                    ' The text boxes show the KMLogin names, while the upload request takes its
                    ' names from the AuthorisedPersonnel fields checked below.
                    txtAuthorisedPersonFirstname.Text = clsCentreDetails.KMLoginFirstName
                    txtAuthorisedPersonLastname.Text = clsCentreDetails.KMLoginLastName
                    txtAuthorisedPersonID.Text = clsCentreDetails.AuthorisedPersonnelID
                Catch ex As Exception
                    MsgBox("Had a problem retrieving Authorised Personnel Details", , "Are You Authorised?")
                    Exit Sub
                End Try
            Catch ex As Exception
                MsgBox("Had a problem retrieving Authorised Personnel Details", , "Are You Authorised?")
            End Try

            ' Here the missing-value checks only warn and Load carries on; the same checks in
            ' cmbApprovalType_SelectedIndexChanged exit before FormatGrid.
            If IsNothing(clsCentreDetails.AuthorisedPersonnelID) = True Then MsgBox("Had a problem retrieving Authorised Personnel Details", , "No Authorised ID")
            If IsNothing(clsCentreDetails.AuthorisedPersonnelFirstName) = True Then MsgBox("Had a problem retrieving Authorised Personnel Details", , "No Authorised First Name")
            If IsNothing(clsCentreDetails.AuthorisedPersonnelLastName) = True Then MsgBox("Had a problem retrieving Authorised Personnel Details", , "No Authorised Last Name")
        End If

        FormatGrid()

        ApprovalChanged()

        ' The upload button is shown only while DeactivateCCMS is False.
        butUpload.Visible = clsCentreDetails.DeactivateCCMS = False
    End Sub

    ''' <summary>
    ''' Rebuilds the AgeGroup and Period dropdown lists from scratch, so it can be called again
    ''' after the type of care changes without doubling entries; each list starts with a blank item.
    ''' </summary>
    Private Sub FormatGrid()
        GridFees.RootTable.Columns("AgeGroup").ValueList.Clear()
        GridFees.RootTable.Columns("Period").ValueList.Clear()
        GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("", ""))
        ' OSHC centres get only the two school-age groups; every other centre type gets all five
        ' age bands.
        If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then
            GridFees.RootTable.Columns("AgeGroup").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("", ""))
            GridFees.RootTable.Columns("AgeGroup").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("36 Months - Preschool Age", "36 Months - Preschool Age"))
            GridFees.RootTable.Columns("AgeGroup").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Over Preschool Age", "Over Preschool Age"))
        Else
            GridFees.RootTable.Columns("AgeGroup").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("", ""))
            GridFees.RootTable.Columns("AgeGroup").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("0 - 12 Months", "0 - 12 Months"))
            GridFees.RootTable.Columns("AgeGroup").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("13 - 24 Months", "13 - 24 Months"))
            GridFees.RootTable.Columns("AgeGroup").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("25 - 35 Months", "25 - 35 Months"))
            GridFees.RootTable.Columns("AgeGroup").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("36 Months - Preschool Age", "36 Months - Preschool Age"))
            GridFees.RootTable.Columns("AgeGroup").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Over Preschool Age", "Over Preschool Age"))
        End If
        ' The Period choices depend on SelectedTypeOfCare; an empty value, or a code not listed
        ' here such as "PS", leaves only the blank item.
        Select Case SelectedTypeOfCare
            Case "ASC"
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Hourly", "Hourly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Weekly", "Weekly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("After School Care Session", "After School Care Session"))
            Case "BSC"
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Hourly", "Hourly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Weekly", "Weekly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Before School Care Session", "Before School Care Session"))
            Case "VAC"
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Hourly", "Hourly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Weekly", "Weekly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Full Day Session", "Full Day Session"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Half Day Session", "Half Day Session"))
            Case "FDC", "IHC"
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Hourly", "Hourly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Weekly", "Weekly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Full Day Session", "Full Day Session"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Half Day Session", "Half Day Session"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("After School Care Session", "After School Care Session"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Before School Care Session", "Before School Care Session"))
            Case "OCC"
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Hourly", "Hourly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Weekly", "Weekly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Full Day Session", "Full Day Session"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Half Day Session", "Half Day Session"))
            Case "LDC"
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Hourly", "Hourly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Weekly", "Weekly"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Full Day Session", "Full Day Session"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Half Day Session", "Half Day Session"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Preschool Session", "Preschool Session"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("After School Care Session", "After School Care Session"))
                GridFees.RootTable.Columns("Period").ValueList.Add(New Janus.Windows.GridEX.GridEXValueListItem("Before School Care Session", "Before School Care Session"))
        End Select

    End Sub

    ''' <summary>
    ''' Loads the people who can be picked as the contact for the approval ID in txtCCBApprovalID,
    ''' and puts a blank entry first so that no one is picked by default.
    ''' </summary>
    Private Sub ApprovalChanged()

        ' Clears the table first so that calling this again for another approval does not add to
        ' the previous list.
        dtPersonals.Rows.Clear()
        ' Single quotes in the ID are doubled before being placed in the SQL literal; -1 is the
        ' stored true value tested for IsCurrent, IsAuthorisedPerson and IsKeyPersonnel, so the
        ' rows are current people who are authorised persons or key personnel.
        gblDBConnector.FillDataTable(dtPersonals, " Select CCMSPersonnelId,Firstname,Lastname,EmailAddress,PhoneNumber, Firstname + ' ' + Lastname as FullName from Approvals_Users Where CCBApprovalID = '" & Replace(txtCCBApprovalID.Text, "'", "''") & " ' and IsCurrent = -1  and (IsAuthorisedPerson = -1 or IsKeyPersonnel = -1) ")
        cmbMyChildContactPersonnelId.DisplayMember = "FullName"
        cmbMyChildContactPersonnelId.ValueMember = "CCMSPersonnelId"

        ' The blank row sets only FullName, so its CCMSPersonnelId is DBNull, and SelectedValue is
        ' DBNull when index 0 is chosen; the change handler and the upload both treat that as "no
        ' contact chosen".
        Dim drNew As DataRow = dtPersonals.NewRow

        drNew("FullName") = " "
        dtPersonals.Rows.InsertAt(drNew, 0)
        cmbMyChildContactPersonnelId.DataSource = dtPersonals
        ' Assigning DataSource can itself select the first row, and this line pins the selection
        ' to the blank entry.
        cmbMyChildContactPersonnelId.SelectedIndex = 0 ' Setting intial index to 0 means nothing gets selected.

    End Sub

    ''' <summary>
    ''' Adds an empty row to the grid; Refresh and DoEvents repaint it at once so the user can start
    ''' typing.
    ''' </summary>
    Private Sub btnAddFee_Click(sender As System.Object, e As System.EventArgs) Handles btnAddFee.Click
        GridFees.AddItem()
        GridFees.Refresh()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Only BSC, ASC and VAC map to approval IDs; any other text clears both the type and the ID,
    ''' which leaves txtCCBApprovalID empty, so Sync then asks for a type of care.
    ''' </summary>
    Private Sub cmbApprovalType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbApprovalType.SelectedIndexChanged
        If cmbApprovalType.Text = "BSC" Then
            SelectedTypeOfCare = "BSC"
            SelectedApprovalID = clsCentreDetails.ServiceCCBApprovalIDBSC
        ElseIf cmbApprovalType.Text = "ASC" Then
            SelectedTypeOfCare = "ASC"
            SelectedApprovalID = clsCentreDetails.ServiceCCBApprovalIDASC
        ElseIf cmbApprovalType.Text = "VAC" Then
            SelectedTypeOfCare = "VAC"
            SelectedApprovalID = clsCentreDetails.ServiceCCBApprovalIDVAC
        Else
            SelectedTypeOfCare = ""
            SelectedApprovalID = ""
        End If
        ' The text box is updated before ApprovalChanged because that method reads the ID from it.
        txtCCBApprovalID.Text = SelectedApprovalID
        ApprovalChanged()

        'Obtain Authorised Persons Details
        Try
            ' The inner and outer catches both show a message and exit, so a failed lookup skips
            ' FormatGrid and the Period list keeps the previous type's values.
            SetAuthorisedPersonDetails(txtCCBApprovalID.Text, Nothing)
            Try
                SetAuthorisedPersonDetails(txtCCBApprovalID.Text, Nothing)
                txtAuthorisedPersonFirstname.Text = clsCentreDetails.KMLoginFirstName
                txtAuthorisedPersonLastname.Text = clsCentreDetails.KMLoginLastName
                txtAuthorisedPersonID.Text = clsCentreDetails.AuthorisedPersonnelID
            Catch ex As Exception
                MsgBox("Had a problem retrieving Authorised Personnel Details", , "Are You Authorised?")
                Exit Sub
            End Try
        Catch ex As Exception
            MsgBox("Had a problem retrieving Authorised Personnel Details", , "Are You Authorised?")
            Exit Sub
        End Try

        ' Each missing authorised-person value stops the method before FormatGrid runs.
        If IsNothing(clsCentreDetails.AuthorisedPersonnelID) = True Then MsgBox("Had a problem retrieving Authorised Personnel Details", , "No Authorised ID") : Exit Sub
        If IsNothing(clsCentreDetails.AuthorisedPersonnelFirstName) = True Then MsgBox("Had a problem retrieving Authorised Personnel Details", , "No Authorised First Name") : Exit Sub
        If IsNothing(clsCentreDetails.AuthorisedPersonnelLastName) = True Then MsgBox("Had a problem retrieving Authorised Personnel Details", , "No Authorised Last Name") : Exit Sub
        FormatGrid()
    End Sub

    ''' <summary>
    ''' GetRow gives the grid's current row or Nothing when there is none, so clicking with no row
    ''' selected does nothing.
    ''' </summary>
    Private Sub btnDeleteFee_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteFee.Click

        Dim row As Janus.Windows.GridEX.GridEXRow
        row = GridFees.GetRow
        If Not IsNothing(row) Then
            row.Delete()
        End If

    End Sub

    ''' <summary>
    ''' Fills the contact name boxes from the matching dtPersonals row; choosing the blank first
    ''' entry gives a DBNull value and empties all four boxes.
    ''' </summary>
    Private Sub cmbContactPeron_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbMyChildContactPersonnelId.SelectedIndexChanged
        Dim drFound() As DataRow
        If Not cmbMyChildContactPersonnelId.SelectedValue Is Nothing AndAlso IsDBNull(cmbMyChildContactPersonnelId.SelectedValue) = False Then
            Dim personalId As String = CStr(cmbMyChildContactPersonnelId.SelectedValue)
            ' The ID is placed in a quoted DataTable.Select filter, which matches it as a string
            ' against CCMSPersonnelId.
            drFound = dtPersonals.Select("CCMSPersonnelId = '" & personalId & "'")
            If drFound.Length > 0 Then
                txtMyChildContactFirstname.Text = drFound(0)("Firstname").ToString
                txtMyChildContactLastname.Text = drFound(0)("Lastname").ToString

                ' Email and phone come from clsCentreDetails, so they are the same whichever
                ' person is picked.
                txtEmail.Text = clsCentreDetails.EmailAddress.ToString
                txtPhone.Text = clsCentreDetails.Phone.ToString
            End If
        Else
            txtMyChildContactFirstname.Text = ""
            txtMyChildContactLastname.Text = ""
            txtEmail.Text = ""
            txtPhone.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Sends the fee header and the complete grid rows to the UpdateFees operation and shows the
    ''' service's messages.
    ''' </summary>
    Private Sub butUpload_Click(sender As System.Object, e As System.EventArgs) Handles butUpload.Click
        'Check if a Authorised Persons has been chosen
        If IsNothing(cmbMyChildContactPersonnelId.SelectedValue) = True _
            Or IsDBNull(cmbMyChildContactPersonnelId.SelectedValue) = True _
        Then
            MsgBox("Contact Details Required", , "Contact Details")
            Exit Sub
        End If

        'Provider Details
        Dim CCBApprovalService As New EVNEFEN.CCBApprovalInterface.FaCSIACCBApprovalInterface
        Dim InputParameters As New EVNEFEN.CCBApprovalInterface.UpdateFees_Input
        Dim FeeDetails As New EVNEFEN.CCBApprovalInterface.UpdateFeeHeader
        Dim OutputParameters As New EVNEFEN.CCBApprovalInterface.UpdateFees_Output
        Dim UpFeeList As New ArrayList
        'Security credentials.
        Dim FaCSIACredential As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

        ' The credential and policy are set on the proxy before its URL and before the call; Sync
        ' uses the same setup.
        CCBApprovalService.SetClientCredential(Of UsernameToken)(FaCSIACredential)

        Dim pcy As New Policy
        pcy.Assertions.Add(New UsernameOverTransportAssertion())
        CCBApprovalService.SetPolicy(pcy)

        'Set the URL of the web service from the IRMS site to run off.
        CCBApprovalService.Url = gblFaCSIA_URL

        ' Each request gets a fresh GUID as its transaction ID.
        InputParameters.TransactionId = System.Guid.NewGuid().ToString()
        InputParameters.SourceSystemCode = gblSourceSystemCode
        InputParameters.CCBApprovalId = txtCCBApprovalID.Text
        InputParameters.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        InputParameters.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
        InputParameters.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID

        'Fees Details - Storing the upload value in variables so wouldnt compromise the dataset value.    
        Dim DOE As Date = dtpDOE.Value.ToString("dd\/MM\/yyyy")
        FeeDetails.DoE = DOE
        ' With the XML serializer's Specified pattern, DoE is sent only when the date picker's
        ' checkbox is ticked.
        FeeDetails.DoESpecified = dtpDOE.Checked

        FeeDetails.TransportService = cmbTransportService.Text
        FeeDetails.EducationalPrograms = cmbEducationalPrograms.Text
        FeeDetails.ExcursionIncursion = cmbExcursionIncursion.Text
        ' A result of 0 from NumCheck sends AdditionalLevy "N" with an amount of 0.0; any other
        ' result sends "Y" with the text converted by CDec, which throws on non-numeric text
        ' before the Try below is reached.
        If NumCheck(txtLevyAmount.Text) = 0 Then
            FeeDetails.AdditionalLevy = "N"
            FeeDetails.LevyAmountSpecified = True
            FeeDetails.LevyAmount = 0.0
        Else
            FeeDetails.AdditionalLevy = "Y"
            FeeDetails.LevyAmountSpecified = True
            FeeDetails.LevyAmount = CDec(txtLevyAmount.Text)
        End If
        FeeDetails.Email = txtEmail.Text
        FeeDetails.Phone = txtPhone.Text
        FeeDetails.Website = txtWebsite.Text
        FeeDetails.MyChildContactPersonnelId = cmbMyChildContactPersonnelId.SelectedValue.ToString
        FeeDetails.AdditionalComments = txtAdditionalComments.Text
        'Collect grid Details
        Dim FeeRow As EVNEFEN.CCBApprovalInterface.Fees
        ' Each grid row becomes one UpdateFees entry only if AgeGroup, Period and RateMin all have
        ' text, so a row with "0 - 12 Months" and "Hourly" but a blank rate is left out of the
        ' request without any warning.
        For Each DataGridRow As Janus.Windows.GridEX.GridEXRow In GridFees.GetRows
            ' This Fees object is created on every pass but never added to the list; only
            ' FeesDetail is.
            FeeRow = New EVNEFEN.CCBApprovalInterface.Fees
            'Add each row from the above datarow(s).
            Dim DataComplete As Boolean = False
            If DataGridRow.Cells("AgeGroup").Text > "" AndAlso DataGridRow.Cells("Period").Text > "" AndAlso DataGridRow.Cells("RateMin").Text > "" Then
                DataComplete = True
            End If
            If DataComplete = True Then
                Dim FeesDetail As New EVNEFEN.CCBApprovalInterface.UpdateFees
                FeesDetail.AgeGroup = DataGridRow.Cells("AgeGroup").Text
                FeesDetail.Period = DataGridRow.Cells("Period").Text
                FeesDetail.RateMin = CDec(DataGridRow.Cells("RateMin").Text)
                ' Only FamilyDayCare sends its own RateMax; every other type sends RateMin twice,
                ' so a rate of 95.50 goes out as min 95.50 and max 95.50.
                If clsCentreDetails.CentreType = TypeOfCentre.FamilyDayCare Then
                    FeesDetail.RateMax = CDec(DataGridRow.Cells("RateMax").Text)
                Else
                    FeesDetail.RateMax = CDec(DataGridRow.Cells("RateMin").Text)
                End If

                ' IIf tests each checkbox cell's Value as a Boolean and maps True to "Y" and False
                ' to "N".
                FeesDetail.NappiesIncluded = IIf(DataGridRow.Cells("NappiesIncluded").Value, "Y", "N")
                FeesDetail.BreakfastIncluded = IIf(DataGridRow.Cells("BreakfastIncluded").Value, "Y", "N")
                FeesDetail.MorningTeaIncluded = IIf(DataGridRow.Cells("MorningTeaIncluded").Value, "Y", "N")
                FeesDetail.LunchIncluded = IIf(DataGridRow.Cells("LunchIncluded").Value, "Y", "N")
                FeesDetail.AfternoonTeaIncluded = IIf(DataGridRow.Cells("AfternoonTeaIncluded").Value, "Y", "N")
                FeesDetail.OtherMealsIncluded = IIf(DataGridRow.Cells("OtherMealsIncluded").Value, "Y", "N")
                UpFeeList.Add(FeesDetail)
            End If

        Next

        InputParameters.UpdateFeeHeader = FeeDetails

        Try
            ' ToArray with the element type turns the untyped ArrayList into the UpdateFees()
            ' array the request field needs; an empty list gives an empty array.
            InputParameters.UpdateFeeHeader.ListOfUpdateFees = CType(UpFeeList.ToArray(GetType(UpdateFees)), UpdateFees())
            ' In debug mode the request is passed to ConvertWSDLtoXML with the name
            ' "UpdateFeesRequest" before it is sent.
            If RunInDebugMode Then ConvertWSDLtoXML(InputParameters, "UpdateFeesRequest")
            OutputParameters = CCBApprovalService.UpdateFees(InputParameters)


            ' A positive ReturnCode first shows ReturnError under "Uploading Failed";
            ' ReturnMessage is then shown whenever the call returns.
            If OutputParameters.ReturnCode > 0 Then 'ReturnCode 1 = success
                MsgBox(OutputParameters.ReturnError, , "Uploading Failed")
            End If
            MsgBox(OutputParameters.ReturnMessage.ToString())
        Catch ex As Exception
            ' The catch also covers exceptions from the service call itself, and it shows
            ' ReturnMessage from whatever OutputParameters holds at that moment.
            MsgBox(ex.Message & vbNewLine & OutputParameters.ReturnMessage, , "Uploading Failed")
        End Try


    End Sub

    ''' <summary>
    ''' Fetches the approval from the service and loads the current fee header into the form
    ''' controls and its fees into the grid.
    ''' </summary>
    Private Sub ButSync_Click(sender As System.Object, e As System.EventArgs) Handles ButSync.Click

        ' With no approval ID there is nothing to query, which is also the case after an unknown
        ' or blank type-of-care choice.
        If txtCCBApprovalID.Text.Length = 0 Then
            MsgBox("Type of Care needs to be selected", , "Type Of Care")
            Exit Sub
        End If

        Dim CCBApprovalService As New EVNEFEN.CCBApprovalInterface.FaCSIACCBApprovalInterface
        Dim InputParameters As New EVNEFEN.CCBApprovalInterface.QueryCCBApproval_Input
        Dim OutputParameters As New EVNEFEN.CCBApprovalInterface.QueryCCBApproval_Output
        Dim pcy As New Policy
        pcy.Assertions.Add(New UsernameOverTransportAssertion())
        Dim FaCSIACredential As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)
        'Set credentials on the CCBApprovalService object.
        CCBApprovalService.SetClientCredential(Of UsernameToken)(FaCSIACredential)

        CCBApprovalService.SetPolicy(pcy)
        'Set the URL of the web service from the IRMS site to run off.
        CCBApprovalService.Url = gblFaCSIA_URL

        InputParameters.TransactionId = System.Guid.NewGuid().ToString()
        InputParameters.SourceSystemCode = gblSourceSystemCode
        InputParameters.CCBApprovalId = txtCCBApprovalID.Text

        'Start Date Not Required On Query

        Try
            OutputParameters = CCBApprovalService.QueryCCBApproval(InputParameters)
            Dim Approval As New EVNEFEN.CCBApprovalInterface.Approval
            Dim FeesHeader As New EVNEFEN.CCBApprovalInterface.FeeHeader
            Dim Feesdetail As New EVNEFEN.CCBApprovalInterface.Fees
            Approval = OutputParameters.Approval


            'Fees Header
            If IsNothing(FeesHeader) Then
                MsgBox("No Records Found",)
                Exit Sub
            End If

            ' Only headers marked Current "Y" are copied; if more than one is current, each one
            ' overwrites the controls and rebuilds the grid, so the last one wins.
            For Each Now_FeesHeader In Approval.ListOfFeeHeaders
                If Now_FeesHeader.Current = "Y" Then
                    txtCCBApprovalID.Text = Approval.CCBApprovalId.ToString
                    txtAuthorisedPersonFirstname.Text = Now_FeesHeader.UpdateAuthorisedPersonFirstName
                    txtAuthorisedPersonLastname.Text = Now_FeesHeader.UpdateAuthorisedPersonLastName
                    txtAuthorisedPersonID.Text = Now_FeesHeader.UpdateAuthorisedPersonId
                    'Note the strings dont import properly from the xml unless assigned to local variables
                    Dim StartDate As String = Now_FeesHeader.DoE
                    ' Date.Parse throws on text it cannot read, and the outer catch then reports
                    ' the error and skips the "Synchronise Complete" message.
                    dtpDOE.Value = Date.Parse(StartDate) ' what .Text does on .NET; Mono's wants the picker's own format
                    Dim EndDate As String = Now_FeesHeader.ExpiryDate
                    dtpExpiry.Value = Date.Parse(EndDate) ' what .Text does on .NET; Mono's wants the picker's own format
                    cmbTransportService.Text = Now_FeesHeader.TransportService.ToString
                    cmbEducationalPrograms.Text = Now_FeesHeader.EducationalPrograms.ToString
                    cmbExcursionIncursion.Text = Now_FeesHeader.ExcursionIncursion.ToString
                    txtLevyAmount.Text = Now_FeesHeader.LevyAmount.ToString
                    cmbFeeStatus.Text = Now_FeesHeader.FeeStatus.ToString
                    ' The combo is cleared instead of matched to a person, and the contact's names
                    ' and phone are written straight from the header.
                    cmbMyChildContactPersonnelId.Text = ""
                    txtMyChildContactFirstname.Text = Now_FeesHeader.MyChildContactFirstName
                    txtMyChildContactLastname.Text = Now_FeesHeader.MyChildContactLastName
                    txtPhone.Text = Now_FeesHeader.MyChildContactPhone
                    txtEmail.Text = Now_FeesHeader.Email
                    txtWebsite.Text = Now_FeesHeader.Website
                    txtAdditionalComments.Text = Now_FeesHeader.AdditionalCommentsForPublication

                    Dim GridRow As Integer = 0
                    ' The grid is emptied before each current header's fees are added, so rows
                    ' never pile up across syncs.
                    GridFees.ClearItems()
                    For Each Now_FeesDetail In Now_FeesHeader.ListOfFees
                        GridFees.AddItem()
                        GridFees.Refresh()
                        ' GridRow counts the rows added so far, so GetDataRows(GridRow) returns
                        ' the row that AddItem just created: the third fee goes into data row 2.
                        Dim Row As Janus.Windows.GridEX.GridEXRow = GridFees.GetDataRows(GridRow)
                        Row.BeginEdit()
                        ' Cells are written by position, so the grid's column order must stay
                        ' FeeDetailRowId, AgeGroup, Period, RateMin, RateMax and then the six meal
                        ' flags; reordering the columns would put values in the wrong cells.
                        Row.Cells(0).Value = Now_FeesDetail.FeeDetailRowId.ToString
                        Row.Cells(1).Value = Now_FeesDetail.AgeGroup.ToString
                        Row.Cells(2).Value = Now_FeesDetail.Period.ToString
                        Row.Cells(3).Value = Now_FeesDetail.RateMin.ToString
                        Row.Cells(4).Value = Now_FeesDetail.RateMax.ToString
                        ' Only "Y" ticks a meal checkbox; any other value leaves it unticked.
                        Row.Cells(5).Value = IIf(Now_FeesDetail.NappiesIncluded = "Y", True, False)
                        Row.Cells(6).Value = IIf(Now_FeesDetail.BreakfastIncluded = "Y", True, False)
                        Row.Cells(7).Value = IIf(Now_FeesDetail.MorningTeaIncluded = "Y", True, False)
                        Row.Cells(8).Value = IIf(Now_FeesDetail.LunchIncluded = "Y", True, False)
                        Row.Cells(9).Value = IIf(Now_FeesDetail.AfternoonTeaIncluded = "Y", True, False)
                        Row.Cells(10).Value = IIf(Now_FeesDetail.OtherMealsIncluded = "Y", True, False)
                        Row.EndEdit()
                        GridFees.Refresh()
                        GridRow += 1
                    Next
                End If
            Next
            ' Sorting and column sizing are turned on only after all rows are loaded, so rows are
            ' not re-sorted while they are being added by index.
            GridFees.AutomaticSort = True
            GridFees.AutoSizeColumns()
            GridFees.ColumnAutoResize = True

        Catch ex As Exception
            ' The service's ReturnError is added to the message when the output object carries
            ' one; in either case the method exits without the completion message.
            If Not IsNothing(OutputParameters.ReturnError) Then
                MsgBox(ex.Message & Chr(13) & OutputParameters.ReturnError.ToString, )
            Else
                MsgBox(ex.Message, )
            End If

            Exit Sub
        End Try

        MsgBox("Synchronise Complete")
    End Sub

    ''' <summary>
    ''' Queries the same service, then loads Approvals_FeesHeader and Approvals_FeesDetails through
    ''' OleDb into ds, removes the loaded rows, and adds one header row per returned fee header plus
    ''' one detail row per fee, with the grid bound to the header table.
    ''' </summary>
    Private Sub Old_ButSync_Click()

        If txtCCBApprovalID.Text.Length = 0 Then
            MsgBox("Type of Care needs to be selected", , "Type Of Care")
            Exit Sub
        End If

        Dim CCBApprovalService As New EVNEFEN.CCBApprovalInterface.FaCSIACCBApprovalInterface
        Dim InputParameters As New EVNEFEN.CCBApprovalInterface.QueryCCBApproval_Input
        Dim OutputParameters As New EVNEFEN.CCBApprovalInterface.QueryCCBApproval_Output

        Dim pcy As New Microsoft.Web.Services3.Design.Policy

        pcy.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion())

        Dim FaCSIACredential As New Microsoft.Web.Services3.Security.Tokens.UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, Microsoft.Web.Services3.Security.Tokens.PasswordOption.SendPlainText)

        'Set credentials on the CCBApprovalService object.
        CCBApprovalService.SetClientCredential(Of UsernameToken)(FaCSIACredential)

        CCBApprovalService.SetPolicy(pcy)

        'Set the URL of the web service from the IRMS site to run off.
        CCBApprovalService.Url = gblFaCSIA_URL

        InputParameters.TransactionId = System.Guid.NewGuid().ToString()
        InputParameters.SourceSystemCode = gblSourceSystemCode
        InputParameters.CCBApprovalId = txtCCBApprovalID.Text

        'Start Date Not Required On Query

        Try
            OutputParameters = CCBApprovalService.QueryCCBApproval(InputParameters)
            Dim Approval As New EVNEFEN.CCBApprovalInterface.Approval
            Dim FeesHeader As New EVNEFEN.CCBApprovalInterface.FeeHeader
            Dim Feesdetail As New EVNEFEN.CCBApprovalInterface.Fees
            Approval = OutputParameters.Approval


            'Fees Header
            If IsNothing(FeesHeader) Then
                MsgBox("No Records Found",)
                Exit Sub
            End If

            Using msconn As New OleDb.OleDbConnection(gblConnectionString)

                ' FillSchema runs before Fill so the table gets the source's columns and key
                ' before rows arrive, which lets the rows added later be set by column name.
                Using musda As New OleDb.OleDbDataAdapter("Select * From Approvals_FeesHeader", msconn)
                    Using ds
                        musda.FillSchema(ds, SchemaType.Source, "Approvals_FeesHeader")
                        musda.Fill(ds, "Approvals_FeesHeader")

                        Try
                            Using musdt As DataTable = ds.Tables("Approvals_FeesHeader")
                                ' Deleting each row and then calling AcceptChanges removes the
                                ' rows from the table, so the grid shows only the rows added from
                                ' the service.
                                For Each musri As DataRow In musdt.Rows
                                    musri.Delete()
                                Next
                                musdt.AcceptChanges()
                            End Using
                        Catch ex As Exception
                            MsgBox("Error while trying to remove existing Fee Header Details", , "Fee Header Details Not Updated")
                        End Try

                        ' The grid is bound before rows are added, so each added header row
                        ' appears through the binding.
                        GridFees.DataSource = ds.Tables("Approvals_FeesHeader")


                        For Each Now_FeesHeader In Approval.ListOfFeeHeaders

                            ' Rows.Add() with no arguments creates and appends an empty row, which
                            ' is then filled field by field; the rows go into the in-memory table,
                            ' and this method calls no adapter Update.
                            Dim drNew As DataRow = ds.Tables("Approvals_FeesHeader").Rows.Add()
                            drNew("CCBApprovalID") = Approval.CCBApprovalId.ToString
                            drNew("LastUpdatedOn") = Now_FeesHeader.LastUpdatedOn.ToShortDateString
                            drNew("AdditionalComments") = Now_FeesHeader.AdditionalComments
                            drNew("AdditionalCommentsForPublication") = Now_FeesHeader.AdditionalCommentsForPublication
                            ' The service's "Y"/"N" text is stored as a Boolean, and any value
                            ' other than "Y" becomes False.
                            drNew("AdditionalLevy") = IIf(Now_FeesHeader.AdditionalLevy.ToString = "Y", True, False)
                            drNew("ExpiryDate") = Now_FeesHeader.ExpiryDate
                            drNew("MyChildContactEmail") = Now_FeesHeader.MyChildContactEmail
                            drNew("Phone") = Now_FeesHeader.Phone
                            drNew("UpdateAuthorisedPersonFirstName") = Now_FeesHeader.UpdateAuthorisedPersonFirstName
                            drNew("UpdateAuthorisedPersonId") = Now_FeesHeader.UpdateAuthorisedPersonId
                            drNew("UpdateAuthorisedPersonLastName") = Now_FeesHeader.UpdateAuthorisedPersonLastName
                            drNew("IsCurrent") = IIf(Now_FeesHeader.Current.ToString = "Y", True, False)
                            drNew("FeeHeaderRowId") = Now_FeesHeader.FeeHeaderRowId
                            drNew("DoE") = Now_FeesHeader.DoE
                            drNew("ExpiryDate") = Now_FeesHeader.ExpiryDate
                            drNew("TransportService") = Now_FeesHeader.TransportService
                            drNew("EducationalPrograms") = Now_FeesHeader.EducationalPrograms
                            drNew("ExcursionIncursion") = Now_FeesHeader.ExcursionIncursion
                            drNew("LevyAmount") = Now_FeesHeader.LevyAmount
                            drNew("FeeStatus") = Now_FeesHeader.FeeStatus
                            drNew("MyChildContactPersonnelId") = Now_FeesHeader.MyChildContactPersonnelId
                            drNew("MyChildContactFirstName") = Now_FeesHeader.MyChildContactFirstName
                            drNew("MyChildContactLastName") = Now_FeesHeader.MyChildContactLastName
                            drNew("MyChildContactPhone") = Now_FeesHeader.MyChildContactPhone
                            drNew("Email") = Now_FeesHeader.Email
                            drNew("Website") = Now_FeesHeader.Website

                            ' This runs once per fee header, so the detail table is reloaded and
                            ' emptied each time before that header's fees are added.
                            Using msda2 As New OleDb.OleDbDataAdapter("Select * From Approvals_FeesDetails", msconn)
                                Using ds
                                    msda2.FillSchema(ds, SchemaType.Source, "Approvals_FeesDetails")
                                    msda2.Fill(ds, "Approvals_FeesDetails")

                                    Try
                                        Using msdt2 As DataTable = ds.Tables("Approvals_FeesDetails")
                                            ' Unlike the header table, AcceptChanges is not called
                                            ' here, so the deleted rows stay in the table in the
                                            ' Deleted state alongside the new rows.
                                            For Each msri2 As DataRow In msdt2.Rows
                                                msri2.Delete()
                                            Next

                                        End Using
                                    Catch ex As Exception
                                        MsgBox("Error while trying to remove existing Fee Details", , "Fee Details Not Updated")
                                    End Try
                                    For Each Now_FeesDetail In Now_FeesHeader.ListOfFees
                                        Dim drNew2 As DataRow = ds.Tables("Approvals_FeesDetails").Rows.Add()
                                        drNew2("CCBApprovalID") = Approval.CCBApprovalId.ToString
                                        drNew2("AfternoonTeaIncluded") = IIf(Now_FeesDetail.AfternoonTeaIncluded.ToString = "Y", True, False)
                                        drNew2("BreakfastIncluded") = IIf(Now_FeesDetail.BreakfastIncluded.ToString = "Y", True, False)
                                        drNew2("LunchIncluded") = IIf(Now_FeesDetail.LunchIncluded.ToString = "Y", True, False)
                                        drNew2("MorningTeaIncluded") = IIf(Now_FeesDetail.MorningTeaIncluded.ToString = "Y", True, False)
                                        drNew2("NappiesIncluded") = IIf(Now_FeesDetail.NappiesIncluded.ToString = "Y", True, False)
                                        drNew2("OtherMealsIncluded") = IIf(Now_FeesDetail.OtherMealsIncluded.ToString = "Y", True, False)
                                        drNew2("AgeGroup") = Now_FeesDetail.AgeGroup.ToString
                                        drNew2("FeeDetailRowId") = Now_FeesDetail.FeeDetailRowId.ToString
                                        drNew2("Period") = Now_FeesDetail.Period.ToString
                                        drNew2("RateMax") = Now_FeesDetail.RateMax
                                        drNew2("RateMin") = Now_FeesDetail.RateMin
                                        ' Each detail row carries its header's FeeHeaderRowId,
                                        ' which is what ties a fee back to its header row.
                                        drNew2("FeeHeaderRowID") = Now_FeesHeader.FeeHeaderRowId.ToString
                                    Next

                                End Using
                            End Using
                        Next
                    End Using
                End Using
            End Using

        Catch ex As Exception
            ' On any failure the message joins the exception text with ReturnError, and the
            ' completion message is skipped.
            MsgBox(ex.Message & Chr(13) & OutputParameters.ReturnError.ToString, )
            Exit Sub
        End Try

        MsgBox("Synchronise Complete")
    End Sub

End Class
