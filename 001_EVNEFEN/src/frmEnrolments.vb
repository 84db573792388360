Imports System.Data.OleDb
Imports EVNEFEN.CCMSEnrolmentInterface

Imports Microsoft.Web.Services3
Imports Microsoft.Web.Services3.Security.Tokens
Imports Microsoft.Web.Services3.Security
Imports Microsoft.Web.Services3.Design

''' <summary>
''' Form that lists visible children with their current CCMS enrolment for the selected type of
''' care. It downloads enrolment data from the government enrolment web service into the local
''' tables and sends new or formalised enrolments back. SelectedTypeOfCare and SelectedCCBApprovalID
''' are the shared state: the grid query, the upload and the synchronisation each set them from the
''' centre type, or for OSHC from cbTypeOfCare, before they use them.
''' </summary>
Public Class frmEnrolments
    ''' <summary>
    ''' Care-type code ("LDC", "OCC", "FDC", "Nanny Pilot" or the OSHC item text). FillListView uses
    ''' it to filter CCMSEnrolments.ServiceType in the grid query. It is also passed to every
    ''' enrolment-create call, so it must be set before an upload starts.
    ''' </summary>
    Private SelectedTypeOfCare As String
    ''' <summary>
    ''' Approval ID of the care type currently being uploaded or synchronised. The upload and sync
    ''' routines fill it from clsCentreDetails at their start. UpdateClientRefNos reads it later
    ''' during a sync, so it relies on that earlier assignment.
    ''' </summary>
    Private SelectedCCBApprovalID As String
    Private DisplayOption As String = ""
    Private SingleChildID As Long

    ''' <summary>
    ''' Grid column positions. Each must match the position of its column in the FillListView SELECT
    ''' list, counting from 0. For example, "Children.ID as ChildID" is the 21st selected column,
    ''' hence colChildID = 20, and ENID sits at 19 (colReference). If a column is added to or
    ''' reordered in that query, these indexes must move with it.
    ''' </summary>
    Private colChildsName As Integer = 0
    Private colChildDOB As Integer = 1
    Private colChildCRN As Integer = 2
    Private colGuardiansName As Integer = 3
    Private colGuardiansDOB As Integer = 4
    Private colGuardiansCRN As Integer = 5
    Private colEnrolmentID As Integer = 6
    Private colEnrolmentType As Integer = 7
    Private colStartDate As Integer = 8
    Private colEnrolmentStatus As Integer = 9
    Private colDeemed As Integer = 10
    Private colEndDate As Integer = 11
    Private colAdvance As Integer = 12
    Private colAdvanceAmount As Integer = 13
    Private colPercentage As Integer = 14
    Private colEligibleHours As Integer = 15
    Private colYTDAbs As Integer = 16
    Private colCCRMethod As Integer = 17

    Private colGovChildName As Integer = 18
    Private colReference As Integer = 19

    Private colChildID As Integer = 20

    Private CCBApprovalID As String

    ''' <summary>
    ''' DataRows from CCMSEnrolments whose CCB percentage changed during the last synchronisation.
    ''' Each row carries its previous value in the extra OriPercentage column. The list is cleared
    ''' at the start of every synchronisation, and the download buttons pass it to
    ''' frmChangedPercentages only when it is not empty.
    ''' </summary>
    Private ChangedPercentages As New ArrayList

    ''' <summary>
    ''' Sizes the form inside its parent, with a width capped at 1700 pixels. It prepares the date
    ''' pickers and combos, then loads the grid straight away for every centre type except OSHC.
    ''' OSHC must first pick BSC, ASC or VAC in cbTypeOfCare, and that selection triggers the load.
    ''' </summary>
    Private Sub frmQueryEnrolments_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Height = Me.ParentForm.ClientSize.Height - 250
        Me.Top = 0
        Me.Left = 0
        Me.Width = Math.Min(Me.ParentForm.ClientSize.Width - 50, 1700)

        dtpEnrolmentEndDate.Visible = False

        ' The import option and the single-enrolment download button depend on the same comparison
        ' of the upper-cased login password. One is shown when it matches and the other when it
        ' does not, so exactly one of the two is visible.
        chkImportOption.Visible = UCase(clsCentreDetails.KMLoginPassword) = "PASSWORD_PLACEHOLDER"
        btnDownloadSingle.Visible = (UCase(clsCentreDetails.KMLoginPassword) <> "PASSWORD_PLACEHOLDER")

        ' Start date for new enrolments is moved to the Monday returned by
        ' clsYearWeekDates.GetMondayDateFromDate for the picker's current date.
        dtpEnrolmentStartDate.Value = clsYearWeekDates.GetMondayDateFromDate(dtpEnrolmentStartDate.Value)

        LoadCombos()

        ' Default for the "updated since" filter is six months back and unchecked. It is
        ' overridden below when a previous successful synchronisation date is stored.
        dtpUpdatedSince.Value = Today.AddMonths(-6)
        dtpUpdatedSince.Checked = False

        dgvEnrolments.AllowUserToResizeColumns = True

        dgvEnrolments.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        lblReturnMessage.Visible = False
        lblProgress.Visible = False

        Select Case clsCentreDetails.CentreType

            Case TypeOfCentre.LongDayCare

                lblTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False

                FillListView()

            Case TypeOfCentre.Occasional

                lblTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False

                FillListView()

            Case TypeOfCentre.OSHC

                lblTypeOfCare.Visible = True
                cbTypeOfCare.Visible = True

            Case TypeOfCentre.FamilyDayCare

                lblTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False

                FillListView()
            Case TypeOfCentre.Nanny

                lblTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False

                FillListView()
        End Select

        ' EnrolmentUpdatedDate is written only after a synchronisation finishes without errors.
        ' When one exists, the filter is switched on and set one day before it. Example: last sync
        ' on 10 June gives a picker value of 9 June. The sync then subtracts 60 more days, so it
        ' asks for changes since 10 April.
        If clsCentreDetails.EnrolmentUpdatedDate > Date.MinValue Then
            dtpUpdatedSince.Visible = True
            dtpUpdatedSince.Checked = True
            dtpUpdatedSince.Value = clsCentreDetails.EnrolmentUpdatedDate.AddDays(-1)
        End If

        ' Sending enrolments is hidden when the centre has CCMS deactivated. Downloading stays
        ' available.
        butUploadEnrolments.Visible = (clsCentreDetails.DeactivateCCMS = False)


    End Sub

    ''' <summary>
    ''' Fills the registration-type combo with "Formal" first, which is the default selection, and
    ''' sets the care-type code and approval ID for single-type centres. For OSHC it turns
    ''' cbTypeOfCare into a two-column list. Each item holds the care code and that code's approval
    ''' ID, so the user chooses which approval the grid and uploads use.
    ''' </summary>
    Private Sub LoadCombos()

        cbTypeOfRegistration.Items.Add("Formal")
        cbTypeOfRegistration.Items.Add("Informal")
        cbTypeOfRegistration.Items.Add("AMEP/Other")
        cbTypeOfRegistration.Items.Add("Service SCCB")

        cbTypeOfRegistration.SelectedIndex = 0

        Select Case clsCentreDetails.CentreType

            Case TypeOfCentre.LongDayCare
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "LDC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC

            Case TypeOfCentre.Occasional
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "OCC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC

            Case TypeOfCentre.FamilyDayCare
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "FDC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC

            Case TypeOfCentre.OSHC

                ' Clearing the selection can raise SelectedIndexChanged and so call FillListView.
                ' That call exits early because the combo text is still empty at this point.
                cbTypeOfCare.SelectedIndex = -1
                cbTypeOfCare.Items.Clear()
                cbTypeOfCare.BorderStyle = MTGCComboBox.TipiBordi.FlatCustom
                cbTypeOfCare.LoadingType = MTGCComboBox.CaricamentoCombo.Manuale

                cbTypeOfCare.ColumnNum = 2

                cbTypeOfCare.ColumnWidth = "40;40"

                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("BSC",
                    clsCentreDetails.ServiceCCBApprovalIDBSC, "", ""))

                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("ASC",
                    clsCentreDetails.ServiceCCBApprovalIDASC, "", ""))

                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("VAC",
                    clsCentreDetails.ServiceCCBApprovalIDVAC, "", ""))

            Case TypeOfCentre.Nanny  'Nanny Pilot

                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "Nanny Pilot"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDNAN

        End Select

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the local database for the current care type. Every visible child is
    ''' listed, joined by LEFT OUTER JOIN to its enrolments of that service type. Children with no
    ''' enrolment therefore still appear, with blank enrolment columns. Without selectAll, only rows
    ''' whose enrolment has no end date are kept. After binding it also decides whether the
    ''' enrolment-advance report button is shown.
    ''' </summary>
    Private Sub FillListView(Optional selectAll As Boolean = False)

        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                SelectedTypeOfCare = "LDC"

            Case TypeOfCentre.Occasional
                SelectedTypeOfCare = "OCC"

            Case TypeOfCentre.FamilyDayCare
                SelectedTypeOfCare = "FDC"

            Case TypeOfCentre.Nanny
                SelectedTypeOfCare = "Nanny Pilot"

            Case TypeOfCentre.OSHC

                ' For OSHC nothing is loaded until a care type is chosen. This also covers the
                ' SelectedIndexChanged raised while LoadCombos clears the combo.
                If cbTypeOfCare.Text = "" Then
                    Exit Sub
                End If

                SelectedTypeOfCare = CType(cbTypeOfCare.SelectedItem, ListViewItem).Text

        End Select

        Dim dt As DataTable = New DataTable
        lblProgress.Visible = True
        lblProgress.Text = "Loading Grid . . . "
        ' DoEvents lets the "Loading Grid" label paint before the query blocks the UI thread.
        Application.DoEvents()

        Dim Sql As String


        ' The iif calls replace dates not later than 30/12/1899, the Access zero date, with blanks
        ' so unset dates show empty. The subquery renames FaCSIAEnrolmentID to EnrolmentID and ID
        ' to ENID; the column-index fields and the upload code read those names. Children.Visible
        ' = -1 keeps only visible children, since Access stores True as -1.
        Sql = " SELECT     Children.Surname & '  ' & Children.FirstName AS Child, iif(Children.DOB > #30/12/1899#,Children.DOB, '') as DOB, Children.CRN,  " &
              " Families.GuardiansSurname & '  ' & Families.GuardiansFirstName AS Guardian, " &
              "iif(Families.GuardiansDOB > #30/12/1899#,Families.GuardiansDOB,' ') AS GuardianDOB, Families.CRN AS G_CRN,  " &
              "Enrolments.EnrolmentID, Enrolments.Type, Enrolments.StartDate, Enrolments.Status, " &
              "iif(Enrolments.DeemedExitDate > #30/12/1899#,Enrolments.DeemedExitDate,' ') AS Deemed, " &
              "iif(Enrolments.EndDate > #30/12/1899#,Enrolments.EndDate,' ' ) as EndDate,  " &
              "Enrolments.RequestEnrolmentAdvance AS Advance, Enrolments.EnrolmentAdvanceAmount AS Amount, " &
              "Enrolments.CCBPercentage AS CCB,  " &
              "Enrolments.CCBEligibleHours AS EligibleHours, Enrolments.YTDAbsences as YTD_Abs,CCRMethod , Enrolments.GovChildName, " &
              "Enrolments.ENID,  Children.ID as ChildID," &
              "Children.IndigenousStatus, Children.ChildServiceClientID,  " &
              "Families.ParentGuardianServiceClientID,Families.ID as FamilyID," &
              "JetDetailsExist,FormalisedDate, GovParentName " &
              "FROM ((Families INNER JOIN  " &
              "Children ON Families.ID = Children.FamilyID) LEFT OUTER JOIN  " &
              "(SELECT     ServiceType, FaCSIAEnrolmentID AS EnrolmentID, Type, StartDate, Status, DeemedExitDate, EndDate, " &
              "RequestEnrolmentAdvance,  " &
              "EnrolmentAdvanceAmount, CCBPercentage, CCBEligibleHours, YTDAbsences, " &
              "ChildLastName & '  ' & ChildFirstName AS GovChildName,  " &
              "ID AS ENID, ChildID as EnrolmentChildID, JFAEligibilityDetailsRequest, JetDetailsExist,CCRMethod,FormalisedDate, " &
              "ParentGuardianLastName & ' ' &  ParentGuardianFirstName AS GovParentName " &
              "FROM        CCMSEnrolments  " &
              "WHERE   ServiceType = '" & SelectedTypeOfCare & "') Enrolments ON Children.ID = Enrolments.EnrolmentChildID)  " &
              "WHERE     (Children.Visible = - 1"


        ' Either closes the WHERE bracket as it is (all enrolments) or adds the open-ended filter.
        ' That filter accepts a zero end date or a null one. Null also covers children without any
        ' enrolment, because the outer join leaves them with null enrolment columns.
        If selectAll = True Then
            Sql = Sql & ")"
        Else
            Sql = Sql & " and (Enrolments.EndDate = #30/12/1899# or Enrolments.EndDate is null))"
        End If
        Sql = Sql &
              " ORDER BY Children.Surname & '  ' & Children.FirstName, " &
              "Families.GuardiansSurname & '  ' & Families.GuardiansFirstName, Enrolments.StartDate "

        Try
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(Sql, gblConnectionString)

            ' FillSchema loads column types and key information before Fill, so the bound table
            ' has the source's types for the format strings applied below.
            da.FillSchema(dt, SchemaType.Source)

            da.Fill(dt)
            dt.TableName = "Enrolments"

            With dgvEnrolments

                .DataSource = dt

                ' Formatting refers to columns by their SQL aliases ("CCB", "Amount"). Renaming
                ' those aliases in the query would make these lookups fail inside the Try.
                .Columns("CCB").DefaultCellStyle.Format = "##0.00"
                .Columns("CCB").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .Columns("Amount").DefaultCellStyle.Format = "C2"
                .Columns("Amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                lblProgress.Visible = False


                Dim SqlRetrive As String = ""

                ' Sums the GST-exclusive amounts of advance payment and acquittal lines per
                ' enrolment and approval, keeping only positive totals. Any such row means at
                ' least one enrolment still has an advance, which is the only condition for
                ' showing the print button.
                SqlRetrive = " SELECT Sum(CCMSPayments.GSTExclusiveAmount) AS SumOfGSTExclusiveAmount, " &
                "CCMSPayments.EnrolmentID, CCMSPayments.CCBApprovalId  " &
                "FROM CCMSPayments  " &
                "WHERE (((CCMSPayments.RemittanceDescription)= 'Enrolment advance acquittal')) Or (((CCMSPayments.RemittanceDescription)= 'Enrolment advance payment'))  " &
                "GROUP BY CCMSPayments.EnrolmentID, CCMSPayments.CCBApprovalId  " &
                "HAVING (((Sum(CCMSPayments.GSTExclusiveAmount)) > 0))  "

                Dim dtAdvance As DataTable = Vars.gblDBConnector.GetDataTable(SqlRetrive)


                butPrintEnrolmentAdv.Visible = dtAdvance.Rows.Count > 0


            End With

        Catch ex As Exception
            lblProgress.Visible = False
            MsgBox("Enrolment File " & vbCrLf & ex.Message, vbOKOnly, "Update Kindy Manager")
        End Try

    End Sub

    ''' <summary>
    ''' Makes sure a child and its family have service client IDs in CCMS. Blank local IDs get
    ''' generated values: child 123 in family 45 gets "KM-123Fam45" and the family gets "KM-45".
    ''' Both IDs are sent in an UpdateEnrolment request. Generated IDs are written locally only when
    ''' the service answers "OK", so a failed call changes nothing and the same IDs are produced
    ''' again next time. On failure the service message is left in gblEnrolmentReturnMessage.
    ''' </summary>
    Private Function UpdateClientRefNos(childId As Integer, familyId As Integer, ccbApprovalId As String, enrolmentId As String) As Boolean

        Dim childClientId As String = GetData("ChildServiceClientID", "Children", "ID = " & childId)
        Dim parentClientId As String = GetData("ParentGuardianServiceClientID", "Families", "ID = " & familyId)

        Dim childChanged As Boolean = False
        Dim parentChanged As Boolean = False

        If Trim(childClientId) = "" Then
            childClientId = "KM-" & childId & "Fam" & familyId
            childChanged = True
        End If

        If Trim(parentClientId) = "" Then
            parentClientId = "KM-" & familyId
            parentChanged = True
        End If

        ' The policy adds the WSE UsernameOverTransportAssertion, which attaches the username
        ' token built below to each request sent through this proxy.
        Dim p As New Policy
        p.Assertions.Add(New UsernameOverTransportAssertion)

        Dim selectedApprovalID As String = SelectedCCBApprovalID

        Dim userName As String = Nothing
        SetAuthorisedPersonDetails(selectedApprovalID, userName)

        Dim FaCSIAEnrolmentInterface As New EVNEFEN.CCMSEnrolmentInterface.FaCSIAEnrolmentInterface
        Dim input As New UpdateEnrolment_Input
        Dim output As New UpdateEnrolment_Output
        Dim EnrolmentUpdate As New EnrolmentUpdate
        Dim token As New UsernameToken(clsCentreDetails.CCMSLoginID, clsCentreDetails.CCMSPassword, PasswordOption.SendPlainText)

        FaCSIAEnrolmentInterface.SetClientCredential(token)
        FaCSIAEnrolmentInterface.Url = gblFaCSIA_URL

        ' Each request gets a new GUID as its transaction ID.
        input.TransactionId = Guid.NewGuid().ToString()
        input.SourceSystemCode = gblSourceSystemCode

        EnrolmentUpdate.AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
        EnrolmentUpdate.AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
        EnrolmentUpdate.AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID

        EnrolmentUpdate.CCBApprovalId = ccbApprovalId
        EnrolmentUpdate.FaCSIAEnrolmentId = enrolmentId
        EnrolmentUpdate.ChildServiceClientId = childClientId
        EnrolmentUpdate.ParentGuardianServiceClientId = parentClientId

        input.EnrolmentUpdate = EnrolmentUpdate

        FaCSIAEnrolmentInterface.SetPolicy(p)
        SetProxy(FaCSIAEnrolmentInterface)

        ' A communication failure is shown to the user and reported as False, and no local data is
        ' changed.
        Try
            output = FaCSIAEnrolmentInterface.UpdateEnrolment(input)

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False

        End Try

        ' "OK" is the only success answer. Any other text is kept in gblEnrolmentReturnMessage for
        ' the caller to display.
        If output.ReturnMessage.ToString = "OK" Then
            gblEnrolmentReturnMessage = " "
            If childChanged Then
                SetData("ChildServiceClientID", "Children", " ID = " & childId, "'" & childClientId & "'")
            End If

            If parentChanged Then
                SetData("ParentGuardianServiceClientID", "Families", " ID = " & familyId, "'" & parentClientId & "'")
            End If

            Return True
        Else
            gblEnrolmentReturnMessage = output.ReturnMessage
            Return False
        End If
    End Function

    ''' <summary>
    ''' Replaces the stored JFA eligibility rows for one enrolment with those in the downloaded
    ''' record, but only when the record's JFAEligibilityDetailsRequest is "Y". Otherwise existing
    ''' rows are left untouched. All old rows for the enrolment ID are deleted first and then one
    ''' row per JFA entry is inserted, so the table mirrors the latest download.
    ''' </summary>
    Private Sub ProcessJetDetails(enrolment As Enrolment)

        If enrolment.JFAEligibilityDetailsRequest <> "Y" Then
            'no details so exit
            Exit Sub
        End If

        Dim dbConnection As OleDbConnection = New OleDbConnection(gblConnectionString)

        dbConnection.Open()

        Try
            Dim oleDBCommand As OleDbCommand = New OleDbCommand("Delete from CCMSJFA where EnrolmentID = ?", dbConnection)
            ' A null enrolment ID is bound as an empty string, so the delete then matches only
            ' rows with an empty ID.
            oleDBCommand.Parameters.AddWithValue("?", If(enrolment.FaCSIAEnrolmentId, ""))
            oleDBCommand.ExecuteNonQuery()
            ' The same command object is reused for the inserts. Its parameters must be emptied
            ' before each row, because OleDb binds "?" markers by position and leftover values
            ' would shift every column.
            oleDBCommand.Parameters.Clear()

            Dim sql As String

            For Each jfa As JFAEligibility In enrolment.ListOfJFAEligibility

                Dim columns As New List(Of String)
                oleDBCommand.Parameters.Clear()

                AddInsertValue(oleDBCommand, columns, "ChgDate", Today)
                AddInsertValue(oleDBCommand, columns, "ChgUser", clsCentreDetails.KMLoginUserID & "")
                AddInsertValue(oleDBCommand, columns, "EnrolmentID", enrolment.FaCSIAEnrolmentId & "")

                ' Optional dates are added only when the service flags them as specified. When a
                ' flag is false the column is left out of the INSERT, so the database default
                ' applies instead of an empty value.
                If jfa.EndDateSpecified Then
                    AddInsertValue(oleDBCommand, columns, "EndDate", jfa.EndDate)
                End If


                If jfa.StartDateSpecified Then
                    AddInsertValue(oleDBCommand, columns, "StartDate", jfa.StartDate)
                End If

                AddInsertValue(oleDBCommand, columns, "Days", jfa.Days & "")
                AddInsertValue(oleDBCommand, columns, "Comments", jfa.Comments & "")

                If jfa.JFADetailsUpdatedSpecified Then
                    AddInsertValue(oleDBCommand, columns, "JFADetailsUpdated", jfa.JFADetailsUpdated)
                End If

                sql = BuildInsertSql("CCMSJFA", columns)

                oleDBCommand.CommandText = sql

                oleDBCommand.ExecuteNonQuery()

            Next


        Catch ex As Exception
            MsgBox(ex.Message)
            ' After the message the exception is rethrown, so the caller's processing of this
            ' enrolment does not continue silently. Finally still closes the connection.
            Throw
        Finally
            dbConnection.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Replaces the stored ISS case rows for one enrolment. It deletes the old cases and then, for
    ''' each downloaded case, inserts the case followed by its care hours and payment types. Each of
    ''' those helpers opens its own connection and clears its own rows for the case. An enrolment
    ''' with an empty case list keeps whatever is already stored.
    ''' </summary>
    Private Sub ProcessISCaseDetails(enrolment As Enrolment)


        If enrolment.ListOfISCases.Length = 0 Then
            'no details so exit
            Exit Sub
        End If

        Dim dbConnection As OleDbConnection = New OleDbConnection(gblConnectionString)
        dbConnection.Open()

        Dim sql As String

        ' remove all the details 
        Try
            Dim oleDBCommand As OleDbCommand = New OleDbCommand()

            oleDBCommand.Connection = dbConnection
            oleDBCommand.CommandText = "Delete from ISCase Where EnrolmentID = ?"
            oleDBCommand.Parameters.AddWithValue("?", If(enrolment.FaCSIAEnrolmentId, ""))

            oleDBCommand.ExecuteNonQuery()


        Catch ex As Exception
            ' A failed delete is only reported and processing goes on to the inserts. Old case
            ' rows may then remain next to the new ones.
            MsgBox("Error While Trying to Remove Old ISS Case Details. ", vbOKOnly, "Ignore Error ")
        End Try


        Try

            For Each ic As ISCase In enrolment.ListOfISCases

                ' A new command per case keeps parameter lists separate. The case row is inserted
                ' before its child tables are processed.
                Dim oleDBCommand As OleDbCommand = New OleDbCommand()
                Dim columns As New List(Of String)

                AddInsertValue(oleDBCommand, columns, "ISCaseID", ic.ISCaseId & "")
                AddInsertValue(oleDBCommand, columns, "EnrolmentID", enrolment.FaCSIAEnrolmentId & "")

                If ic.EndDateSpecified Then
                    AddInsertValue(oleDBCommand, columns, "ISCaseEndDate", ic.EndDate)
                End If

                AddInsertValue(oleDBCommand, columns, "ISCaseStartDate", ic.StartDate)
                AddInsertValue(oleDBCommand, columns, "ISCaseType", ic.Type & "")

                If ic.ReviewDateSpecified Then
                    AddInsertValue(oleDBCommand, columns, "ISReviewDate", ic.ReviewDate)
                End If

                AddInsertValue(oleDBCommand, columns, "Status", ic.Status & "")
                AddInsertValue(oleDBCommand, columns, "IPFirstName", ic.IPFirstName & "")
                AddInsertValue(oleDBCommand, columns, "IPLastName", ic.IPLastName & "")
                AddInsertValue(oleDBCommand, columns, "CCBApprovalID", enrolment.CCBApprovalId & "")
                AddInsertValue(oleDBCommand, columns, "NonFTFHoursBalance", TrimHourString(ic.ISNonFaceToFaceHrsBalance) & "")
                AddInsertValue(oleDBCommand, columns, "AllowedNonFTFHours", TrimHourString(ic.TotalISNonFaceToFaceHrsAllowed) & "")
                AddInsertValue(oleDBCommand, columns, "IARegion", TrimHourString(ic.IARegion) & "")
                AddInsertValue(oleDBCommand, columns, "IAOrgName", TrimHourString(ic.IAOrgName) & "")
                AddInsertValue(oleDBCommand, columns, "CareEnviromentName", TrimHourString(ic.CareEnvironmentName) & "")

                sql = BuildInsertSql("ISCase", columns)

                oleDBCommand.Connection = dbConnection
                oleDBCommand.CommandText = sql

                oleDBCommand.ExecuteNonQuery()

                ' Process Care Hours
                ProcessISCaseCareHours(enrolment, ic)

                'Process Payment Type
                ProcessISCaseCarePaymentType(enrolment, ic)

            Next

        Catch ex As Exception

            MsgBox(ex.Message)
            ' Errors while inserting cases or their details are shown, then rethrown to the
            ' caller, and the connection is closed in Finally.
            Throw


        Finally
            dbConnection.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Deletes the care-hour rows stored for this enrolment and case pair, then inserts one row per
    ''' CareHours entry. Rows belonging to other cases of the same enrolment are not touched.
    ''' </summary>
    Private Sub ProcessISCaseCareHours(enrolment As Enrolment, ic As ISCase)

        Dim dbConnection As OleDbConnection = New OleDbConnection(gblConnectionString)

        dbConnection.Open()

        ' remove all the details 
        Try
            Dim oleDBCommand As OleDbCommand = New OleDbCommand("Delete from ISCaseHours where FACSIAEnrolmentID = ? and ISCaseID=?", dbConnection)
            oleDBCommand.Parameters.AddWithValue("?", If(enrolment.FaCSIAEnrolmentId, ""))
            oleDBCommand.Parameters.AddWithValue("?", If(ic.ISCaseId, ""))

            oleDBCommand.ExecuteNonQuery()
            oleDBCommand.Parameters.Clear()

            Dim sql As String

            For Each ch As CareHours In ic.ListOfCareHours
                Dim columns As New List(Of String)
                oleDBCommand.Parameters.Clear()

                AddInsertValue(oleDBCommand, columns, "ISCaseID", ic.ISCaseId & "")
                AddInsertValue(oleDBCommand, columns, "FACSIAEnrolmentID", enrolment.FaCSIAEnrolmentId & "")
                AddInsertValue(oleDBCommand, columns, "DayOfCare", ch.DayOfCare & "")
                AddInsertValue(oleDBCommand, columns, "PaymentType", ch.PaymentType & "")
                AddInsertValue(oleDBCommand, columns, "DayHours", TrimHourString(ch.DayHours) & "")

                sql = BuildInsertSql("ISCaseHours", columns)

                oleDBCommand.CommandText = sql

                oleDBCommand.ExecuteNonQuery()
            Next

        Catch ex As Exception
            MsgBox(ex.Message)
            Throw

        Finally
            dbConnection.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Same delete-then-insert pattern as the care hours, keyed on enrolment and case, storing
    ''' period, hours, tolerance and balance for each SupportHours entry.
    ''' </summary>
    Private Sub ProcessISCaseCarePaymentType(enrolment As Enrolment, ic As ISCase)

        Dim dbConnection As OleDbConnection = New OleDbConnection(gblConnectionString)

        dbConnection.Open()


        ' remove all the details 
        Try
            Dim oleDBCommand As OleDbCommand = New OleDbCommand("Delete from ISCasePaymentType where FACSIAEnrolmentID = ? and ISCaseID=?", dbConnection)
            oleDBCommand.Parameters.AddWithValue("?", If(enrolment.FaCSIAEnrolmentId, ""))
            oleDBCommand.Parameters.AddWithValue("?", If(ic.ISCaseId, ""))

            oleDBCommand.ExecuteNonQuery()
            oleDBCommand.Parameters.Clear()

            Dim sql As String

            For Each ch As SupportHours In ic.ListOfSupportHours
                Dim columns As New List(Of String)
                oleDBCommand.Parameters.Clear()

                AddInsertValue(oleDBCommand, columns, "ISCaseID", ic.ISCaseId & "")
                AddInsertValue(oleDBCommand, columns, "FACSIAEnrolmentID", enrolment.FaCSIAEnrolmentId & "")
                AddInsertValue(oleDBCommand, columns, "PaymentType", ch.PaymentType & "")
                AddInsertValue(oleDBCommand, columns, "Period", ch.Period & "")
                AddInsertValue(oleDBCommand, columns, "Hours", TrimHourString(ch.Hours) & "")
                AddInsertValue(oleDBCommand, columns, "Tolerance", TrimHourString(ch.Tolerance) & "")
                AddInsertValue(oleDBCommand, columns, "Balance", TrimHourString(ch.Balance) & "")

                sql = BuildInsertSql("ISCasePaymentType", columns)

                oleDBCommand.CommandText = sql

                oleDBCommand.ExecuteNonQuery()
            Next

        Catch ex As Exception

            MsgBox(ex.Message)
            Throw

        Finally
            dbConnection.Close()
        End Try


    End Sub

    ''' <summary>
    ''' Adds a column name and its value as one positional parameter, keeping the names list and the
    ''' parameter list in the same order. BuildInsertSql turns that list into the column list of the
    ''' INSERT. Dates are bound as OleDbType.Date with the time part dropped. A Nothing value is
    ''' bound as an empty string rather than DBNull.
    ''' </summary>
    Private Shared Sub AddInsertValue(command As OleDbCommand, columns As List(Of String), name As String, value As Object)
        columns.Add(name)
        If TypeOf value Is Date Then
            command.Parameters.Add("?", OleDbType.Date).Value = CDate(value).Date
        Else
            command.Parameters.AddWithValue("?", If(value, ""))
        End If
    End Sub

    ''' <summary>
    ''' Builds a parameterised INSERT with one "?" per column. Columns ChgDate, ChgUser and
    ''' EnrolmentID give "insert into CCMSJFA (ChgDate, ChgUser, EnrolmentID) Values (?, ?, ?)". The
    ''' table and column names are inserted as text, so they must come from code, not from data.
    ''' </summary>
    Private Shared Function BuildInsertSql(table As String, columns As List(Of String)) As String
        Dim markers As New List(Of String)
        For i As Integer = 1 To columns.Count
            markers.Add("?")
        Next
        Return "insert into " & table & " (" & String.Join(", ", columns) & ") Values (" & String.Join(", ", markers) & ")"
    End Function

    ''' <summary>
    ''' Returns the CCMS enrolment ID in force for a child on a given date under the approval ID
    ''' matching the care type. The query keeps enrolments that started on or before the date and
    ''' end on or after it, or have a zero end date. It excludes cancelled and user-disabled ones
    ''' and sorts by start date descending. ExecuteScalar returns the first column of the first row,
    ''' so the most recently started match wins.
    ''' </summary>
    Public Function GetEnrolmentID(inChildID As Long, inDate As Date, TOC As Integer) As String

        Dim GetSQL As String
        Dim inApprovalId As String = ""
        Dim enrolmentID As String

        ' A care type not listed here leaves the approval ID empty, so the query can only match
        ' enrolments stored with an empty approval ID.
        Select Case TOC
            Case TypeOfCare.LongDayCare
                inApprovalId = clsCentreDetails.ServiceCCBApprovalIDLDC
            Case TypeOfCare.BeforeSchoolCare
                inApprovalId = clsCentreDetails.ServiceCCBApprovalIDBSC
            Case TypeOfCare.AfterSchoolCare
                inApprovalId = clsCentreDetails.ServiceCCBApprovalIDASC
            Case TypeOfCare.VacationalCare
                inApprovalId = clsCentreDetails.ServiceCCBApprovalIDVAC
            Case TypeOfCare.FamilyDayCare
                inApprovalId = clsCentreDetails.ServiceCCBApprovalIDFDC
            Case TypeOfCare.Nanny
                inApprovalId = clsCentreDetails.ServiceCCBApprovalIDNAN
        End Select

        GetSQL = " SELECT CCMSEnrolments.FaCSIAEnrolmentID, CCMSEnrolments.StartDate, CCMSEnrolments.EndDate, " &
                 "CCMSEnrolments.ChildID  " &
                 "From CCMSEnrolments  " &
                 "Where DateValue(CCMSEnrolments.StartDate) <= " & SqlDate(inDate) & " and " &
                 "(DateValue(CCMSEnrolments.EndDate) >= " & SqlDate(inDate) & " or " &
                 "CCMSEnrolments.EndDate = 0)  And CCMSEnrolments.ChildID = " & inChildID &
                 " And CCMSEnrolments.Status <> 'Cancelled' " &
                 " and DisabledByUser = " & False &
                 " And CCBApprovalID = '" & inApprovalId & "' ORDER BY CCMSEnrolments.StartDate Desc"

        Dim GetData As OleDbCommand = New OleDbCommand()
        Dim GetConnection As OleDbConnection = New OleDbConnection(gblConnectionString)

        GetData.Connection = GetConnection
        GetData.CommandText = GetSQL

        GetConnection.Open()

        ' ExecuteScalar gives Nothing when no row matches. dbNullCheck turns that result into the
        ' returned string.
        enrolmentID = dbNullCheck(GetData.ExecuteScalar())

        GetConnection.Close()

        Return enrolmentID

    End Function

    ''' <summary>
    ''' Returns the year-to-date absences of the child's most recently started Formal enrolment that
    ''' is neither cancelled nor disabled. NumCheck turns a missing result into a number before it
    ''' is returned as text.
    ''' </summary>
    Public Function GetYTDAbs(inChildID As Long) As String

        Dim GetSQL As String
        Dim enrolmentID As String


        GetSQL = " SELECT CCMSEnrolments.YTDAbsences  " &
                 "From CCMSEnrolments  " &
                 "Where CCMSEnrolments.ChildID = " & inChildID & " And CCMSEnrolments.Status <> 'Cancelled' " &
                 " And CCMSEnrolments.Type = 'Formal'  and DisabledByUser = " & False & " " &
                 "ORDER BY CCMSEnrolments.StartDate Desc"

        Dim GetData As OleDbCommand = New OleDbCommand()
        Dim GetConnection As OleDbConnection = New OleDbConnection(gblConnectionString)

        GetData.Connection = GetConnection
        GetData.CommandText = GetSQL

        GetConnection.Open()

        enrolmentID = NumCheck(GetData.ExecuteScalar())

        GetConnection.Close()

        Return enrolmentID

    End Function

    ''' <summary>
    ''' Runs a full synchronisation for the current care type, reloads the grid, and then lists any
    ''' active enrolments whose CCB percentage changed during that run.
    ''' </summary>
    Private Sub butDownloadEnrolments_Click(sender As Object, e As EventArgs) Handles butDownloadEnrolments.Click

        SynchronizeEnrolmentWithCCMS()

        FillListView()
        If ChangedPercentages.Count > 0 Then
            Dim f As frmChangedPercentages

            f = New frmChangedPercentages(ChangedPercentages)
            f.ShowDialog()

            f.Dispose()

        End If


    End Sub

    ''' <summary>
    ''' JFA eligibility is always switched on before an upload. The confirmation dialog then shows
    ''' "Yes" and Formal requests carry the flag.
    ''' </summary>
    Private Sub butUploadEnrolments_Click(sender As Object, e As EventArgs) Handles butUploadEnrolments.Click

        chkJFAEligibility.Checked = True

        UploadEnrolmentsNew()

        FillListView()

    End Sub

    ''' <summary>
    ''' Sends enrolments for every selected grid row using the registration type chosen in
    ''' cbTypeOfRegistration. First it resolves the approval ID from the centre type, then asks for
    ''' confirmation, then processes each row. A row is checked, gets service client IDs if it lacks
    ''' them, and goes to the create call for its registration type. Successful rows turn light
    ''' green, failed ones red. The first row refused by CanCreateEnrolment stops the whole batch.
    ''' </summary>
    Private Sub UploadEnrolmentsNew()

        Dim ExitCode, x As Boolean
        Dim elapsed As TimeSpan
        Dim startTime As DateTime = DateTime.Now
        Dim selectCount As Integer

        selectCount = 0
        lblReturnMessage.Visible = True
        lblReturnMessage.Text = ""


        x = True

        If dgvEnrolments.SelectedRows.Count = 0 Then
            MsgBox("    No records Selected...    ", vbInformation, "Please select a record(s) to send")
            Exit Sub
        End If

        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
            Case TypeOfCentre.Occasional
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
            Case TypeOfCentre.OSHC
                ' For OSHC the approval ID comes from the first column (BSC, ASC or VAC) of the
                ' selected combo item. A combo with no selection fails here, since SelectedItem is
                ' then Nothing.
                Select Case cbTypeOfCare.SelectedItem.Col1.ToString
                    Case "BSC"
                        SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDBSC
                    Case "ASC"
                        SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDASC
                    Case "VAC"
                        SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDVAC
                End Select
            Case TypeOfCentre.FamilyDayCare
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
            Case TypeOfCentre.Nanny
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDNAN
        End Select

        ' ReturnValue is reset before the confirmation dialog and read after it. A value of 2
        ' abandons the upload.
        ReturnValue = 0

        Dim frmEnrolmentsConfirm As New frmEnrolmentsConfirm

        With frmEnrolmentsConfirm
            .MyParentForm = Me
            .DisplayType = cbTypeOfRegistration.Text
            .DisplayDate = CDate(dtpEnrolmentStartDate.Text)
            .Anchor = AnchorStyles.Bottom

            If chkDisability.Checked Then
                .lblDisability.Text &= " Yes : " & dtpDisability.Value.ToString("dd\/MM\/yyyy")
            Else
                .lblDisability.Text &= " No "
            End If

            If chkSpecial.Checked Then
                .lblSpecial.Text &= " Yes : " & dtpSpecial.Value.ToString("dd\/MM\/yyyy")
            Else
                .lblSpecial.Text &= " No "
            End If

            ' Indigenous status in the dialog comes from the first selected row only, even when
            ' several rows are sent.
            .lblIndigineous.Text &= CType(dgvEnrolments.SelectedRows(0).DataBoundItem, DataRowView)("IndigenousStatus").ToString()

            If chkJFAEligibility.Checked Then
                .lblFJA.Text &= " Yes"
            Else
                .lblFJA.Text &= " No"
            End If

            .ShowDialog()

        End With

        frmEnrolmentsConfirm.Dispose()

        If ReturnValue = 2 Then
            lblReturnMessage.Text = "Action Cancelled"
            Exit Sub
        End If

        Application.DoEvents()

        For Each row As DataGridViewRow In dgvEnrolments.SelectedRows

            Dim CanCreateEnrolment As Boolean = True
            ' If the check refuses a row, the batch stops there. Rows before it keep their green
            ' or red colour, and the rows after it are not sent.
            CanCreateEnrolment = Me.CanCreateEnrolment(CInt(row.Cells(colChildID).Value), dtpEnrolmentStartDate.Value, SelectedCCBApprovalID)

            If CanCreateEnrolment = False Then
                ExitCode = False
                lblReturnMessage.ForeColor = Color.Red
                gblEnrolmentReturnMessage = "Enrolment Already on File"
                lblReturnMessage.Text = gblEnrolmentReturnMessage
                Exit For
            End If

            'Check If Child does not already have Children and Family ID - if so go and generate one
            Dim NewClientId As String

            ' A missing child client ID is generated, e.g. child 123 in family 45 becomes
            ' "KM-123Fam45". It is written both into the bound row, which the create calls below
            ' read, and into the Children table.
            If Trim(CType(row.DataBoundItem, DataRowView)("ChildServiceClientID").ToString) = "" Then
                NewClientId = "KM-" & row.Cells(colChildID).Value & "Fam" & row.Cells("FamilyID").Value
                CType(row.DataBoundItem, DataRowView)("ChildServiceClientID") = NewClientId
                SetData("ChildServiceClientID", "Children", " ID = " & row.Cells(colChildID).Value, "'" & NewClientId & "'")
            End If

            ' A missing family client ID becomes "KM-" followed by the family ID and is stored on
            ' the bound row and in Families.
            If Trim(CType(row.DataBoundItem, DataRowView)("ParentGuardianServiceClientID").ToString) = "" Then
                NewClientId = "KM-" & row.Cells("FamilyID").Value
                CType(row.DataBoundItem, DataRowView)("ParentGuardianServiceClientID") = NewClientId
                SetData("ParentGuardianServiceClientID", "Families", " ID = " & CType(row.DataBoundItem, DataRowView)("FamilyID"), "'" & NewClientId & "'")
            End If


            Select Case cbTypeOfRegistration.Text

                Case "Informal" 'No Code
                    If CanCreateEnrolment Then
                        ' Informal enrolments need no CRNs. The date-of-birth cells go through
                        ' DateCheck, so blank values are passed as converted dates instead of
                        ' failing a CDate cast.
                        ExitCode = EnrolmentsCreate_Informal(cbTypeOfRegistration.Text,
                                                         DateCheck(row.Cells(colChildDOB).Value),
                                                         DateCheck(row.Cells(colGuardiansDOB).Value),
                                                         CDate(dtpEnrolmentStartDate.Text),
                                                         SelectedCCBApprovalID,
                                                         SelectedTypeOfCare,
                                                         IIf(chkRequestAdvance.CheckState = CheckState.Checked, "Y", "N"),
                                                         row.Cells("ChildID").Value,
                                                         CType(row.DataBoundItem, DataRowView)("ChildServiceClientID").ToString,
                                                            CType(row.DataBoundItem, DataRowView)("ParentGuardianServiceClientID").ToString,
                                                            CType(row.DataBoundItem, DataRowView)("IndigenousStatus").ToString,
                                                            chkDisability.Checked,
                                                            dtpDisability.Value,
                                                            chkSpecial.Checked,
                                                            dtpSpecial.Value)
                    End If

                    If ExitCode = True Then
                        If ExitCode = x Then
                            Try
                                row.Selected = False
                                row.DefaultCellStyle.BackColor = Color.LightGreen

                                row.Selected = False
                                selectCount = selectCount + 1
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                    Else
                        row.Selected = False
                        row.DefaultCellStyle.BackColor = Color.Red
                        lblReturnMessage.ForeColor = Color.Red
                        lblReturnMessage.Text = gblEnrolmentReturnMessage

                    End If

                Case "Formal"


                    ' EnrolmentStatus actually holds the existing enrolment's Type column. An
                    ' existing enrolment that ended before the new start date is treated as
                    ' absent: an end date of 1 March with a new start of 8 March resets it to "".
                    ' A Formal request is then allowed.
                    Dim EnrolmentStatus As String = dbNullCheck(row.Cells(colEnrolmentType).Value)
                    Dim EndDate As Date = Date.MinValue
                    EndDate = DateCheck(CType(row.DataBoundItem, DataRowView)("EndDate"))

                    If EndDate <> Date.MinValue Then
                        If EndDate.Date < dtpEnrolmentStartDate.Value Then
                            EnrolmentStatus = ""
                        End If
                    End If

                    ' Only these existing types, or none, allow a Formal enrolment. Any other type
                    ' value refuses the row with the generic "Unable to Enrol" message.
                    If EnrolmentStatus = "" OrElse
                            EnrolmentStatus = "Informal" OrElse
                            EnrolmentStatus = "Formal" OrElse
                            EnrolmentStatus = "AMEP/Other" OrElse
                            EnrolmentStatus = "Disabled" OrElse
                            EnrolmentStatus = "Service SCCB" Then

                        ExitCode = True

                        ' Comparing a Date with Nothing tests for the default date, which is how
                        ' an invalid date from DateCheck is detected. The checks run in order and
                        ' each failure overwrites the message. If both dates and both CRNs are
                        ' bad, the user sees "Guardian CRN Missing".
                        If DateCheck(row.Cells(colGuardiansDOB).Value) = Nothing Then
                            gblEnrolmentReturnMessage = "Parent Date of Birth is Not Valid"
                            lblReturnMessage.ForeColor = Color.Red
                            ExitCode = False
                        End If

                        If DateCheck(row.Cells(colChildDOB).Value) = Nothing Then
                            gblEnrolmentReturnMessage = "Child Date of Birth is Not Valid"
                            lblReturnMessage.ForeColor = Color.Red
                            ExitCode = False
                        End If

                        If IsDBNull(row.Cells(colChildCRN).Value) Then
                            gblEnrolmentReturnMessage = "Child CRN Missing"
                            lblReturnMessage.ForeColor = Color.Red
                            ExitCode = False
                        End If

                        If IsDBNull(row.Cells(colGuardiansCRN).Value) Then
                            gblEnrolmentReturnMessage = "Guardian CRN Missing"
                            lblReturnMessage.ForeColor = Color.Red
                            ExitCode = False
                        End If

                        If ExitCode Then
                            ' The end date picker's value is always passed. chkIncludeEndDate
                            ' tells the create call whether to use it.
                            ExitCode = EnrolmentsCreate_Formal(cbTypeOfRegistration.Text,
                                                           CLng(row.Cells(colChildID).Value),
                                                           CStr(row.Cells(colChildCRN).Value),
                                                           CStr(row.Cells(colChildDOB).Value),
                                                           CStr(row.Cells(colGuardiansCRN).Value),
                                                           CDate(row.Cells(colGuardiansDOB).Value),
                                                           CDate(dtpEnrolmentStartDate.Text),
                                                           chkIncludeEndDate.Checked,
                                                           CDate(dtpEnrolmentEndDate.Text),
                                                           SelectedCCBApprovalID,
                                                           SelectedTypeOfCare,
                                                           IIf(chkRequestAdvance.CheckState = CheckState.Checked, "Y", "N"),
                                                            CType(row.DataBoundItem, DataRowView)("ChildServiceClientID").ToString,
                                                            CType(row.DataBoundItem, DataRowView)("ParentGuardianServiceClientID").ToString,
                                                            CType(row.DataBoundItem, DataRowView)("IndigenousStatus").ToString,
                                                            chkDisability.Checked,
                                                            dtpDisability.Value,
                                                            chkSpecial.Checked,
                                                            dtpSpecial.Value,
                                                          chkJFAEligibility.Checked)


                            If ExitCode = True Then

                                If ExitCode = x Then
                                    row.Selected = False
                                    row.DefaultCellStyle.BackColor = Color.LightGreen
                                    selectCount = selectCount + 1
                                End If
                            Else
                                row.Selected = False
                                row.DefaultCellStyle.BackColor = Color.Red
                                lblReturnMessage.ForeColor = Color.Red
                            End If
                        End If
                        ' The label shows whatever gblEnrolmentReturnMessage holds after the
                        ' checks and the create call, for both success and failure.
                        lblReturnMessage.Text = gblEnrolmentReturnMessage
                    Else
                        gblEnrolmentReturnMessage = "Unable to Enrol - Check DOB/CRNs/Type/Status "
                        lblReturnMessage.ForeColor = Color.Red
                        ExitCode = False
                        lblReturnMessage.Text = gblEnrolmentReturnMessage
                    End If


                ' AMEP/Other and Service SCCB need only valid dates of birth, not CRNs. On success
                ' the Type cell is set to "Modified" so the row stands out until the grid reloads.
                Case "AMEP/Other", "Service SCCB"
                    ExitCode = True

                    If DateCheck(row.Cells(colGuardiansDOB).Value) = Nothing Then
                        gblEnrolmentReturnMessage = "Parent Date of Birth is Not Valid"
                        lblReturnMessage.ForeColor = Color.Red
                        ExitCode = False
                    End If

                    If DateCheck(row.Cells(colChildDOB).Value) = Nothing Then
                        gblEnrolmentReturnMessage = "Child Date of Birth is Not Valid"
                        lblReturnMessage.ForeColor = Color.Red
                        ExitCode = False
                    End If

                    If ExitCode Then

                        ExitCode = EnrolmentsCreate_AMEPOther(cbTypeOfRegistration.Text,
                                                         CStr(row.Cells(colChildDOB).Value),
                                                         CDate(row.Cells(colGuardiansDOB).Value),
                                                         CDate(dtpEnrolmentStartDate.Text),
                                                         chkIncludeEndDate.Checked,
                                                         CDate(dtpEnrolmentEndDate.Text),
                                                         SelectedCCBApprovalID,
                                                         SelectedTypeOfCare,
                                                         IIf(chkRequestAdvance.CheckState = CheckState.Checked, "Y", "N"),
                                                          CLng(row.Cells(colChildID).Value),
                                                            CType(row.DataBoundItem, DataRowView)("ChildServiceClientID").ToString,
                                                            CType(row.DataBoundItem, DataRowView)("ParentGuardianServiceClientID").ToString,
                                                            CType(row.DataBoundItem, DataRowView)("IndigenousStatus").ToString,
                                                            chkDisability.Checked,
                                                            dtpDisability.Value,
                                                            chkSpecial.Checked,
                                                            dtpSpecial.Value)

                        If ExitCode = True Then
                            If ExitCode = x Then
                                row.Selected = False
                                row.DefaultCellStyle.BackColor = Color.LightGreen
                                row.Cells(colEnrolmentType).Value = "Modified"
                                selectCount = selectCount + 1
                            End If
                        Else
                            row.Selected = False
                            row.DefaultCellStyle.BackColor = Color.Red
                            lblReturnMessage.ForeColor = Color.Red
                        End If
                    End If
                    lblReturnMessage.Text = gblEnrolmentReturnMessage
            End Select

        Next

        Application.DoEvents()
        ' The timing text is built from the Minutes and Seconds parts of the elapsed span.
        elapsed = DateTime.Now - startTime
        lblProgress.Visible = True
        lblProgress.Text = "Time  " & elapsed.Minutes.ToString & " Minutes " & elapsed.Seconds.ToString &
                                   " Seconds    -   Records Uploaded  " & selectCount

        Application.DoEvents()

        MsgBox("This Screen will now refresh", vbOKOnly, "Process Complete")


    End Sub

    ''' <summary>
    ''' Decides from the government's current status whether a new enrolment may be made for a row.
    ''' A row with no enrolment ID may always proceed. Otherwise SynchronizeEnrolmentWithCCMS
    ''' fetches that single enrolment and hands back its status and end date by reference. Active,
    ''' Submitted and Suspended block the new enrolment. Exited allows it only when the new start is
    ''' after the end date, e.g. end 5 March and start 6 March. Cancelled allows it, and any other
    ''' status blocks it.
    ''' </summary>
    Private Function CanCreateNew(row As DataGridViewRow, startDate As Date) As Boolean

        Dim enrolmentEndDate As Date = Date.MaxValue

        Dim GovStatus As String = ""

        If Trim(row.Cells(colEnrolmentID).Value) = "" Then
            Return True
        End If

        'Get Current Details from CCMS
        SynchronizeEnrolmentWithCCMS(row.Cells(colEnrolmentID).Value, GovStatus, enrolmentEndDate)

        Select Case GovStatus
            Case "Active", "Submitted", "Suspended"
                Return False

            Case "Exited"
                Return startDate > enrolmentEndDate

            Case "Cancelled"
                Return True
            Case Else
                Return False

        End Select


    End Function

    ''' <summary>
    ''' Reads the child's stored enrolments under the given approval ID, latest end date first. It
    ''' returns whether a new enrolment may be sent, and UploadEnrolmentsNew stops its batch at the
    ''' first False.
    ''' </summary>
    Private Function CanCreateEnrolment(childId As Integer, startDate As Date, ApprovalID As String) As Boolean

        Dim sql As String = " select Status,StartDAte,EndDate from CCMSEnrolments where ChildID = " & childId & " and CCBApprovalID = '" & ApprovalID & "' order by EndDate Desc"

        If clsCentreDetails.KMLoginUserID = "1001" Then
            Return True
        End If


        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, gblConnectionString)
        Dim dt As DataTable = New DataTable

        da.Fill(dt)

        For Each row As DataRow In dt.Rows

            Select Case row("Status").ToString

                Case clsCentreDetails.KMLoginUserID = "1001"
                    Return True
                Case "Active", "Submitted", "Suspended"

                Case "Exited"

                Case "Cancelled"

            End Select

        Next

        Return True

    End Function

    ''' <summary>
    ''' Alternative upload routine with the same set-up and confirmation as UploadEnrolmentsNew. It
    ''' does not stop the batch on a refused row; each row is accepted or refused on its own. For
    ''' Formal requests it can also formalise an existing Informal enrolment instead of creating a
    ''' new one.
    ''' </summary>
    Private Sub UploadEnrolments()

        Dim ExitCode, x As Boolean
        Dim elapsed As TimeSpan
        Dim startTime As DateTime = DateTime.Now
        Dim selectCount As Integer

        selectCount = 0
        lblReturnMessage.Visible = True
        lblReturnMessage.Text = ""


        x = True

        If dgvEnrolments.SelectedRows.Count = 0 Then
            MsgBox("    No records Selected...    ", vbInformation, "Please select a record(s) to send")
            Exit Sub
        End If

        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
            Case TypeOfCentre.Occasional
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
            Case TypeOfCentre.OSHC
                Select Case cbTypeOfCare.SelectedItem.Col1.ToString
                    Case "BSC"
                        SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDBSC
                    Case "ASC"
                        SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDASC
                    Case "VAC"
                        SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDVAC
                End Select
            Case TypeOfCentre.FamilyDayCare
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
            Case TypeOfCentre.Nanny
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDNAN
        End Select

        ReturnValue = 0

        Dim frmEnrolmentsConfirm As New frmEnrolmentsConfirm

        With frmEnrolmentsConfirm
            .MyParentForm = Me
            .DisplayType = cbTypeOfRegistration.Text
            .DisplayDate = CDate(dtpEnrolmentStartDate.Text)
            .Anchor = AnchorStyles.Bottom

            If chkDisability.Checked Then
                .lblDisability.Text &= " Yes : " & dtpDisability.Value.ToString("dd\/MM\/yyyy")
            Else
                .lblDisability.Text &= " No "
            End If

            If chkSpecial.Checked Then
                .lblSpecial.Text &= " Yes : " & dtpSpecial.Value.ToString("dd\/MM\/yyyy")
            Else
                .lblSpecial.Text &= " No "
            End If

            .lblIndigineous.Text &= CType(dgvEnrolments.SelectedRows(0).DataBoundItem, DataRowView)("IndigenousStatus").ToString()

            If chkJFAEligibility.Checked Then
                .lblFJA.Text &= " Yes"
            Else
                .lblFJA.Text &= " No"
            End If

            .ShowDialog()

        End With

        frmEnrolmentsConfirm.Dispose()

        If ReturnValue = 2 Then
            lblReturnMessage.Text = "Action Cancelled"
            Exit Sub
        End If

        Application.DoEvents()
        For Each row As DataGridViewRow In dgvEnrolments.SelectedRows


            ExitCode = True


            Select Case cbTypeOfRegistration.Text

                Case "Informal" 'No Code

                    ' An Informal request is refused when the row already has an active, submitted
                    ' or suspended enrolment, or one of type AMEP/Other or Service SCCB. The only
                    ' exception is an existing Formal enrolment whose end date falls before the
                    ' new start date. Example: a Formal enrolment ending 5 March allows a new
                    ' start on 10 March.
                    If dbNullCheck(row.Cells(colEnrolmentStatus).Value) = "Active" Or
                            dbNullCheck(row.Cells(colEnrolmentStatus).Value) = "Submitted" Or
                            dbNullCheck(row.Cells(colEnrolmentStatus).Value) = "Suspended" Or
                            dbNullCheck(row.Cells(colEnrolmentType).Value) = "AMEP/Other" Or
                            dbNullCheck(row.Cells(colEnrolmentType).Value) = "Service SCCB" Then

                        Dim isEndDateRequired As Boolean = dbNullCheck(row.Cells(colEnrolmentType).Value) = "Formal"

                        If Not (isEndDateRequired And DateCheckMax(row.Cells(colEndDate).Value) < dtpEnrolmentStartDate.Value.Date) Then

                            ExitCode = False
                            lblReturnMessage.ForeColor = Color.Red
                            gblEnrolmentReturnMessage = "Enrolment Already on File"
                        End If
                    End If


                    If ExitCode Then
                        ExitCode = EnrolmentsCreate_Informal(cbTypeOfRegistration.Text,
                                                         DateCheck(row.Cells(colChildDOB).Value),
                                                         DateCheck(row.Cells(colGuardiansDOB).Value),
                                                         CDate(dtpEnrolmentStartDate.Text),
                                                         SelectedCCBApprovalID,
                                                         SelectedTypeOfCare,
                                                         IIf(chkRequestAdvance.CheckState = CheckState.Checked, "Y", "N"),
                                                         row.Cells("ChildID").Value,
                                                         CType(row.DataBoundItem, DataRowView)("ChildServiceClientID").ToString,
                                                         CType(row.DataBoundItem, DataRowView)("ParentGuardianServiceClientID").ToString,
                                                         CType(row.DataBoundItem, DataRowView)("IndigenousStatus").ToString,
                                                          chkDisability.Checked,
                                                            dtpDisability.Value,
                                                            chkSpecial.Checked,
                                                            dtpSpecial.Value)
                    End If


                    If ExitCode = True Then
                        If ExitCode = x Then
                            Try
                                row.Selected = False
                                row.DefaultCellStyle.BackColor = Color.LightGreen
                                row.Selected = False
                                selectCount = selectCount + 1
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        End If
                    Else
                        row.Selected = False
                        row.DefaultCellStyle.BackColor = Color.Red
                        lblReturnMessage.ForeColor = Color.Red
                        lblReturnMessage.Text = gblEnrolmentReturnMessage
                    End If

                Case "Formal"


                    Dim EnrolmentStatus As String = dbNullCheck(row.Cells(colEnrolmentType).Value)
                    Dim EndDate As Date = Date.MinValue
                    EndDate = DateCheck(CType(row.DataBoundItem, DataRowView)("EndDate"))

                    If EndDate <> Date.MinValue Then
                        If EndDate.Date < dtpEnrolmentStartDate.Value Then
                            EnrolmentStatus = ""
                        End If
                    End If

                    ' An existing Informal enrolment is not replaced. Instead it is formalised
                    ' through EnrolmentsFormalise using its stored IDs. Every other allowed type
                    ' leads to a new Formal enrolment.
                    If EnrolmentStatus <> "Informal" Then
                        If EnrolmentStatus = "" OrElse
                            EnrolmentStatus = "Formal" OrElse
                            EnrolmentStatus = "AMEP/Other" OrElse
                            EnrolmentStatus = "Disabled" OrElse
                            EnrolmentStatus = "Service SCCB" Then

                            ExitCode = True

                            If DateCheck(row.Cells(colGuardiansDOB).Value) = Nothing Then
                                gblEnrolmentReturnMessage = "Parent Date of Birth is Not Valid"
                                lblReturnMessage.ForeColor = Color.Red
                                ExitCode = False
                            End If

                            If DateCheck(row.Cells(colChildDOB).Value) = Nothing Then
                                gblEnrolmentReturnMessage = "Child Date of Birth is Not Valid"
                                lblReturnMessage.ForeColor = Color.Red
                                ExitCode = False
                            End If

                            If IsDBNull(row.Cells(colChildCRN).Value) Then
                                gblEnrolmentReturnMessage = "Child CRN Missing"
                                lblReturnMessage.ForeColor = Color.Red
                                ExitCode = False
                            End If

                            If IsDBNull(row.Cells(colGuardiansCRN).Value) Then
                                gblEnrolmentReturnMessage = "Guardian CRN Missing"
                                lblReturnMessage.ForeColor = Color.Red
                                ExitCode = False
                            End If

                            If dbNullCheck(row.Cells(colEnrolmentType).Value) = "Active" Or
                                    dbNullCheck(row.Cells(colEnrolmentType).Value) = "Submitted" Or
                                    dbNullCheck(row.Cells(colEnrolmentType).Value) = "Suspended" Then

                                gblEnrolmentReturnMessage = "Enrolment Already on File"
                                lblReturnMessage.ForeColor = Color.Red
                                ExitCode = False
                            End If

                            If ExitCode = True Or clsCentreDetails.KMLoginUserID = 100 Then
                                ExitCode = EnrolmentsCreate_Formal(cbTypeOfRegistration.Text,
                                                                    CLng(row.Cells(colChildID).Value),
                                                                   CStr(row.Cells(colChildCRN).Value),
                                                                   CStr(row.Cells(colChildDOB).Value),
                                                                   CStr(row.Cells(colGuardiansCRN).Value),
                                                                   CDate(row.Cells(colGuardiansDOB).Value),
                                                                   CDate(dtpEnrolmentStartDate.Text),
                                                                   chkIncludeEndDate.Checked,
                                                                   CDate(dtpEnrolmentEndDate.Text),
                                                                   SelectedCCBApprovalID,
                                                                   SelectedTypeOfCare,
                                                                   IIf(chkRequestAdvance.CheckState = CheckState.Checked, "Y", "N"),
                                                                    CType(row.DataBoundItem, DataRowView)("ChildServiceClientID").ToString,
                                                                    CType(row.DataBoundItem, DataRowView)("ParentGuardianServiceClientID").ToString,
                                                                  CType(row.DataBoundItem, DataRowView)("IndigenousStatus").ToString,
                                                                  chkDisability.Checked,
                                                                  dtpDisability.Value,
                                                                  chkSpecial.Checked,
                                                                  dtpSpecial.Value,
                                                                  chkJFAEligibility.Checked)

                                If ExitCode = True Then

                                    If ExitCode = x Then
                                        row.Selected = False
                                        row.DefaultCellStyle.BackColor = Color.LightGreen

                                        selectCount = selectCount + 1
                                    End If
                                Else
                                    row.Selected = False
                                    row.DefaultCellStyle.BackColor = Color.Red
                                    lblReturnMessage.ForeColor = Color.Red

                                End If
                            End If
                            lblReturnMessage.Text = gblEnrolmentReturnMessage

                        Else
                            gblEnrolmentReturnMessage = "Unable to Enrol - Check DOB/CRNs/Type/Status "
                            lblReturnMessage.ForeColor = Color.Red
                            ExitCode = False
                            lblReturnMessage.Text = gblEnrolmentReturnMessage
                        End If

                    Else

                        ' Formalising needs the CCMS enrolment ID already stored for the row.
                        ' Without it the user is told to refresh from the government system first.
                        gblEnrolmentReturnMessage = ""
                        ExitCode = True


                        If IsDBNull(row.Cells("EnrolmentID").Value) Then
                            gblEnrolmentReturnMessage = "Enrolment ID is Blank - Refresh From Government Computer"
                            ExitCode = False
                        End If


                        If DateCheck(row.Cells(colGuardiansDOB).Value) = Nothing Then
                            gblEnrolmentReturnMessage = "Parent Date of Birth is Not Valid"
                            lblReturnMessage.ForeColor = Color.Red
                            ExitCode = False
                        End If

                        If DateCheck(row.Cells(colChildDOB).Value) = Nothing Then
                            gblEnrolmentReturnMessage = "Child Date of Birth is Not Valid"
                            lblReturnMessage.ForeColor = Color.Red
                            ExitCode = False
                        End If

                        If IsDBNull(row.Cells(colChildCRN).Value) Then
                            gblEnrolmentReturnMessage = "Child CRN Missing"
                            ExitCode = False
                        End If

                        If IsDBNull(row.Cells(colGuardiansCRN).Value) Then
                            gblEnrolmentReturnMessage = "Guardian CRN Missing"
                            ExitCode = False
                        End If

                        If ExitCode Then
                            ' ENID is the local CCMSEnrolments row ID and EnrolmentID the CCMS
                            ' one. Both go to EnrolmentsFormalise together with the CRNs, the
                            ' dates of birth and the client IDs.
                            ExitCode = EnrolmentsFormalise(CLng(row.Cells("ENID").Value),
                                                           "Formal",
                                                           SelectedTypeOfCare,
                                                           CStr(row.Cells(colChildCRN).Value),
                                                           CStr(row.Cells(colGuardiansCRN).Value),
                                                           SelectedCCBApprovalID,
                                                           IIf(chkRequestAdvance.CheckState = CheckState.Checked, "Y", "N"),
                                                           CStr(row.Cells("EnrolmentID").Value),
                                                           CDate(row.Cells(colChildDOB).Value),
                                                           CDate(row.Cells(colGuardiansDOB).Value),
                                                           CType(row.DataBoundItem, DataRowView)("ChildServiceClientID").ToString,
                                                           CType(row.DataBoundItem, DataRowView)("ParentGuardianServiceClientID").ToString,
                                                           chkJFAEligibility.Checked)

                            If ExitCode = True Then

                                If ExitCode = x Then
                                    row.Selected = False
                                    row.DefaultCellStyle.BackColor = Color.LightGreen
                                    selectCount = selectCount + 1
                                End If
                            Else
                                row.Selected = False
                                row.DefaultCellStyle.BackColor = Color.Red
                                lblReturnMessage.ForeColor = Color.Red

                            End If
                        End If
                        lblReturnMessage.Text = gblEnrolmentReturnMessage
                    End If


                Case "AMEP/Other", "Service SCCB"
                    ExitCode = True

                    If dbNullCheck(row.Cells(colEnrolmentType)) = "Active" Or
                            dbNullCheck(row.Cells(colEnrolmentType)) = "Submitted" Or
                            dbNullCheck(row.Cells(colEnrolmentType)) = "Suspended" Then
                        ExitCode = False
                        lblReturnMessage.ForeColor = Color.Red
                        lblReturnMessage.Text = "Enrolment Already on File"
                    End If

                    If DateCheck(row.Cells(colGuardiansDOB).Value) = Nothing Then
                        gblEnrolmentReturnMessage = "Parent Date of Birth is Not Valid"
                        lblReturnMessage.ForeColor = Color.Red
                        ExitCode = False
                    End If

                    If DateCheck(row.Cells(colChildDOB).Value) = Nothing Then
                        gblEnrolmentReturnMessage = "Child Date of Birth is Not Valid"
                        lblReturnMessage.ForeColor = Color.Red
                        ExitCode = False
                    End If


                    If ExitCode = True Then
                        ExitCode = EnrolmentsCreate_AMEPOther(cbTypeOfRegistration.Text,
                                                         CStr(row.Cells(colChildDOB).Value),
                                                         CDate(row.Cells(colGuardiansDOB).Value),
                                                         CDate(dtpEnrolmentStartDate.Text),
                                                         chkIncludeEndDate.Checked,
                                                         CDate(dtpEnrolmentEndDate.Text),
                                                         SelectedCCBApprovalID,
                                                         SelectedTypeOfCare,
                                                         IIf(chkRequestAdvance.CheckState = CheckState.Checked, "Y", "N"),
                                                         CLng(row.Cells(colChildID).Value),
                                                         CType(row.DataBoundItem, DataRowView)("ChildServiceClientID").ToString,
                                                            CType(row.DataBoundItem, DataRowView)("ParentGuardianServiceClientID").ToString,
                                                            CType(row.DataBoundItem, DataRowView)("IndigenousStatus").ToString,
                                                            chkDisability.Checked,
                                                            dtpDisability.Value,
                                                            chkSpecial.Checked,
                                                            dtpSpecial.Value)

                        If ExitCode = True Then
                            If ExitCode = x Then
                                row.Selected = False
                                row.DefaultCellStyle.BackColor = Color.LightGreen
                                row.Cells(colEnrolmentType).Value = "Modified"
                                selectCount = selectCount + 1
                            End If
                        Else
                            row.Selected = False
                            row.DefaultCellStyle.BackColor = Color.Red
                            lblReturnMessage.ForeColor = Color.Red
                        End If
                    End If
                    lblReturnMessage.Text = gblEnrolmentReturnMessage
            End Select

        Next

        Application.DoEvents()
        elapsed = DateTime.Now - startTime
        lblProgress.Visible = True
        lblProgress.Text = "Time  " & elapsed.Minutes.ToString & " Minutes " & elapsed.Seconds.ToString &
                                   " Seconds    -   Records Uploaded  " & selectCount

        Application.DoEvents()

        MsgBox("This Screen will now refresh", vbOKOnly, "Process Complete")

    End Sub

    ''' <summary>
    ''' Flips the progress label's visibility on each tick, making it blink while the timer runs.
    ''' The synchronisation stops Timer1 when it ends.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs)
        lblProgress.Visible = (lblProgress.Visible = False)
    End Sub

    ''' <summary>
    ''' The end date picker is visible only while an end date is to be included.
    ''' </summary>
    Private Sub chkIncludeEndDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeEndDate.CheckedChanged
        dtpEnrolmentEndDate.Visible = chkIncludeEndDate.Checked
    End Sub

    ''' <summary>
    ''' Opens the JFA window for the double-clicked row's enrolment ID. Header clicks (row index -1)
    ''' and rows without an enrolment ID are ignored; a DBNull ID turns into "" and is skipped too.
    ''' </summary>
    Private Sub dgvEnrolments_CellContentDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvEnrolments.CellDoubleClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        If Not dgvEnrolments.Item("EnrolmentID", e.RowIndex).Value Is Nothing Then
            If dgvEnrolments.Item("EnrolmentID", e.RowIndex).Value.ToString <> "" Then
                Dim f As New frmJFA(dgvEnrolments.Item("EnrolmentID", e.RowIndex).Value)
                f.MdiParent = frmMDIParent
                f.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Highlights the enrolment ID cell in purple when the synchronisation recorded JFA details for
    ''' the enrolment (JetDetailsExist = "Y"). The else branch resets the colours explicitly, so a
    ''' cell whose flag no longer reads "Y" loses the purple. Rows with no bound data are skipped.
    ''' </summary>
    Private Sub dgvEnrolments_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvEnrolments.CellFormatting

        If Not dgvEnrolments.Columns(e.ColumnIndex).Name = "EnrolmentID" Then
            Exit Sub
        End If

        If dgvEnrolments.Rows(e.RowIndex).DataBoundItem Is Nothing Then
            Exit Sub
        End If
        If Trim(CType(dgvEnrolments.Rows(e.RowIndex).DataBoundItem, DataRowView)("JetDetailsExist").ToString) = "Y" Then

            dgvEnrolments.Rows(e.RowIndex).Cells("EnrolmentID").Style.BackColor = Color.Purple
            dgvEnrolments.Rows(e.RowIndex).Cells("EnrolmentID").Style.ForeColor = Color.White
        Else
            dgvEnrolments.Rows(e.RowIndex).Cells("EnrolmentID").Style.BackColor = Color.White
            dgvEnrolments.Rows(e.RowIndex).Cells("EnrolmentID").Style.ForeColor = Color.Black

        End If

    End Sub

    Private Sub dgvEnrolments_Click(sender As Object, e As EventArgs) Handles dgvEnrolments.Click
        lblProgress.Visible = False
        lblReturnMessage.Visible = False
    End Sub

    ''' <summary>
    ''' Choosing BSC, ASC or VAC reloads the grid for that care type.
    ''' </summary>
    Private Sub cbTypeOfCare_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTypeOfCare.SelectedIndexChanged
        FillListView()
        dgvEnrolments.Focus()
    End Sub

    ''' <summary>
    ''' Shows all enrolments for the care type, including ended ones, instead of only those without
    ''' an end date.
    ''' </summary>
    Private Sub btnDisplayAll_Click(sender As Object, e As EventArgs) Handles btnDisplayAll.Click

        FillListView(True)

    End Sub

    Private Sub chkDisability_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisability.CheckedChanged
        dtpDisability.Visible = chkDisability.Checked

    End Sub

    Private Sub chkSpecial_CheckedChanged(sender As Object, e As EventArgs) Handles chkSpecial.CheckedChanged
        dtpSpecial.Visible = chkSpecial.Checked
    End Sub


    ''' <summary>
    ''' Synchronises each selected row that has a CCMS enrolment ID, one request per enrolment. It
    ''' then reloads the grid and shows any percentage changes. Each call clears ChangedPercentages,
    ''' so only changes from the last row synchronised remain.
    ''' </summary>
    Private Sub btnDownloadSingle_Click(sender As Object, e As EventArgs) Handles btnDownloadSingle.Click

        For Each row As DataGridViewRow In dgvEnrolments.SelectedRows

            If Not IsDBNull(row.Cells(colEnrolmentID).Value) Then
                SynchronizeEnrolmentWithCCMS(CStr(row.Cells(colEnrolmentID).Value))
            End If

        Next
        FillListView()
        If ChangedPercentages.Count > 0 Then
            Dim f As frmChangedPercentages

            f = New frmChangedPercentages(ChangedPercentages)
            f.ShowDialog()

            f.Dispose()

        End If

    End Sub

    Private Sub cbTypeOfRegistration_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTypeOfRegistration.SelectedIndexChanged
        dgvEnrolments.Focus()
    End Sub

    ''' <summary>
    ''' Downloads enrolments for the current approval ID from the government service, page by page,
    ''' and merges them into CCMSEnrolments, Families and Children. With an enrolment ID only that
    ''' enrolment is requested. Status and EndDate return the values of the last enrolment
    ''' processed; EndDate keeps 31/12/9999 when no end date was sent. A run that ends without
    ''' errors stores today as EnrolmentUpdatedDate, which the next form load uses as its default
    ''' filter.
    ''' </summary>
    Private Sub SynchronizeEnrolmentWithCCMS(Optional EnrolmentID As String = Nothing, Optional ByRef Status As String = Nothing, Optional ByRef EndDate As Date = #12/31/9999#)
        ChangedPercentages.Clear()

        Dim ccbPassword As String
        Dim ccbLoginID As String

        Dim pageNumber As Integer
        Dim lastPage As Boolean

        Dim elapsed As TimeSpan
        Dim startTime As DateTime = DateTime.Now
        Dim selectCount As Integer = 0


        ccbLoginID = clsCentreDetails.CCMSLoginID
        ccbPassword = clsCentreDetails.CCMSPassword
        Dim ISCaseFailure As Boolean = False
        Dim syncIncomplete As Boolean = False

        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
            Case TypeOfCentre.Occasional
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
            Case TypeOfCentre.OSHC

                If cbTypeOfCare.Text = "" Then
                    MsgBox("Please Select a Valid Type of Care Before Synchronising - Thank You", vbOKOnly, "Type of Care")
                    Exit Sub
                End If

                Select Case cbTypeOfCare.SelectedItem.Col1.ToString
                    Case "BSC"
                        SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDBSC
                    Case "ASC"
                        SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDASC
                    Case "VAC"
                        SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDVAC
                End Select
            Case TypeOfCentre.FamilyDayCare
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
            Case TypeOfCentre.Nanny
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDNAN
        End Select

        ' Approval ID, login and password are all required. Trim turns a Nothing value into an
        ' empty string, so missing values are caught too.
        If Trim(SelectedCCBApprovalID) = "" Or Trim(ccbLoginID) = "" Or Trim(ccbPassword) = "" Then
            MsgBox("Details Required To Log on to Government Computer Not Provided", vbOKOnly, "Logon Details Required")
            Exit Sub
        End If

        If Trim(gblFaCSIA_URL) = "" Then
            MsgBox("Government URL Not Provided - Goto Setting then Database Location", vbOKOnly, "Logon Details Required")
            Exit Sub
        End If

        Dim p As New Policy
        p.Assertions.Add(New UsernameOverTransportAssertion)


        Dim FaCSIAEnrolmentInterface As New EVNEFEN.CCMSEnrolmentInterface.FaCSIAEnrolmentInterface
        Dim input As New QueryEnrolments_Input
        Dim output As New QueryEnrolments_Output
        Dim token As New UsernameToken(ccbLoginID, ccbPassword, PasswordOption.SendPlainText)

        FaCSIAEnrolmentInterface.SetClientCredential(token)
        FaCSIAEnrolmentInterface.Url = gblFaCSIA_URL

        input.TransactionId = Guid.NewGuid().ToString()
        input.SourceSystemCode = gblSourceSystemCode

        input.CCBApprovalId = SelectedCCBApprovalID
        input.PageSize = "100"
        input.UpdatedSinceSpecified = False

        ' A single-enrolment request ignores both date filters.
        If Trim(EnrolmentID) <> "" Then
            input.FACSIAEnrolmentId = EnrolmentID
        Else

            If Me.dtpUpdatedSince.Checked Then
                ' The change filter starts 60 days before the picked date, so changes close to the
                ' last run are fetched again. A picked date of 9 June sends 10 April.
                input.UpdatedSince = DateAdd(DateInterval.Day, -60, dtpUpdatedSince.Value)
                input.UpdatedSinceSpecified = True

            End If

            If dtpElligibilityUpdatedSince.Checked Then
                input.EligibilityUpdatedSince = dtpElligibilityUpdatedSince.Value
                input.EligibilityUpdatedSinceSpecified = True
            End If
        End If

        FaCSIAEnrolmentInterface.SetClientCredential(token)

        FaCSIAEnrolmentInterface.SetPolicy(p)

        Me.Cursor = Cursors.WaitCursor

        lblProgress.Visible = True
        lblProgress.Text = "Standby - Download in progress ... "
        Application.DoEvents()

        ' The whole CCMSEnrolments table is loaded into memory. Existing enrolments are matched
        ' against it by CCMS enrolment ID, and the command builder generates the SQL for added and
        ' changed rows. FillSchema loads the key information the command builder needs to generate
        ' those commands.
        Dim oleSelectCommand As String = "Select * from CCMSEnrolments "
        Dim oleDBDataAdapter As OleDbDataAdapter = New OleDbDataAdapter(oleSelectCommand, gblConnectionString)

        Dim oleDataSet As DataSet = New DataSet()

        Dim oleDBCommandBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(oleDBDataAdapter)

        oleDBDataAdapter.FillSchema(oleDataSet, SchemaType.Source, "FaCSIARegistrations")


        oleDBDataAdapter.Fill(oleDataSet, "FaCSIARegistrations")

        Dim existingFacsiaRegistrationsTable As DataTable

        existingFacsiaRegistrationsTable = oleDataSet.Tables("FaCSIARegistrations")

        ' OriPercentage exists only in memory. It holds the percentage before an update, so rows
        ' passed on through ChangedPercentages carry both old and new values.
        existingFacsiaRegistrationsTable.Columns.Add("OriPercentage", GetType(System.Decimal))

        ' Loop until we get the last page
        pageNumber = 0
        lastPage = False
        Dim rowCount As Integer = 1

        While Not lastPage

            ' Increment the page number
            pageNumber = pageNumber + 1
            input.PageNumber = pageNumber

            Try
                ' LastPage arrives as the text "true". Any network or service exception stops the
                ' whole synchronisation without recording a sync date.
                output = FaCSIAEnrolmentInterface.QueryEnrolments(input)
                lastPage = output.LastPage = "true"
            Catch ex As Exception
                MsgBox("Please check you are connected to the internet" & ex.Message, , "Unable to retreive data from CCMS")
                Me.Cursor = Cursors.Default
                Timer1.Stop()
                Exit Sub
            End Try


            If output.ReturnMessage = "OK" Then

                Dim currentIndex As Integer = 0

                Dim Type As String = ""

                Dim ParentGuardianCRN As String = ""
                Dim ParentGuardianID As Long = 0

                Dim ParentGuardianLastName As String = ""
                Dim ParentGuardianFirstName As String = ""
                Dim ParentGuardianDOB As DateTime

                Dim ChildCRN As String = ""
                Dim ChildID As Long = 0

                Dim ChildLastName As String = ""
                Dim ChildFirstName As String = ""
                Dim ChildDOB As DateTime

                Dim ChildGenderCode As String = ""

                Dim AddChild As Boolean = False
                Dim AddEnrolment As Boolean = False
                Dim AddParent As Boolean = True
                Dim UpdateEnrolment As Boolean = True
                Dim registrationImported As Boolean = True

                Dim ParentExist As Boolean
                Dim ChildExist As Boolean
                Dim EnrolmentExist As Boolean

                For currentIndex = 0 To output.ListOfEnrolments.Length - 1

                    Application.DoEvents()

                    ' The downloaded enrolment is matched to stored rows by CCMS enrolment ID.
                    ' Zero matches means new, one means update.
                    Dim CheckRows As DataRow() = existingFacsiaRegistrationsTable.Select("FaCSIAEnrolmentID = '" & output.ListOfEnrolments(currentIndex).FaCSIAEnrolmentId.ToString() & "'")
                    Dim YTD_Abs As Integer = 0

                    lblProgress.Text = "Standby - Download in progress ... " & rowCount
                    lblProgress.Update()

                    ' Overwritten for every enrolment, so after the loop the by-reference Status
                    ' and EndDate describe the last enrolment processed.
                    Status = output.ListOfEnrolments(currentIndex).Status

                    If output.ListOfEnrolments(currentIndex).EndDateSpecified Then
                        EndDate = output.ListOfEnrolments(currentIndex).EndDate
                    End If

                    rowCount = rowCount + 1

                    Dim ChildCRNChange As String
                    Dim ParentGuardianCRNChange As String

                    ' Duplicate local rows for one enrolment ID are all deleted from the database.
                    ' The user is asked to synchronise again, and the loop over this page ends. On
                    ' the next run the enrolment arrives as new.
                    If CheckRows.Length > 1 Then
                        Try
                            Dim oleDBCommand As OleDbCommand = New OleDbCommand()

                            oleDBCommand.Connection = New OleDbConnection(gblConnectionString)
                            oleDBCommand.Connection.Open()

                            oleDBCommand.CommandType = CommandType.Text
                            oleDBCommand.CommandText = "Delete * From CCMSEnrolments Where FaCSIAEnrolmentID = ?"
                            oleDBCommand.Parameters.AddWithValue("?", output.ListOfEnrolments(currentIndex).FaCSIAEnrolmentId.ToString())

                            oleDBCommand.ExecuteNonQuery()

                            oleDBCommand.Connection.Close()
                            oleDBCommand.Connection.Dispose()

                            CheckRows = existingFacsiaRegistrationsTable.Select("FaCSIAEnrolmentID = '" & output.ListOfEnrolments(currentIndex).FaCSIAEnrolmentId.ToString() & "'")
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Duplicate Enrolment")
                        End Try

                        MsgBox("Please Synchronize Again - Thank You", MsgBoxStyle.OkOnly, "Duplicate Enrolment Fixed")

                        Exit For
                    End If


                    Type = dbNullCheck(output.ListOfEnrolments(currentIndex).Type)

                    ParentGuardianCRN = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianCRN)
                    ' The family is looked up by the guardian CRN; NumCheck turns "not found" into
                    ' 0.
                    ParentGuardianID = NumCheck(GetData("ID", "Families", "CRN = '" & ParentGuardianCRN & "'"))

                    ParentGuardianLastName = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianLastName)
                    ParentGuardianFirstName = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianFirstName)

                    ParentGuardianDOB = DateCheck(output.ListOfEnrolments(currentIndex).ParentGuardianDateOfBirth)


                    registrationImported = False

                    ' New families and children are inserted only when the import option is ticked
                    ' and the enrolment starts after the "updated since" date. Otherwise unknown
                    ' people are skipped.
                    If chkImportOption.CheckState = CheckState.Checked Then
                        If output.ListOfEnrolments(currentIndex).StartDate > dtpUpdatedSince.Value Then
                            registrationImported = True
                        End If
                    End If

                    If CheckRows.Length = 0 Then
                        If registrationImported Then
                            AddEnrolment = True
                        End If
                    End If

                    ChildCRN = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildCRN)
                    ChildLastName = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildLastName)
                    ChildFirstName = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildFirstName)
                    ChildDOB = DateCheck(output.ListOfEnrolments(currentIndex).ChildDateOfBirth)

                    ' The child is found first by its service client ID. Failing that, it is found
                    ' by CRN, date of birth and the family just found.
                    ChildID = NumCheck(GetData("ID", "Children", "ChildServiceClientId = '" & output.ListOfEnrolments(currentIndex).ChildServiceClientId & "'"))

                    If ChildID = 0 Then
                        ChildID = NumCheck(GetData("ID", "Children", "CRN = '" & ChildCRN & "' and DOB = " & SqlDate(ChildDOB) & " and FamilyID = " & ParentGuardianID))
                    End If


                    ChildGenderCode = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildGender)

                    If Type = "Informal" Then
                        Dim serviceClientId As String = output.ListOfEnrolments(currentIndex).ChildServiceClientId
                        Dim ChildIDValue As Long
                        Dim FamilyIDValue As Long

                        ' Informal enrolments have no CRNs, so the child and family are taken from
                        ' a generated client ID. For "KM-123Fam45", "Fam" starts at position 7,
                        ' Mid from 4 for 3 characters gives child 123, and the text after "Fam"
                        ' gives family 45. Both IDs must still exist locally. Any other form of ID
                        ' sets both to 0.
                        If InStr(serviceClientId, "KM-", CompareMethod.Text) > 0 AndAlso serviceClientId.Length < 18 Then
                            ChildIDValue = NumCheck(Mid(serviceClientId, 4, InStr(serviceClientId, "Fam", CompareMethod.Text) - 4))
                            FamilyIDValue = NumCheck(Mid(serviceClientId, InStr(serviceClientId, "Fam", CompareMethod.Text) + 3))

                            ChildID = NumCheck(GetData("ID", "Children", "ID = " & ChildIDValue))
                            ParentGuardianID = NumCheck(GetData("ID", "Families", "ID = " & FamilyIDValue))
                        Else
                            ChildID = 0
                            ParentGuardianID = 0
                        End If
                    End If


                    ParentExist = ParentGuardianID > 0
                    ChildExist = ChildID > 0
                    EnrolmentExist = CheckRows.Length > 0

                    AddChild = False
                    AddEnrolment = False
                    AddParent = False

                    UpdateEnrolment = False
                    ChildCRNChange = ""
                    ParentGuardianCRNChange = ""

                    ' Decision table: parent and child known means the enrolment is updated if
                    ' stored, else added. A known parent with an unknown child adds the child when
                    ' importing is allowed. An unknown parent adds the family, and the child if
                    ' missing, when importing is allowed. The enrolment row itself is written only
                    ' when parent and child were both already known.
                    If ParentExist Then
                        AddParent = False

                        If ChildExist Then
                            AddChild = False

                            If EnrolmentExist Then
                                UpdateEnrolment = True
                            Else
                                AddEnrolment = True
                            End If
                        Else
                            If registrationImported Then
                                AddChild = True
                                'no child so can add back
                            End If
                        End If

                    Else

                        If registrationImported Then
                            AddParent = True
                            If Not ChildExist Then
                                AddChild = True
                            End If
                        End If

                    End If

                    If AddParent = True Then

                        Dim sql As String

                        ' The date of birth is placed in the SQL as a date literal. The names and
                        ' CRN are bound as positional parameters in the order of the columns.
                        sql = "Insert into Families  " &
                                                    "(GuardiansFirstName,  " &
                                                    "GuardiansSurname,  " &
                                                    "GuardiansDOB,  " &
                                                    "CRN,  " &
                                                    "Visible)  " &
                                                    "Values  " &
                                                    "(? ,  " &
                                                    "? ,  " &
                                                    " " & SqlDate(ParentGuardianDOB) & " ,  " &
                                                    "? ," & -1 & ")"

                        Try
                            Dim oleDBCommand As OleDbCommand = New OleDbCommand()

                            oleDBCommand.Connection = New OleDbConnection(gblConnectionString)
                            oleDBCommand.Connection.Open()

                            oleDBCommand.CommandType = CommandType.Text
                            oleDBCommand.CommandText = sql
                            oleDBCommand.Parameters.AddWithValue("?", If(ParentGuardianFirstName, ""))
                            oleDBCommand.Parameters.AddWithValue("?", If(ParentGuardianLastName, ""))
                            oleDBCommand.Parameters.AddWithValue("?", If(ParentGuardianCRN, ""))

                            oleDBCommand.ExecuteNonQuery()
                            oleDBCommand.Connection.Close()
                            oleDBCommand.Connection.Dispose()
                            oleDBCommand.Dispose()

                            Dim secondTimer As Stopwatch = Stopwatch.StartNew()
                            ' Waits one second after the insert before the new family's ID is read
                            ' back by CRN.
                            Threading.Thread.Sleep(1000)
                            secondTimer.Stop()

                        Catch ex As Exception
                            ' A failed family insert ends the whole download and marks the run
                            ' incomplete, so no sync date is stored.
                            MsgBox(ex.Message, , "Adding Family " & currentIndex)
                            syncIncomplete = True
                            Exit While
                        End Try
                        Application.DoEvents()

                        ParentGuardianID = NumCheck(GetData("ID", "Families", "CRN = '" & ParentGuardianCRN & "'"))

                    End If


                    If AddChild Then

                        Dim sql As String

                        ' Uses the ParentGuardianID found or just inserted above as FamilyID.
                        ' Gender is bound last to match the column order.
                        sql = "Insert into Children  " &
                                                           "(FirstName,  " &
                                                           "Surname,  " &
                                                           "DOB,  " &
                                                           "CRN,  " &
                                                           "FamilyID,  " &
                                                           "Gender,  " &
                                                           "Visible)  " &
                                                           "Values  " &
                                                           "(? ,  " &
                                                           "? ,  " &
                                                           " " & SqlDate(ChildDOB) & " ,  " &
                                                           "? , " & ParentGuardianID & " ,  " &
                                                           "? , " & -1 & " )"

                        Try
                            Dim oleDBCommand As OleDbCommand = New OleDbCommand()

                            oleDBCommand.Connection = New OleDbConnection(gblConnectionString)
                            oleDBCommand.Connection.Open()

                            oleDBCommand.CommandType = CommandType.Text
                            oleDBCommand.CommandText = sql
                            oleDBCommand.Parameters.AddWithValue("?", If(ChildFirstName, ""))
                            oleDBCommand.Parameters.AddWithValue("?", If(ChildLastName, ""))
                            oleDBCommand.Parameters.AddWithValue("?", If(ChildCRN, ""))
                            oleDBCommand.Parameters.AddWithValue("?", If(ChildGenderCode, ""))

                            oleDBCommand.ExecuteNonQuery()

                            oleDBCommand.Connection.Close()
                            oleDBCommand.Connection.Dispose()
                            oleDBCommand.Dispose()

                            Dim secondTimer As Stopwatch = Stopwatch.StartNew()
                            Threading.Thread.Sleep(1000)
                            secondTimer.Stop()

                        Catch ex As Exception
                            MsgBox(ex.Message, , "Adding Child " & currentIndex)
                            syncIncomplete = True
                            Exit While
                        End Try

                        Application.DoEvents()

                        ' The new child's ID is read back by CRN and family so the enrolment and
                        ' the later updates can link to it.
                        ChildID = NumCheck(GetData("ID", "Children", "CRN = '" & ChildCRN & "'" & " and FamilyID = " & ParentGuardianID))

                    End If

                    If AddEnrolment Then
                        Dim rowNew As DataRow
                        rowNew = existingFacsiaRegistrationsTable.NewRow()

                        rowNew("CCBApprovalId") = dbNullCheck(output.ListOfEnrolments(currentIndex).CCBApprovalId)
                        rowNew("FaCSIAEnrolmentID") = dbNullCheck(output.ListOfEnrolments(currentIndex).FaCSIAEnrolmentId)
                        rowNew("ServiceProviderEnrolmentReference") = dbNullCheck(output.ListOfEnrolments(currentIndex).ServiceProviderEnrolmentReference)
                        rowNew("Type") = dbNullCheck(output.ListOfEnrolments(currentIndex).Type)
                        rowNew("StartDate") = DateCheck(output.ListOfEnrolments(currentIndex).StartDate)

                        ' An end date of 01/01/2050 from the service is stored as Date.MinValue.
                        ' The enrolment is then kept as one with no end date.
                        If DateCheck(output.ListOfEnrolments(currentIndex).EndDate) = CDate("01/01/2050") Then
                            rowNew("EndDate") = Date.MinValue
                        Else
                            rowNew("EndDate") = DateCheck(output.ListOfEnrolments(currentIndex).EndDate)
                        End If

                        rowNew("DeemedExitDate") = DateCheck(output.ListOfEnrolments(currentIndex).DeemedExitDate)

                        rowNew("Status") = dbNullCheck(output.ListOfEnrolments(currentIndex).Status)
                        rowNew("ChildCRN") = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildCRN)
                        rowNew("ChildFirstName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildFirstName)
                        rowNew("ChildMiddleName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildMiddleName)
                        rowNew("ChildLastName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildLastName)
                        rowNew("ChildDateOfBirth") = DateCheck(output.ListOfEnrolments(currentIndex).ChildDateOfBirth)
                        rowNew("ChildGender") = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildGender)
                        rowNew("ParentGuardianCRN") = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianCRN)
                        rowNew("ParentGuardianFirstName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianFirstName)
                        rowNew("ParentGuardianMiddleName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianMiddleName)
                        rowNew("ParentGuardianLastName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianLastName)
                        rowNew("ParentGuardianDateOfBirth") = DateCheck(output.ListOfEnrolments(currentIndex).ParentGuardianDateOfBirth)
                        rowNew("ParentGuardianGender") = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianGender)
                        rowNew("CCBEligibleHours") = dbNullCheck(output.ListOfEnrolments(currentIndex).CCBEligibleHours)
                        rowNew("CCBMethod") = dbNullCheck(output.ListOfEnrolments(currentIndex).CCBMethod)
                        rowNew("CCBType") = dbNullCheck(output.ListOfEnrolments(currentIndex).CCBType)
                        ' CDec fails on a percentage that is blank or not numeric. That exception
                        ' is not caught here and ends the synchronisation.
                        rowNew("CCBPercentage") = CDec(dbNullCheck(output.ListOfEnrolments(currentIndex).CCBPercentage))
                        rowNew("CCBParentChildStatus") = dbNullCheck(output.ListOfEnrolments(currentIndex).CCBParentChildStatus)
                        rowNew("CCBParentChildStartDate") = DateCheck(output.ListOfEnrolments(currentIndex).CCBParentChildStartDate)
                        rowNew("CCBDetailsUpdated") = DateCheck(output.ListOfEnrolments(currentIndex).CCBDetailsUpdated)
                        rowNew("YTDAbsences") = CInt(output.ListOfEnrolments(currentIndex).YTDAbsences)
                        YTD_Abs = CInt(output.ListOfEnrolments(currentIndex).YTDAbsences)
                        rowNew("RequestEnrolmentAdvance") = dbNullCheck(output.ListOfEnrolments(currentIndex).RequestEnrolmentAdvance)
                        rowNew("ServiceType") = dbNullCheck(output.ListOfEnrolments(currentIndex).ServiceType)
                        rowNew("EnrolmentAdvanceAmount") = output.ListOfEnrolments(currentIndex).EnrolmentAdvanceAmount
                        rowNew("EnrolmentAdvanceStatus") = dbNullCheck(output.ListOfEnrolments(currentIndex).EnrolmentAdvanceStatus)

                        ' These fields can be missing in the response, and ToString on a missing
                        ' value throws. A failure here only leaves the remaining columns of this
                        ' group unset.
                        Try
                            rowNew("Disability") = output.ListOfEnrolments(currentIndex).ChildDisability.ToString
                            rowNew("SpecialNeeds") = output.ListOfEnrolments(currentIndex).ChildSpecialNeeds.ToString
                            rowNew("JFAEligibilityDetailsRequest") = output.ListOfEnrolments(currentIndex).JFAEligibilityDetailsRequest.ToString
                            rowNew("JetDetailsExist") = IIf(output.ListOfEnrolments(currentIndex).ListOfJFAEligibility.Length > 0, "Y", "N")
                        Catch ex As Exception

                        End Try


                        rowNew("DisablityEffectiveDate") = DateCheck(output.ListOfEnrolments(currentIndex).ChildDisabilityEffectiveDate)
                        rowNew("SpecialNeedsEffectiveDate") = DateCheck(output.ListOfEnrolments(currentIndex).ChildSpecialNeedsEffectiveDate)
                        rowNew("ChildServiceClientID") = output.ListOfEnrolments(currentIndex).ChildServiceClientId
                        rowNew("ParentGuardianServiceClientID") = output.ListOfEnrolments(currentIndex).ParentGuardianServiceClientId
                        rowNew("AuthorisedPersonFirstName") = output.ListOfEnrolments(currentIndex).FormaliseAuthorisedPersonFirstName
                        rowNew("AuthorisedPersonLastName") = output.ListOfEnrolments(currentIndex).FormaliseAuthorisedPersonLastName
                        rowNew("AuthorisedPersonId") = output.ListOfEnrolments(currentIndex).FormaliseAuthorisedPersonId
                        rowNew("CCRMethod") = output.ListOfEnrolments(currentIndex).CCRMethod
                        If output.ListOfEnrolments(currentIndex).FormalisedDateSpecified Then
                            rowNew("FormalisedDate") = output.ListOfEnrolments(currentIndex).FormalisedDate

                        End If


                        rowNew("ChildID") = ChildID
                        rowNew("FamilyID") = ParentGuardianID
                        rowNew("JetDetailsExist") = IIf(output.ListOfEnrolments(currentIndex).ListOfJFAEligibility.Length > 0, "Y", "N")

                        existingFacsiaRegistrationsTable.Rows.Add(rowNew)

                        'Updated Database
                        oleDBDataAdapter.Update(oleDataSet, "FaCSIARegistrations")
                        oleDataSet.Tables("FaCSIARegistrations").AcceptChanges()

                    End If


                    ' Updates the matched row in place, first saving the old CCB percentage. CRN
                    ' changes are noticed by comparing stored and downloaded values before they
                    ' are overwritten. Only this row's changes are written, through a GetChanges
                    ' copy.
                    If UpdateEnrolment Then

                        Dim rowCurrent As DataRow
                        Dim oldPercentage As Decimal
                        Dim dsC As DataSet

                        Try

                            rowCurrent = CheckRows(0)

                            If Not IsDBNull(rowCurrent("CCBPercentage")) Then
                                oldPercentage = rowCurrent("CCBPercentage")
                            Else
                                oldPercentage = 0
                            End If

                            rowCurrent("OriPercentage") = oldPercentage

                            rowCurrent("CCBApprovalId") = output.ListOfEnrolments(currentIndex).CCBApprovalId.ToString
                            rowCurrent("FaCSIAEnrolmentID") = output.ListOfEnrolments(currentIndex).FaCSIAEnrolmentId.ToString()
                            rowCurrent("ServiceProviderEnrolmentReference") = dbNullCheck(output.ListOfEnrolments(currentIndex).ServiceProviderEnrolmentReference)
                            rowCurrent("Type") = output.ListOfEnrolments(currentIndex).Type.ToString()
                            rowCurrent("StartDate") = DateCheck(output.ListOfEnrolments(currentIndex).StartDate)

                            If DateCheck(output.ListOfEnrolments(currentIndex).EndDate) = CDate("01/01/2050") Then
                                rowCurrent("EndDate") = Date.MinValue
                            Else
                                rowCurrent("EndDate") = DateCheck(output.ListOfEnrolments(currentIndex).EndDate)
                            End If

                            rowCurrent("DeemedExitDate") = DateCheck(output.ListOfEnrolments(currentIndex).DeemedExitDate)

                            rowCurrent("Status") = dbNullCheck(output.ListOfEnrolments(currentIndex).Status)

                            ' A changed child or guardian CRN is remembered so that the Children
                            ' and Families records can be updated after the enrolment row.
                            If rowCurrent("ChildCRN").ToString <> dbNullCheck(output.ListOfEnrolments(currentIndex).ChildCRN) Then
                                ChildCRNChange = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildCRN)
                            End If

                            If rowCurrent("ParentGuardianCRN").ToString <> dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianCRN) Then
                                ParentGuardianCRNChange = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianCRN)
                            End If

                            rowCurrent("ChildCRN") = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildCRN)
                            rowCurrent("ChildFirstName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildFirstName)
                            rowCurrent("ChildMiddleName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildMiddleName)
                            rowCurrent("ChildLastName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildLastName)
                            rowCurrent("ChildDateOfBirth") = DateCheck(output.ListOfEnrolments(currentIndex).ChildDateOfBirth)
                            rowCurrent("ChildGender") = dbNullCheck(output.ListOfEnrolments(currentIndex).ChildGender)
                            rowCurrent("ParentGuardianCRN") = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianCRN)
                            rowCurrent("ParentGuardianFirstName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianFirstName)
                            rowCurrent("ParentGuardianMiddleName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianMiddleName)
                            rowCurrent("ParentGuardianLastName") = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianLastName)
                            rowCurrent("ParentGuardianDateOfBirth") = DateCheck(output.ListOfEnrolments(currentIndex).ParentGuardianDateOfBirth)
                            rowCurrent("ParentGuardianGender") = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianGender)
                            rowCurrent("CCBEligibleHours") = dbNullCheck(output.ListOfEnrolments(currentIndex).CCBEligibleHours)
                            rowCurrent("CCBMethod") = dbNullCheck(output.ListOfEnrolments(currentIndex).CCBMethod)
                            rowCurrent("CCBType") = dbNullCheck(output.ListOfEnrolments(currentIndex).CCBType)
                            rowCurrent("CCBPercentage") = CDec(dbNullCheck(output.ListOfEnrolments(currentIndex).CCBPercentage))
                            rowCurrent("CCBParentChildStatus") = dbNullCheck(output.ListOfEnrolments(currentIndex).CCBParentChildStatus)
                            rowCurrent("CCBParentChildStartDate") = DateCheck(output.ListOfEnrolments(currentIndex).CCBParentChildStartDate)
                            rowCurrent("CCBDetailsUpdated") = DateCheck(output.ListOfEnrolments(currentIndex).CCBDetailsUpdated)
                            rowCurrent("YTDAbsences") = CInt(output.ListOfEnrolments(currentIndex).YTDAbsences)
                            YTD_Abs = CInt(output.ListOfEnrolments(currentIndex).YTDAbsences)
                            rowCurrent("RequestEnrolmentAdvance") = dbNullCheck(output.ListOfEnrolments(currentIndex).RequestEnrolmentAdvance)
                            rowCurrent("ServiceType") = dbNullCheck(output.ListOfEnrolments(currentIndex).ServiceType)
                            rowCurrent("EnrolmentAdvanceAmount") = output.ListOfEnrolments(currentIndex).EnrolmentAdvanceAmount
                            rowCurrent("EnrolmentAdvanceStatus") = dbNullCheck(output.ListOfEnrolments(currentIndex).EnrolmentAdvanceStatus)

                            Try

                                rowCurrent("Disability") = output.ListOfEnrolments(currentIndex).ChildDisability.ToString
                                rowCurrent("SpecialNeeds") = output.ListOfEnrolments(currentIndex).ChildSpecialNeeds.ToString
                                rowCurrent("JFAEligibilityDetailsRequest") = output.ListOfEnrolments(currentIndex).JFAEligibilityDetailsRequest.ToString
                                rowCurrent("JetDetailsExist") = IIf(output.ListOfEnrolments(currentIndex).ListOfJFAEligibility.Length > 0, "Y", "N")
                            Catch ex As Exception

                            End Try

                            rowCurrent("DisablityEffectiveDate") = DateCheck(output.ListOfEnrolments(currentIndex).ChildDisabilityEffectiveDate)
                            rowCurrent("SpecialNeedsEffectiveDate") = DateCheck(output.ListOfEnrolments(currentIndex).ChildSpecialNeedsEffectiveDate)
                            rowCurrent("ChildServiceClientID") = output.ListOfEnrolments(currentIndex).ChildServiceClientId
                            rowCurrent("ParentGuardianServiceClientID") = output.ListOfEnrolments(currentIndex).ParentGuardianServiceClientId
                            rowCurrent("AuthorisedPersonFirstName") = output.ListOfEnrolments(currentIndex).FormaliseAuthorisedPersonFirstName
                            rowCurrent("AuthorisedPersonLastName") = output.ListOfEnrolments(currentIndex).FormaliseAuthorisedPersonLastName
                            rowCurrent("AuthorisedPersonId") = output.ListOfEnrolments(currentIndex).FormaliseAuthorisedPersonId
                            rowCurrent("CCRMethod") = output.ListOfEnrolments(currentIndex).CCRMethod

                            If output.ListOfEnrolments(currentIndex).FormalisedDateSpecified Then
                                rowCurrent("FormalisedDate") = output.ListOfEnrolments(currentIndex).FormalisedDate
                            End If

                            ' The child is taken from the link already stored on the enrolment
                            ' row, not from a fresh lookup.
                            ChildID = NumCheck(rowCurrent("ChildID"))
                            ParentGuardianCRN = dbNullCheck(output.ListOfEnrolments(currentIndex).ParentGuardianCRN)

                            ' After a guardian CRN change the lookup by the new CRN usually finds
                            ' nothing, because Families still holds the old one. The next step
                            ' then falls back to the child's FamilyID.
                            If ParentGuardianCRNChange <> "" Then
                                ParentGuardianID = NumCheck(GetData("ID", "Families", "CRN = '" & ParentGuardianCRN & "'"))
                            End If

                            If ParentGuardianID = 0 And ChildID > 0 Then
                                ParentGuardianID = NumCheck(GetData("FamilyID", "Children", "ID = " & ChildID))
                            End If

                            ' Update works on the GetChanges copy, which leaves the original rows
                            ' marked modified. AcceptChanges on the original table afterwards
                            ' stops them being sent again with the next enrolment.
                            dsC = oleDataSet.GetChanges

                            ' A row joins ChangedPercentages only when its percentage changed, its
                            ' status is "Active" and the child passes Vars.ChildActiveAndVisible.
                            ' A change from 50 to 85 on an exited enrolment is therefore not
                            ' listed.
                            If oldPercentage <> rowCurrent("CCBPercentage") AndAlso rowCurrent("Status") = "Active" AndAlso Vars.ChildActiveAndVisible(CInt(ChildID)) Then
                                ChangedPercentages.Add(rowCurrent)
                            End If


                            oleDBDataAdapter.Update(dsC, "FaCSIARegistrations")
                            oleDataSet.Tables("FaCSIARegistrations").AcceptChanges()

                            dsC.Dispose()

                        Catch ex As Exception
                            MsgBox(ex.Message, , "Modified Record " & currentIndex)
                            syncIncomplete = True
                            Exit While

                        End Try

                    End If

                    ' When CCMS holds no client ID for the child or the parent, and both are known
                    ' locally, generated IDs are sent through UpdateClientRefNos.
                    If Trim(output.ListOfEnrolments(currentIndex).ChildServiceClientId) = "" OrElse Trim(output.ListOfEnrolments(currentIndex).ParentGuardianServiceClientId) = "" Then

                        If ChildID > 0 AndAlso ParentGuardianID > 0 Then
                            UpdateClientRefNos(ChildID, ParentGuardianID, output.ListOfEnrolments(currentIndex).CCBApprovalId, output.ListOfEnrolments(currentIndex).FaCSIAEnrolmentId)
                        End If

                    End If

                    ' Check for details from JFA
                    ProcessJetDetails(output.ListOfEnrolments(currentIndex))

                    'Check for details about ISS
                    ProcessISCaseDetails(output.ListOfEnrolments(currentIndex))

                    selectCount = selectCount + 1


                    'Update the YTD absences and CRN on the Child's Record

                    Try
                        Dim Sqltemp As String = ""

                        Dim CRNChangeSql As String = ""

                        If ChildCRNChange <> "" Then
                            CRNChangeSql = ", CRN = ?"
                        End If

                        ' YTD absences are copied onto the child record. A changed CRN is added as
                        ' the only parameter, so "Set YTDAbsences = 3, CRN = ? Where ID = 17" gets
                        ' exactly one value. With ChildID 0 no row is affected.
                        Sqltemp = "Update Children Set YTDAbsences = " & YTD_Abs & CRNChangeSql & "  Where ID = " & ChildID


                        Dim oleDBCommands As OleDbCommand = New OleDbCommand()
                        Dim oleConnection As OleDbConnection
                        oleConnection = New OleDbConnection(gblConnectionString)
                        oleDBCommands.Connection = oleConnection
                        oleDBCommands.CommandText = Sqltemp
                        If ChildCRNChange <> "" Then
                            oleDBCommands.Parameters.AddWithValue("?", ChildCRNChange)
                        End If
                        oleConnection.Open()
                        oleDBCommands.ExecuteNonQuery()


                        ' The family CRN is updated only when the family is known. The same
                        ' command and connection are reused with a new parameter list.
                        If ParentGuardianCRNChange <> "" Then
                            If ParentGuardianID > 0 Then
                                Sqltemp = "Update Families set CRN = ? where ID = " & ParentGuardianID

                                oleDBCommands.CommandText = Sqltemp
                                oleDBCommands.Parameters.Clear()
                                oleDBCommands.Parameters.AddWithValue("?", ParentGuardianCRNChange)

                                oleDBCommands.ExecuteNonQuery()

                            End If
                        End If

                        oleConnection.Close()
                        oleConnection.Dispose()
                        oleDBCommands.Dispose()

                    Catch ex As Exception
                        MsgBox(ex.Message, , "Updating EnrolmentID  " & currentIndex)


                    End Try


                Next currentIndex
            Else

                ' A return code of 1 means nothing changed since the filter date and counts as
                ' success. Any other failure marks the run incomplete, and the loop ends in both
                ' cases.
                If output.ReturnCode = 1 Then
                    MsgBox("No Changes Found", , "All Good")
                Else
                    MsgBox(output.ReturnMessage, , "Error while Reading CCMS Data")
                    syncIncomplete = True
                End If
                Exit While
            End If
        End While

        Me.Cursor = Cursors.Default
        Timer1.Stop()

        Application.DoEvents()
        elapsed = DateTime.Now - startTime
        lblProgress.Visible = True


        lblProgress.Text = "Time  " & elapsed.Minutes.ToString & " Minutes " & elapsed.Seconds.ToString &
                           " Seconds   - Records Updated   " & selectCount

        Application.DoEvents()

        If ISCaseFailure = True Then
            MsgBox("There was an error updating ISS details")
        Else
            MsgBox("This Screen will now refresh", vbOKOnly, "Process Complete")
            ' The sync date is stored only when no step reported a failure. The date literal is
            ' written as MM/dd/yyyy with escaped slashes, so Access reads it as month first
            ' whatever the regional settings.
            If Not syncIncomplete Then
                Vars.gblDBConnector.ExecuteNonQuery("Update CentreDetails Set EnrolmentUpdatedDate = #" & Today.ToString("MM\/dd\/yyyy") & "#")
                clsCentreDetails.EnrolmentUpdatedDate = Today
            End If

        End If

    End Sub

    ''' <summary>
    ''' Builds the enrolment-advance report. For each enrolment whose advance payments and
    ''' acquittals add up to a positive amount, it fetches the 'CCB Enrolment Advance' payment
    ''' lines. It puts the first line into the report table, sorted by child name, and opens the
    ''' report in a viewer.
    ''' </summary>
    Private Sub butPrintEnrolmentAdv_Click(sender As Object, e As EventArgs) Handles butPrintEnrolmentAdv.Click
        Dim reportDataSet As New dsCCMSPayments

        Dim MainSQL, DetailSql As String

        Dim report As crtCCMSPaymentsByWeek
        Dim reportData As dsCCMSPayments.CCMSPaymentsDataTable

        reportData = New dsCCMSPayments.CCMSPaymentsDataTable

        MainSQL = " SELECT Sum(CCMSPayments.GSTExclusiveAmount) AS SumOfGSTExclusiveAmount, " &
            "CCMSPayments.EnrolmentID, CCMSPayments.CCBApprovalId, Children.Surname  " &
            "FROM (CCMSEnrolments INNER JOIN Children ON CCMSEnrolments.ChildID = Children.ID) INNER JOIN CCMSPayments ON CCMSEnrolments.FaCSIAEnrolmentID = CCMSPayments.EnrolmentID  " &
            "WHERE (((CCMSPayments.RemittanceDescription)='Enrolment advance acquittal' Or (CCMSPayments.RemittanceDescription)='Enrolment advance payment'))  " &
            "GROUP BY CCMSPayments.EnrolmentID, CCMSPayments.CCBApprovalId, Children.Surname, Children.Firstname  " &
            "HAVING (((Sum(CCMSPayments.GSTExclusiveAmount))>0))  " &
            "ORDER BY Children.Surname, Children.Firstname "

        DetailSql = " SELECT Children.Surname & ' ' & Children.FirstName AS ChildFullName, " &
            "CCMSPayments.ID, CCMSPayments.ChgDate, CCMSPayments.ChgUser, CCMSPayments.TypeOfError, CCMSPayments.TransactionID, " &
            "CCMSPayments.ReturnCode, CCMSPayments.ReturnError, CCMSPayments.ReturnMessage, CCMSPayments.LastPage, " &
            "CCMSPayments.PaymentLineItemID, CCMSPayments.ClearingNumber, CCMSPayments.PayeeID, CCMSPayments.CCBApprovalId, " &
            "CCMSPayments.DatePaid, CCMSPayments.FinancialYear, CCMSPayments.InvoiceNumber, " &
            "CCMSPayments.OrganisationInvoiceNumber, CCMSPayments.PaymentType, CCMSPayments.RemittanceDescription, " &
            "CCMSPayments.ProcessingDate, CCMSPayments.GSTExclusiveAmount, CCMSPayments.PaymentOrRefund, " &
            "CCMSPayments.OffsetIndicator, CCMSPayments.EnrolmentID, Children.ID AS ChildID, Children.FamilyID  " &
            "FROM (CCMSPayments LEFT JOIN CCMSEnrolments ON CCMSPayments.EnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) LEFT JOIN Children ON CCMSEnrolments.ChildID = Children.ID  " &
            "WHERE (((CCMSPayments.PaymentType)='CCB Enrolment Advance') AND ((CCMSPayments.PaymentOrRefund)='Payment') AND ((CCMSPayments.EnrolmentID)= '{0}' )) "

        Dim dtMain As DataTable
        Dim dtDetail As DataTable

        dtMain = Vars.gblDBConnector.GetDataTable(MainSQL)

        Dim aRow As DataRow
        Dim summaryRow As DataRow
        For Each summaryRow In dtMain.Rows
            ' The enrolment ID fills the {0} placeholder of the detail query, giving one query per
            ' summary row. Enrolments without a matching payment line are left out of the report.
            dtDetail = Vars.gblDBConnector.GetDataTable(String.Format(DetailSql, summaryRow("EnrolmentID")))

            If dtDetail.Rows.Count > 0 Then

                ' Get marker row for Dataset
                aRow = reportData.NewRow

                aRow("ChildFullName") = dtDetail.Rows(0)("ChildFullName")
                aRow("DatePaid") = dtDetail.Rows(0)("DatePaid")
                aRow("PaymentType") = dtDetail.Rows(0)("PaymentType")
                aRow("RemittanceDescription") = dtDetail.Rows(0)("RemittanceDescription")
                aRow("ClearingNumber") = dtDetail.Rows(0)("ClearingNumber")

                ' For OSHC centres the payment type is prefixed with BSC, ASC or VAC, chosen by
                ' matching the row's approval ID against each stored approval ID.
                If clsCentreDetails.CentreType = TypeOfCentre.OSHC Then
                    If summaryRow("CCBApprovalId") = clsCentreDetails.ServiceCCBApprovalIDBSC Then
                        aRow("PaymentType") = "BSC - " & dtDetail.Rows(0)("PaymentType")
                    ElseIf summaryRow("CCBApprovalId") = clsCentreDetails.ServiceCCBApprovalIDASC Then
                        aRow("PaymentType") = "ASC - " & dtDetail.Rows(0)("PaymentType")
                    ElseIf summaryRow("CCBApprovalId") = clsCentreDetails.ServiceCCBApprovalIDVAC Then
                        aRow("PaymentType") = "VAC - " & dtDetail.Rows(0)("PaymentType")
                    End If
                End If

                aRow("PaymentAmt") = dtDetail.Rows(0)("GSTExclusiveAmount")
                reportData.Rows.Add(aRow)
            End If
        Next


        reportDataSet.Tables.Clear()
        reportDataSet.Tables.Add(CType(reportData, DataTable))
        report = New crtCCMSPaymentsByWeek
        report.SetDataSource(CType(reportDataSet, DataSet))

        ' Formula field text is a string literal in the report's formula language. The centre name
        ' is wrapped in single quotes and its own quotes are doubled, so "Bee's Nest" becomes
        ' 'Bee''s Nest'.
        report.DataDefinition.FormulaFields("CenterName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        report.DataDefinition.FormulaFields("WeekNumber").Text = "'" & "All Enrolment Advance Payments - by Date Created" & "'"
        report.DataDefinition.FormulaFields("TypeOfCare").Text = "'" & "All " & "'"

        Dim frmReportsViewer As frmReportsViewer

        frmReportsViewer = New frmReportsViewer(report, "CCMS Enrolment Advance")
        frmReportsViewer.Show()


    End Sub

    Private Sub chkImportOption_CheckedChanged(sender As Object, e As EventArgs) Handles chkImportOption.CheckedChanged

    End Sub
End Class
