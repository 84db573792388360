' Lists a centre's enrolments for one registration type and type of care, loads the picked row
' into editing controls, and sends updates, cancellations or formalisation requests through
' enrolment routines. Successful changes are then copied into the local database. The refresh
' button settles the type of care and calls FillListView, which writes each joined row into the
' list view in a fixed column order. Every other method reads those columns by index, so the order
' must not change. Clicking a row, or releasing a key on it, calls FillFormData, which copies the
' row's columns into text boxes, pickers and check boxes and records the child and family IDs.
' Several check-box handlers keep the start-date update, end-date update and end-date clear
' options from being chosen together.
Imports EVNEFEN.clsDAC
Public Class frmUpdateEnrolments

    ''' <summary>
    ''' Family ID of the row last loaded by FillFormData, taken from column 12. It is the key for
    ''' the Families updates after a successful enrolment update.
    ''' </summary>
    Private SelectedFamilyID As Long

    ''' <summary>
    ''' Child ID of the row last loaded by FillFormData, taken from column 11. It is the key for the
    ''' Children updates.
    ''' </summary>
    Private SelectedChildID As Long
    ''' <summary>
    ''' Type-of-care code set by FillListView and bound as the ServiceType filter of its query.
    ''' </summary>
    Private SelctedTypeOfCare As String
    ''' <summary>
    ''' Set by the refresh handler for each centre type.
    ''' </summary>
    Private SelectedApprovalId As String
    ''' <summary>
    ''' Code set by the refresh handler (for example "LDC" or "PSC") and passed to
    ''' EnrolmentsFormalise when formalising.
    ''' </summary>
    Private SelectedTypeOfCare As String


    ''' <summary>
    ''' Fills the registration-type list and sets the approval boxes from the centre settings. For
    ''' OSHC centres it instead builds a two-column type-of-care list, because each OSHC care type
    ''' has its own approval ID.
    ''' </summary>
    Private Sub FillCombos()

        cbTypeOfRegistration.Items.Add("Formal")
        cbTypeOfRegistration.Items.Add("Informal")
        cbTypeOfRegistration.Items.Add("AMEP/Other")
        cbTypeOfRegistration.Items.Add("Service SCCB")

        ' Long day, occasional and family day care have a single approval, so the type-of-care
        ' picker is hidden and the boxes are filled directly.
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare

                txtCCBApprovalID.Text = clsCentreDetails.ServiceCCBApprovalIDLDC
                txtServiceApprovalDate.Text = clsCentreDetails.ServiceCCBApprovalDateLDC

                cbTypeOfCare.Visible = False
                lblTypeOfCare.Visible = False

            Case TypeOfCentre.Occasional

                txtCCBApprovalID.Text = clsCentreDetails.ServiceCCBApprovalIDOCC
                txtServiceApprovalDate.Text = clsCentreDetails.ServiceCCBApprovalDateOCC

                cbTypeOfCare.Visible = False
                lblTypeOfCare.Visible = False

            Case TypeOfCentre.FamilyDayCare
                txtCCBApprovalID.Text = clsCentreDetails.ServiceCCBApprovalIDFDC
                txtServiceApprovalDate.Text = clsCentreDetails.ServiceCCBApprovalDateFDC

                cbTypeOfCare.Visible = False
                lblTypeOfCare.Visible = False

            Case TypeOfCentre.OSHC

                ' Selection is cleared before the items so that no stale item stays selected once
                ' the list is rebuilt.
                cbTypeOfCare.SelectedIndex = -1
                cbTypeOfCare.Items.Clear()

                ' Column 1 holds the care code and column 2 the approval ID. The blank third value
                ' is why the selection handler puts an empty string into the approval date box.
                cbTypeOfCare.DropDownWidth = 100
                cbTypeOfCare.ColumnNum = 2
                cbTypeOfCare.ColumnWidth = "40;60"
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("BSC", clsCentreDetails.ServiceCCBApprovalIDBSC, "", ""))
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("ASC", clsCentreDetails.ServiceCCBApprovalIDASC, "", ""))
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("VAC", clsCentreDetails.ServiceCCBApprovalIDVAC, "", ""))

        End Select

    End Sub
    ''' <summary>
    ''' Reloads the list view from the database for the chosen registration type and type of care.
    ''' It returns early, leaving the list empty, when either choice is missing.
    ''' </summary>
    Private Sub FillListView()

        Dim DetailQuery As String
        Dim oleDbDataAdpt As OleDb.OleDbDataAdapter

        Dim oleEnrolmentsDataset As DataSet
        Dim i As Integer
        Dim myConn As OleDb.OleDbConnection

        'clear the view for reloading
        lvEnrolments.Items.Clear()

        ' A centre type not listed here, such as PreSchool, leaves SelctedTypeOfCare at its
        ' previous value. If it is still Nothing, the query receives an empty string.
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                SelctedTypeOfCare = "LDC"

            Case TypeOfCentre.Occasional
                SelctedTypeOfCare = "OCC"

            Case TypeOfCentre.FamilyDayCare
                SelctedTypeOfCare = "FDC"

            Case TypeOfCentre.OSHC
                ' OSHC needs a care code from the picker, since it is the only source of the
                ' ServiceType value.
                If cbTypeOfCare.SelectedIndex = -1 Then
                    MsgBox("Please Select a Type Of Care from the drop down list only", , "Not a Valid Type Of Care")
                    Exit Sub
                End If

                SelctedTypeOfCare = cbTypeOfCare.SelectedItem.Col1.ToString


        End Select

        ' The registration text is bound as the Type parameter, so no rows can match without a
        ' choice.
        If cbTypeOfRegistration.SelectedIndex = -1 Then

            MsgBox("Select a Type Of Enrolment from the drop down list only", , "Not a Valid Type Of Enrolment")
            Exit Sub
        End If

        ' DisplayName joins surname and first name with two spaces. Only children whose Visible
        ' flag is -1 are listed, sorted by surname and then first name.
        DetailQuery = "SELECT Families.ID as FamilyID, Families.GuardiansSurname, Families.GuardiansFirstName, Families.CRN as GuardiansCRN, " &
                         " Families.GuardiansDOB, Children.Surname, Children.FirstName, Children.CRN as ChildCRN, Children.ID as ChildID, " &
                        "Children.Surname & '  ' & Children.FirstName as DisplayName, Children.DOB as ChildDOB, CCMSEnrolments.* " &
                        "FROM (Families INNER JOIN Children ON Families.ID = Children.FamilyID) INNER JOIN CCMSEnrolments ON " &
                        "(CCMSEnrolments.ChildID = Children.ID ) Where Type = ? and ServiceType = ? and Children.Visible =  -1  ORDER BY Children.Surname, Children.FirstName "


        ' The Finally block closes and disposes this connection even if the fill throws.
        myConn = New OleDb.OleDbConnection(gblConnectionString)
        Try
        oleDbDataAdpt = New OleDb.OleDbDataAdapter(DetailQuery, myConn)
        ' OleDb binds parameters by position, so Type must be added before ServiceType to match
        ' the order of the ? marks.
        oleDbDataAdpt.SelectCommand.Parameters.AddWithValue("@Type", cbTypeOfRegistration.Text)
        oleDbDataAdpt.SelectCommand.Parameters.AddWithValue("@ServiceType", If(SelctedTypeOfCare, String.Empty))
        oleEnrolmentsDataset = New DataSet("EnrolmentDetails")
        myConn.Open()
        ' FillSchema gives the table the source column types and keys before Fill loads the rows.
        oleDbDataAdpt.FillSchema(oleEnrolmentsDataset, SchemaType.Source, "EnrolmentDetails")
        oleDbDataAdpt.Fill(oleEnrolmentsDataset, "EnrolmentDetails")


        For i = 0 To oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows.Count - 1
            ' Column layout: 0 child ID, 1 name, 2 enrolment ID, 3 child CRN, 4 child DOB, 5
            ' guardian CRN, 6 guardian DOB, 7 and 8 guardian names, 9 start, 10 end, 11 child ID,
            ' 12 family ID, 13 indigenous status, 14 and 15 client IDs, 16 and 17 disability, 18
            ' and 19 special needs, 20 JFA, 21 record ID.
            Dim lvi As New ListViewItem(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("ChildID").ToString())
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("DisplayName"))

            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("FaCSIAEnrolmentID"))

            lvi.SubItems.Add(dbNullCheck(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("ChildCRN")))

            ' A null child date of birth becomes an empty cell rather than failing when it is
            ' added as a subitem.
            If Not IsDBNull(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("ChildDOB")) Then

                lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("ChildDOB"))
            Else
                lvi.SubItems.Add("")
            End If
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("GuardiansCRN").ToString)
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("GuardiansDOB").ToString)
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("GuardiansSurname"))
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("GuardiansFirstname"))

            ' these are for the instances that I am 
            'work with in the form on the click event.
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("StartDate"))
            lvi.SubItems.Add(DateCheck(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("EndDate")))

            ' The child ID is repeated here so that FillFormData can read it at index 11 next to
            ' the family ID.
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("ChildID"))
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("FamilyID"))
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("IndigenousStatus").ToString)
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("ChildServiceClientID").ToString)
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("ParentGuardianServiceClientID").ToString)
            'Disability 
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("Disability").ToString)
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("DisablityEffectiveDate").ToString)
            'Special Needs 
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("SpecialNeeds").ToString)
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("SpecialNeedsEffectiveDate").ToString)
            ' JFA Details
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("JFAEligibilityDetailsRequest").ToString)
            ' The record's own ID goes last, at index 21, where btnFormal_Click reads it with
            ' CLng.
            lvi.SubItems.Add(oleEnrolmentsDataset.Tables("EnrolmentDetails").Rows(i).Item("ID").ToString)

            lvEnrolments.Items.Add(lvi)
        Next

        Finally
            myConn.Close()
            myConn.Dispose()
        End Try


    End Sub
    ''' <summary>
    ''' Cancels each selected enrolment through EnrolmentsCancel using the enrolment ID in column 2.
    ''' It colours the row green on success, or red with the returned message on failure, and clears
    ''' the selection when done.
    ''' </summary>
    Private Sub ProcessSelectedRecords()

        Dim bIsItOK As Boolean
        Dim i As Int16
        Dim lvi As ListViewItem
        Dim bSuccessful As Boolean = True

        i = 0
        txtReturnMessage.Clear()

        ' Exits with a notice when nothing is selected, so no cancel calls are made.
        If lvEnrolments.SelectedItems.Count = 0 Then

            MsgBox("    No records Selected...    ", vbInformation, "Please select a record(s) to send")

            Exit Sub
        End If

        For Each lvi In lvEnrolments.SelectedItems

            Select Case cbTypeOfRegistration.Text
                Case "Informal"
                    bIsItOK = EnrolmentsCancel(txtCCBApprovalID.Text,
                                               lvi.SubItems(2).Text,
                                               "CCMSEnrolments")
                    If bIsItOK = True Then

                        If bIsItOK = bSuccessful Then
                            lvi.BackColor = Color.LightGreen
                        End If

                    Else
                        lvi.BackColor = Color.Red
                        txtReturnMessage.Text = gblEnrolmentReturnMessage
                    End If

                Case "Formal"
                    ' Both branches make the same cancel call, whatever text column 12 holds.
                    Select Case lvi.SubItems(12).Text

                        Case "Informal"

                            bIsItOK = EnrolmentsCancel(txtCCBApprovalID.Text,
                                                   lvi.SubItems(2).Text,
                                                    "CCMSEnrolments")

                        Case Else

                            bIsItOK = EnrolmentsCancel(txtCCBApprovalID.Text,
                                                   lvi.SubItems(2).Text,
                                                    "CCMSEnrolments")

                    End Select


                    If bIsItOK = True Then

                        If bIsItOK = bSuccessful Then
                            lvi.BackColor = Color.LightGreen
                        End If

                    Else
                        lvi.BackColor = Color.Red
                        txtReturnMessage.Text = gblEnrolmentReturnMessage

                    End If

                Case "AMEP/Other", "Service SCCB"
                    bIsItOK = EnrolmentsCancel(txtCCBApprovalID.Text,
                                              lvi.SubItems(2).Text,
                                               "CCMSEnrolments")
                    If bIsItOK = True Then

                        If bIsItOK = bSuccessful Then
                            lvi.BackColor = Color.LightGreen
                        End If

                    Else
                        lvi.BackColor = Color.Red
                        txtReturnMessage.Text = gblEnrolmentReturnMessage

                    End If


            End Select

        Next


        ' Clearing the selection stops the same rows from being sent again by accident.
        lvEnrolments.SelectedItems.Clear()

    End Sub

    ''' <summary>
    ''' Copies the first selected row's columns into the editing controls and stores the child and
    ''' family IDs for a later update. It expects at least one selected row.
    ''' </summary>
    Private Sub FillFormData()

        txtChild.Text = lvEnrolments.SelectedItems.Item(0).SubItems(1).Text

        txtChildCRN.Text = lvEnrolments.SelectedItems.Item(0).SubItems(3).Text

        txtChildDOB.Text = lvEnrolments.SelectedItems.Item(0).SubItems(4).Text

        txtGuardianCRN.Text = lvEnrolments.SelectedItems.Item(0).SubItems(5).Text

        txtGuardianDOB.Text = lvEnrolments.SelectedItems.Item(0).SubItems(6).Text

        txtGuardian.Text = lvEnrolments.SelectedItems.Item(0).SubItems(7).Text & " " &
                     lvEnrolments.SelectedItems.Item(0).SubItems(8).Text

        dtpEnrolmentStartDate.Value = Date.Parse(lvEnrolments.SelectedItems.Item(0).SubItems(9).Text) ' what .Text does on .NET; Mono's wants the picker's own format

        dtpEnrolmentEndDate.Value = Date.Parse(lvEnrolments.SelectedItems.Item(0).SubItems(10).Text) ' what .Text does on .NET; Mono's wants the picker's own format

        ' An end date equal to the default Date value (midnight, 1/1/0001) means there is no end
        ' date, so the end picker is hidden.
        If CDate(lvEnrolments.SelectedItems.Item(0).SubItems(10).Text) = #12:00:00 AM# Then

            dtpEnrolmentEndDate.Hide()

        Else

            dtpEnrolmentEndDate.Show()

        End If

        cmbIndigeneousStatus.Text = lvEnrolments.SelectedItems.Item(0).SubItems(13).Text
        chkDisability.Checked = BoolCheckStr(lvEnrolments.SelectedItems.Item(0).SubItems(16).Text)
        ' Comparing with Nothing means comparing with the default Date, so an empty or unreadable
        ' date leaves the picker unchanged. A date of 1/1/1900 hides the picker and resets it to
        ' today.
        If DateFromStr(lvEnrolments.SelectedItems.Item(0).SubItems(17).Text) > Nothing Then
            dtpDisability.Value = DateFromStr(lvEnrolments.SelectedItems.Item(0).SubItems(17).Text)
            If dtpDisability.Value = #1/1/1900# Then
                dtpDisability.Visible = False
                dtpDisability.Value = Today
            End If
        End If
        ' Special needs follows the same pattern: the flag from column 18 and the date from column
        ' 19, with 1/1/1900 hiding the picker.
        chkSpecialNeeds.Checked = BoolCheckStr(lvEnrolments.SelectedItems.Item(0).SubItems(18).Text)
        If DateFromStr(lvEnrolments.SelectedItems.Item(0).SubItems(19).Text) > Nothing Then
            dtpSpecial.Value = DateFromStr(lvEnrolments.SelectedItems.Item(0).SubItems(19).Text)
            If dtpSpecial.Value = #1/1/1900# Then
                dtpSpecial.Visible = False
                dtpSpecial.Value = Today
            End If
        End If
        chkJFAEligibility.Checked = BoolCheckStr(lvEnrolments.SelectedItems.Item(0).SubItems(20).Text)
        txtReturnMessage.Text = " "

        ' These IDs are kept for the Families and Children updates in the update handler.
        SelectedChildID = CLng(lvEnrolments.SelectedItems.Item(0).SubItems(11).Text)
        SelectedFamilyID = CLng(lvEnrolments.SelectedItems.Item(0).SubItems(12).Text)

    End Sub
    ''' <summary>
    ''' Places the form, fills the lists and shows the centre name. The end-date controls start
    ''' hidden until an end-date option is picked.
    ''' </summary>
    Private Sub frmQueryEnrolments_Load(ByVal sender As System.Object,
    ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Left = 5

        FillCombos()
        txtServiceDetails.Text = clsCentreDetails.CentreName


        lblEndDateMessage.Visible = False
        dtpEnrolmentEndDate.Visible = False


        ' Only OSHC centres show the type-of-care picker, matching how FillCombos filled it.
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                lblTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False


            Case TypeOfCentre.Occasional
                lblTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False

            Case TypeOfCentre.OSHC
                lblTypeOfCare.Visible = True
                cbTypeOfCare.Visible = True

        End Select
        ' When CCMS is turned off for the centre, the buttons that send updates and formalisations
        ' are hidden.
        btnFormal.Visible = Not clsCentreDetails.DeactivateCCMS
        btnUpdateFaCSIAEnrolment.Visible = Not clsCentreDetails.DeactivateCCMS
    End Sub


    ''' <summary>
    ''' Works out the type of care and approval for the centre type, reloads the list, and shows the
    ''' formalise controls only for informal enrolments.
    ''' </summary>
    Private Sub butRefresh_Click(sender As Object, e As EventArgs) Handles butRefresh.Click
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.OSHC
                ' An OSHC centre with no care type chosen stops here without reloading.
                If Not cbTypeOfCare.Text = String.Empty Then
                Else
                    Exit Sub
                End If

            Case TypeOfCentre.LongDayCare

            Case TypeOfCentre.Occasional
        End Select


        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.OSHC
                ' Column 1 of the OSHC item is the care code and column 2 is the approval ID.
                SelectedApprovalId = cbTypeOfCare.SelectedItem.Col2
                SelectedTypeOfCare = cbTypeOfCare.SelectedItem.Col1

            Case TypeOfCentre.Occasional
                SelectedTypeOfCare = "OCC"
                SelectedApprovalId = clsCentreDetails.ServiceCCBApprovalDateOCC

            Case TypeOfCentre.LongDayCare
                SelectedTypeOfCare = "LDC"
                SelectedApprovalId = clsCentreDetails.ServiceCCBApprovalDateLDC

            Case TypeOfCentre.PreSchool
                SelectedTypeOfCare = "PSC"

            Case TypeOfCentre.FamilyDayCare
                SelectedTypeOfCare = "FDC"
                SelectedApprovalId = clsCentreDetails.ServiceCCBApprovalIDFDC

        End Select


        FillListView()
        ' The comparison ignores case, so "Informal" in any casing shows the formalise button and
        ' the advance-request box.
        If UCase(cbTypeOfRegistration.Text) = "INFORMAL" Then
            btnFormal.Visible = True
            chkRequestAdvance.Visible = True
        Else
            btnFormal.Visible = False
            chkRequestAdvance.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Sends the loaded row's changes through EnrolmentsUpdate. Only when that returns True does it
    ''' write each checked change to the local tables and refresh the list cells.
    ''' </summary>
    Private Sub btnUpdateFaCSIAEnrolment_Click(sender As Object, e As EventArgs) Handles btnUpdateFaCSIAEnrolment.Click


        Dim i As Integer
        Dim strEnrolmentID As String
        Dim blnUpdateGuardianDOB As Boolean = False
        Dim blnUpdateGuardianCRN As Boolean = False
        Dim blnUpdateChildDOB As Boolean = False
        Dim blnUpdateChildCRN As Boolean = False


        ' Nothing happens when no row is selected, because the rest reads SelectedItems(0).
        If lvEnrolments.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        ' Aqua marks the row while the request is handled. It turns green on success or red on
        ' failure.
        lvEnrolments.SelectedItems.Item(0).BackColor = Color.Aqua
        strEnrolmentID = lvEnrolments.SelectedItems.Item(0).SubItems(2).Text

        If (EnrolmentsUpdate(txtCCBApprovalID.Text,
                             strEnrolmentID,
                          blnUpdateGuardianDOB,
                          DateCheck(txtGuardianDOB.Text),
                          blnUpdateGuardianCRN,
                          DateCheck(txtChildDOB.Text),
                          IIf(chkUpdateStartDate.Checked, "Y", "N"),
                CDate(FormatDateTime(dtpEnrolmentStartDate.Text, DateFormat.ShortDate)),
                IIf(chkUpdateEndDate.Checked, "Y", "N"),
                CDate(FormatDateTime(dtpEnrolmentEndDate.Text, DateFormat.ShortDate)),
                IIf(chkClearEndDate.Checked, "Y", "N"),
                "CCMSEnrolments",
                            lvEnrolments.SelectedItems.Item(0).SubItems(14).Text,
                            lvEnrolments.SelectedItems.Item(0).SubItems(15).Text,
                            cmbIndigeneousStatus.Text,
                            chkUpdateIndigeneous.Checked,
                            chkDisability.Checked,
                             chkUpdateDisablity.Checked,
                             dtpDisability.Value,
                             chkSpecialNeeds.Checked,
                             chkUpdateSpecial.Checked,
                             dtpSpecial.Value,
                             chkJFAEligibility.Checked,
                chkUpdateJFAEligibility.Checked,
                blnUpdateChildDOB,
                txtGuardianCRN.Text,
                blnUpdateChildCRN,
                txtChildCRN.Text,
                SelectedChildID,
                SelectedFamilyID)) Then

            ' Each update choice is one bit: 1 guardian, 2 child, 4 start date, 8 end date, 16
            ' clear end date. For example, updating the start date alone gives 0+0+4+0+0 = 4,
            ' which matches only the start-date case below.
            i = If(blnUpdateGuardianDOB Or blnUpdateGuardianCRN, 1, 0) + If(blnUpdateChildDOB Or blnUpdateChildCRN, 2, 0) +
                If(chkUpdateStartDate.Checked, 4, 0) + If(chkUpdateEndDate.Checked, 8, 0) + If(chkClearEndDate.Checked, 16, 0)

            Select Case i
                ' Odd values are those with bit 1 set. The lists stop at 15, so any value with 16
                ' added matches none of these cases.
                Case 1, 3, 5, 7, 9, 11, 13, 15

                    ExecuteQuery(gblConnectionString, "Update Families set GuardiansDOB = " & _
                         SqlDate(DateCheck(txtGuardianDOB.Text)) & " Where ID = " & SelectedFamilyID, "TXT")
                    ExecuteQuery(gblConnectionString, "Update Families set GuardiansCRN = " & _
                         SqlDate(DateCheck(txtGuardianCRN.Text)) & " Where ID = " & SelectedFamilyID, "TXT")

                    lvEnrolments.SelectedItems.Item(0).SubItems(6).Text = txtGuardianDOB.Text
                    lvEnrolments.SelectedItems.Item(0).SubItems(5).Text = txtGuardianCRN.Text


            End Select

            Select Case i
                ' These are the values from 0 to 15 with bit 2 set.
                Case 2, 3, 6, 7, 10, 11, 14, 15

                    ExecuteQuery(gblConnectionString, "Update Children set DOB = " &
                                  SqlDate(DateCheck(txtChildDOB.Text)) & " Where ID = " & SelectedChildID, "TXT")
                    ExecuteQuery(gblConnectionString, "Update Children set CRN = " &
                             SqlDate(DateCheck(txtChildCRN.Text)) & " Where ID = " & SelectedChildID, "TXT")

                    lvEnrolments.SelectedItems.Item(0).SubItems(4).Text = txtChildDOB.Text
                    lvEnrolments.SelectedItems.Item(0).SubItems(3).Text = txtChildCRN.Text

            End Select

            Select Case i

                ' These are the values from 0 to 15 with bit 4 set, meaning the start date update
                ' is checked.
                Case 4, 5, 6, 7, 12, 13, 14, 15

                    ' Dates are written in month/day/year order inside # marks. The escaped
                    ' slashes keep "/" as the separator whatever the culture's date separator is.
                    UpdateCCMSEnrolment("StartDate  = #" &
                        dtpEnrolmentStartDate.Value.ToString("MM\/dd\/yyyy") & "#", strEnrolmentID)

                    ' The list cell shows day/month/year, not the month-first form written to the
                    ' database.
                    lvEnrolments.SelectedItems.Item(0).SubItems(9).Text =
                          Format(dtpEnrolmentStartDate.Value, "dd/MM/yyyy").ToString

            End Select

            Select Case i

                ' These are the values from 8 to 15, meaning the end date update is checked.
                Case 8, 9, 10, 11, 12, 13, 14, 15

                    UpdateCCMSEnrolment("EndDate  = #" &
                        dtpEnrolmentEndDate.Value.ToString("MM\/dd\/yyyy") & "#", strEnrolmentID)


                    lvEnrolments.SelectedItems.Item(0).SubItems(10).Text = dtpEnrolmentEndDate.Text

            End Select

            Select Case i

                ' Only exactly 16 matches, that is, clearing with no other bit set. The UI
                ' handlers uncheck the start and end updates whenever clear is checked.
                Case 16

                    ' Date.MinValue is written as quoted text in place of an end date.
                    UpdateCCMSEnrolment("EndDate  = '" & Date.MinValue & "'", strEnrolmentID)

            End Select

            ' The status is passed as a parameter, so UpdateCCMSEnrolment binds it before the
            ' enrolment ID.
            If chkUpdateIndigeneous.Checked Then
                UpdateCCMSEnrolment("IndigenousStatus  = ?", strEnrolmentID, cmbIndigeneousStatus.Text)
            End If

            ' Setting the flag to Y stores the picker date. Setting it to N clears the effective
            ' date to null.
            If chkUpdateDisablity.Checked Then
                If chkDisability.Checked Then
                    UpdateCCMSEnrolment("Disability  = 'Y',DisablityEffectiveDate = #" & dtpDisability.Value.ToString("MM/dd/yyyy") & "#", strEnrolmentID)
                Else
                    UpdateCCMSEnrolment("Disability  = 'N',DisablityEffectiveDate = null", strEnrolmentID)
                End If
            End If

            If chkUpdateSpecial.Checked Then
                If chkSpecialNeeds.Checked Then
                    UpdateCCMSEnrolment("SpecialNeeds  = 'Y',SpecialNeedsEffectiveDate = #" & dtpSpecial.Value.ToString("MM/dd/yyyy") & "#", strEnrolmentID)
                Else
                    UpdateCCMSEnrolment("SpecialNeeds  = 'N',SpecialNeedsEffectiveDate = null", strEnrolmentID)
                End If
            End If

            ' These three flag updates run whatever the value of i is, each only when its own
            ' update box is checked.
            If chkUpdateJFAEligibility.Checked Then
                If chkJFAEligibility.Checked Then
                    UpdateCCMSEnrolment("JFAEligibilityDetailsRequest  = 'Y'", strEnrolmentID)
                Else
                    UpdateCCMSEnrolment("JFAEligibilityDetailsRequest  = 'N'", strEnrolmentID)
                End If
            End If

            lvEnrolments.SelectedItems.Item(0).BackColor = Color.LightGreen
            txtReturnMessage.Text = ""
        Else

            ' On failure no local tables are changed, and the message left by the enrolment
            ' routine is shown.
            lvEnrolments.SelectedItems.Item(0).BackColor = Color.Red
            txtReturnMessage.Text = gblEnrolmentReturnMessage

        End If

    End Sub

    ''' <summary>
    ''' Runs a single UPDATE on CCMSEnrolments for one enrolment ID, using the caller's SET text.
    ''' The connection opens and closes within the call.
    ''' </summary>
    Private Sub UpdateCCMSEnrolment(ByVal setClause As String, ByVal enrolmentID As String, ByVal ParamArray values() As Object)
        Using conn As New OleDb.OleDbConnection(gblConnectionString)
            Using cmd As New OleDb.OleDbCommand("Update CCMSEnrolments set " & setClause & " Where FaCSIAEnrolmentID = ?", conn)
                ' Values for any ? marks in setClause are added first, because OleDb binds by
                ' position and the WHERE marker comes last. A Nothing value is sent as an empty
                ' string.
                For Each value As Object In values
                    cmd.Parameters.AddWithValue("?", If(value, String.Empty))
                Next
                cmd.Parameters.AddWithValue("@FaCSIAEnrolmentID", If(enrolmentID, String.Empty))
                conn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Copies the chosen OSHC item's approval ID and its third column into the approval boxes. Any
    ''' exception, such as when no item is selected, is ignored and the boxes keep their text.
    ''' </summary>
    Private Sub cbTypeOfCare_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles cbTypeOfCare.SelectedIndexChanged
        Try
            txtCCBApprovalID.Text = cbTypeOfCare.SelectedItem.Col2
            txtServiceApprovalDate.Text = cbTypeOfCare.SelectedItem.Col3
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lvEnrolments_KeyUp(sender As Object, e As KeyEventArgs) Handles lvEnrolments.KeyUp
        If lvEnrolments.SelectedItems.Count = 0 Then Exit Sub
        FillFormData()
    End Sub

    ''' <summary>
    ''' Resets both end-date options and applies their visibility rules before loading the clicked
    ''' row.
    ''' </summary>
    Private Sub lvEnrolments_Click(sender As Object, e As EventArgs) Handles lvEnrolments.Click
        chkUpdateEndDate.CheckState = CheckState.Unchecked

        Will_I_Display_EndDate_Update_Option()
        chkClearEndDate.CheckState = CheckState.Unchecked
        Will_I_Display_EndDate_DatePicker()

        FillFormData()
        If lvEnrolments.SelectedItems.Count = 0 Then
            MsgBox(lvEnrolments.SelectedItems.Item(1))
        End If

    End Sub

    Private Sub chkClearEndDate_Click(sender As Object, e As EventArgs) Handles chkClearEndDate.Click
        Will_I_Display_EndDate_DatePicker()

    End Sub

    Private Sub chkUpdateEndDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkUpdateEndDate.CheckedChanged
        Will_I_Display_EndDate_Update_Option()
    End Sub

    ''' <summary>
    ''' With the end-date update unchecked the picker is hidden and clear is offered. When it is
    ''' checked the picker is shown, clear is hidden and the start-date update is unchecked, so only
    ''' one date change is sent.
    ''' </summary>
    Private Sub Will_I_Display_EndDate_Update_Option()
        If chkUpdateEndDate.CheckState = CheckState.Unchecked Then
            lblEndDateMessage.Visible = False
            dtpEnrolmentEndDate.Visible = False
            chkClearEndDate.Visible = True
        Else
            lblEndDateMessage.Visible = False
            dtpEnrolmentEndDate.Visible = True
            chkUpdateEndDate.Visible = True
            chkClearEndDate.Visible = False
            chkUpdateStartDate.CheckState = CheckState.Unchecked
        End If
    End Sub

    ''' <summary>
    ''' Checking clear hides the picker and unchecks both date updates, so bit 16 in the update
    ''' handler stands alone.
    ''' </summary>
    Private Sub Will_I_Display_EndDate_DatePicker()
        If chkClearEndDate.CheckState = CheckState.Checked Then
            lblEndDateMessage.Visible = True
            dtpEnrolmentEndDate.Visible = False
            chkUpdateEndDate.CheckState = CheckState.Unchecked
            chkUpdateEndDate.Visible = False
            chkUpdateStartDate.CheckState = CheckState.Unchecked
        Else
            lblEndDateMessage.Visible = False
            chkUpdateEndDate.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Checking the start-date update unchecks both end-date options and reapplies their
    ''' visibility, keeping the three choices exclusive.
    ''' </summary>
    Private Sub chkUpdateStartDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkUpdateStartDate.CheckedChanged
        If chkUpdateStartDate.CheckState = CheckState.Checked Then
            chkUpdateEndDate.CheckState = CheckState.Unchecked
            chkClearEndDate.CheckState = CheckState.Unchecked
            Will_I_Display_EndDate_Update_Option()
            Will_I_Display_EndDate_DatePicker()
        End If
    End Sub

    ''' <summary>
    ''' Formalises each selected informal enrolment through EnrolmentsFormalise once the row passes
    ''' local checks. It stops at the first row that fails.
    ''' </summary>
    Private Sub btnFormal_Click(sender As Object, e As EventArgs) Handles btnFormal.Click

        Dim formalEntry As ListViewItem
        Dim bReadyToSend As Boolean = True

        Dim bSuccess As Boolean = True

        For Each formalEntry In lvEnrolments.SelectedItems


            ' The message is reset for each row. Checks later in the list overwrite earlier ones,
            ' so the last failed check is the message shown.
            gblEnrolmentReturnMessage = ""
            bReadyToSend = True

            If Trim(formalEntry.SubItems(2).Text) = "" Then
                gblEnrolmentReturnMessage = "Enrolment ID is Blank - Refresh From Government Computer"
                bReadyToSend = False
            End If

            If DateCheck(formalEntry.SubItems(6).Text) = Nothing Then

                gblEnrolmentReturnMessage = "Parent Date of Birth is Not Valid"
                bReadyToSend = False
            End If

            If DateCheck(formalEntry.SubItems(4).Text) = Nothing Then
                gblEnrolmentReturnMessage = "Child Date of Birth is Not Valid"
                bReadyToSend = False
            End If

            If Trim(formalEntry.SubItems(3).Text) = "" Then
                gblEnrolmentReturnMessage = "Child CRN Missing"
                bReadyToSend = False
            End If

            If Trim(formalEntry.SubItems(5).Text) = "" Then

                gblEnrolmentReturnMessage = "Guardian CRN Missing"
                bReadyToSend = False
            End If

            ' Leaving the loop here means later selected rows are not sent. The failure message is
            ' shown by the MsgBox below.
            If bReadyToSend = False Then Exit For

            ' Column 21 is the record ID and column 2 is the enrolment ID. Columns 4 and 6 are the
            ' child and guardian dates checked above, so CDate receives text that DateCheck
            ' accepted.
            returnMessage = EnrolmentsFormalise(CLng(formalEntry.SubItems(21).Text),
                                                "Formal",
                                                SelectedTypeOfCare,
                                                formalEntry.SubItems(3).Text,
                                                formalEntry.SubItems(5).Text,
                                                txtCCBApprovalID.Text,
                                                IIf(chkRequestAdvance.CheckState = CheckState.Checked, "Y", "N"),
                                                formalEntry.SubItems(2).Text,
                                                CDate(formalEntry.SubItems(4).Text),
                                                CDate(formalEntry.SubItems(6).Text),
                                                formalEntry.SubItems(14).Text,
                                                formalEntry.SubItems(15).Text,
                                                False)


            Select Case returnMessage
                ' A result of 0 deselects the row and leaves the method at once, so neither
                ' closing message box is shown.
                Case 0
                    formalEntry.Selected = False
                    Exit Sub

                ' A result equal to bSuccess deselects the row, and the loop goes on to the next
                ' one.
                Case bSuccess
                    formalEntry.Selected = False

            End Select
        Next


        ' Shows whatever message is left from the last row handled, or a success notice when that
        ' message is blank.
        If Not Trim(gblEnrolmentReturnMessage) = "" Then
            MsgBox(gblEnrolmentReturnMessage)
        Else
            MsgBox("Enrolment Formalized")
        End If

    End Sub

    ''' <summary>
    ''' The date pickers are shown only while their flags are checked.
    ''' </summary>
    Private Sub chkDisability_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisability.CheckedChanged
        dtpDisability.Visible = chkDisability.Checked
    End Sub

    Private Sub chkSpecialNeeds_CheckedChanged(sender As Object, e As EventArgs) Handles chkSpecialNeeds.CheckedChanged
        dtpSpecial.Visible = chkSpecialNeeds.Checked
    End Sub
End Class
