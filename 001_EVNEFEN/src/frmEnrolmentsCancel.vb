''' <summary>
''' Lists the centre's CCMS enrolments for one registration type and one approval ID, and lets the
''' user cancel the selected enrolment. On load, the registration and care-type combos are filled
''' and the service fields are set from clsCentreDetails. The combo handlers store
''' SelectedRegistration and SelectedApprovalID, which FillListView binds as query parameters when
''' Refresh is clicked. Each list row keeps its fields at fixed sub-item positions, and FillFormData
''' and the cancel handlers read them back by index. A successful cancel from the button turns the
''' row green and deletes its CCMSEnrolments record, so FillListView's column order and those
''' indices must change together.
''' </summary>
Public Class frmEnrolmentsCancel
    Private NameOfTable As String
    Private SelectedRegistration As String
    Private SelectedTypeOfCare As String
    Private SelectedApprovalID As String
    Private SelectedApprovalDate As Date

    Private Sub frmCancelEnrolments_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Left = 5

        ' LoadCombos runs first because, for single-care centres, it sets SelectedApprovalID from
        ' the same approval property the Select Case below shows, so the list query and the
        ' displayed ID agree.
        LoadCombos()

        txtServiceDetails.Text = clsCentreDetails.CentreName

        ' PreSchool and any other centre type match no case, so both boxes keep their designer
        ' values.
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare 'Send LDC
                txtCCBApprovalID.Text = clsCentreDetails.ServiceCCBApprovalIDLDC
                txtServiceApprovalDate.Text = clsCentreDetails.ServiceCCBApprovalDateLDC
            Case TypeOfCentre.Occasional 'Send OCC
                txtCCBApprovalID.Text = clsCentreDetails.ServiceCCBApprovalIDOCC
                txtServiceApprovalDate.Text = clsCentreDetails.ServiceCCBApprovalDateOCC
            Case TypeOfCentre.FamilyDayCare 'Send FDC
                txtCCBApprovalID.Text = clsCentreDetails.ServiceCCBApprovalIDFDC
                txtServiceApprovalDate.Text = clsCentreDetails.ServiceCCBApprovalDateFDC
            Case TypeOfCentre.OSHC 'Send OSHC
                txtCCBApprovalID.Text = ""
                txtServiceApprovalDate.Text = ""
        End Select

        ' The cancel button is hidden whenever CCMS is deactivated for the centre.
        btnCancelFaCSIAEnrolment.Visible = Not clsCentreDetails.DeactivateCCMS

    End Sub

    Private Sub LoadCombos()
        'Types of registration
        cbTypeOfRegistration.Items.Add("Formal")
        ' These texts are matched literally by ProcessSelectedRecords and are passed unchanged as
        ' the Type parameter in FillListView, so renaming an item affects both places.
        cbTypeOfRegistration.Items.Add("Informal")
        cbTypeOfRegistration.Items.Add("AMEP/Other")
        cbTypeOfRegistration.Items.Add("Service SCCB")

        'Types of care
        Select Case clsCentreDetails.CentreType
            ' Single-care centres have a fixed care type, so the care-type selector is hidden and
            ' the selection is made here.
            Case TypeOfCentre.LongDayCare 'LDC
                lblByTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "LDC"
                SelectedApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
            Case TypeOfCentre.Occasional 'OCC
                lblByTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "OCC"
                SelectedApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
            Case TypeOfCentre.FamilyDayCare 'FDC
                lblByTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "FDC"
                SelectedApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
            Case TypeOfCentre.OSHC 'OSHC -- have to decide if it's BSC, ASC or VAC
                ' For OSHC the user must pick the care type. Col1 holds the care code and Col2
                ' holds its approval ID, both read by cbTypeOfCare_SelectedIndexChanged_1. Until a
                ' pick is made, SelectedApprovalID stays Nothing and FillListView sends "".
                cbTypeOfCare.BorderStyle = MTGCComboBox.TipiBordi.Flat
                cbTypeOfCare.LoadingType = MTGCComboBox.CaricamentoCombo.Standard
                cbTypeOfCare.ColumnNum = 2
                cbTypeOfCare.ColumnWidth = "40;40"
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("BSC", clsCentreDetails.ServiceCCBApprovalIDBSC, "", ""))
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("ASC", clsCentreDetails.ServiceCCBApprovalIDASC, "", ""))
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("VAC", clsCentreDetails.ServiceCCBApprovalIDVAC, "", ""))
            ' PreSchool sets neither SelectedTypeOfCare nor SelectedApprovalID, so they remain
            ' Nothing.
            Case TypeOfCentre.PreSchool

        End Select
    End Sub


    Private Sub butRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRefresh.Click
        FillListView()
    End Sub

    Private Sub FillListView()
        Dim sql As String = Nothing
        ' OleDb binds the ? placeholders by position, not by name, so the two AddWithValue calls
        ' must stay in the Type, CCBApprovalID order. The visibility flag is concatenated through
        ' GetBool(True) so the literal matches the database's boolean form.
        sql = "SELECT Families.GuardiansSurname, Families.GuardiansFirstName, Families.CRN as GuardiansCRN, " & _
              " Families.GuardiansDOB, Children.Surname, Children.FirstName, Children.CRN as ChildCRN, Children.ID, " & _
              "Children.Surname & '  ' & Children.FirstName as DisplayName, Children.DOB as ChildDOB, CCMSEnrolments.* " & _
              "FROM (Families INNER JOIN Children ON Families.ID = Children.FamilyID) " & _
              "INNER JOIN CCMSEnrolments ON Children.ID = CCMSEnrolments.ChildID " & _
              "Where Type = ? and CCBApprovalID = ? " & _
              "and Children.Visible = " & Vars.gblDBConnector.GetBool(True) & " ORDER BY Children.Surname, Children.FirstName "

        Using cn As New OleDb.OleDbConnection(gblConnectionString)
        Dim da As New OleDb.OleDbDataAdapter(sql, cn)
        ' If(x, "") sends an empty string while nothing has been chosen. For example, before any
        ' registration type is picked, only rows whose Type equals "" match.
        da.SelectCommand.Parameters.AddWithValue("@Type", If(SelectedRegistration, ""))
        da.SelectCommand.Parameters.AddWithValue("@CCBApprovalID", If(SelectedApprovalID, ""))
        Dim ds As New DataSet("EnrolmentDetails")

        cn.Open()

        da.FillSchema(ds, SchemaType.Source, "EnrolmentDetails")
        da.Fill(ds, "EnrolmentDetails")
        ' The list is cleared only after Fill succeeds, so a failing query throws and leaves the
        ' previous rows on screen.
        lvEnrolments.Items.Clear()

        If ds.Tables("EnrolmentDetails").Rows.Count <= 0 Then
            ' Leaving early inside the Using block still disposes the connection, and the list
            ' stays empty.
            Exit Sub
        End If

        ' Sub-item order per row: 0 child ID, 1 display name, 2 FaCSIAEnrolmentID, 3 child CRN, 4
        ' child DOB, 5 guardian CRN, 6 guardian DOB, 7 guardian surname, 8 guardian first name, 9
        ' start date, 10 request-advance flag.
        For i As Integer = 0 To ds.Tables("EnrolmentDetails").Rows.Count - 1
            Dim lvItem As New ListViewItem(ds.Tables("EnrolmentDetails").Rows(i)("Children.ID").ToString)
            lvItem.SubItems.Add(ds.Tables("EnrolmentDetails").Rows(i)("DisplayName"))
            lvItem.SubItems.Add(ds.Tables("EnrolmentDetails").Rows(i)("FaCSIAEnrolmentID"))
            ' Only the child CRN goes through dbNullCheck. The ToString columns turn DBNull into
            ' an empty string.
            lvItem.SubItems.Add(dbNullCheck(ds.Tables("EnrolmentDetails").Rows(i)("ChildCRN")))
            lvItem.SubItems.Add(ds.Tables("EnrolmentDetails").Rows(i)("ChildDOB").ToString)
            lvItem.SubItems.Add(ds.Tables("EnrolmentDetails").Rows(i)("GuardiansCRN").ToString)
            lvItem.SubItems.Add(ds.Tables("EnrolmentDetails").Rows(i)("GuardiansDOB").ToString)
            lvItem.SubItems.Add(ds.Tables("EnrolmentDetails").Rows(i)("GuardiansSurname").ToString)
            lvItem.SubItems.Add(ds.Tables("EnrolmentDetails").Rows(i)("GuardiansFirstname").ToString)
            lvItem.SubItems.Add(ds.Tables("EnrolmentDetails").Rows(i)("StartDate").ToString)
            lvItem.SubItems.Add(ds.Tables("EnrolmentDetails").Rows(i)("RequestEnrolmentAdvance").ToString)
            lvEnrolments.Items.Add(lvItem)
        Next
        End Using
    End Sub

    Private Sub btnCancelFaCSIAEnrolment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelFaCSIAEnrolment.Click
        Dim EnrolmentID As String
        Dim success As Boolean
        Dim boolEnrolmentCancel As Boolean = True

        ' With no selection the button does nothing and shows no message.
        If lvEnrolments.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        'EnrolmentID  
        EnrolmentID = lvEnrolments.SelectedItems(0).SubItems(2).Text

        ' This handler uses SelectedApprovalID from the combo state, whereas
        ' ProcessSelectedRecords reads txtCCBApprovalID.Text.
        success = EnrolmentsCancel(SelectedApprovalID, EnrolmentID, NameOfTable)

        If success Then
            ' This evaluates as (success = boolEnrolmentCancel) = True. Since boolEnrolmentCancel
            ' is always True here, it holds whenever success is True.
            If success = boolEnrolmentCancel = True Then
                lvEnrolments.SelectedItems(0).BackColor = Color.LightGreen

                ' The local record is removed only after the remote cancel reports success.
                ' Apostrophes are doubled so the ID forms a valid SQL string literal. The list is
                ' not reloaded, so the green row stays visible until Refresh.
                clsDAC.ExecuteQuery(gblConnectionString, "Delete From CCMSEnrolments Where " & _
                                                    "FaCSIAEnrolmentID = '" & EnrolmentID.Replace("'", "''") & "'", "TXT")
            End If
        Else
            ' On failure the row turns red and the global return message is shown.
            lvEnrolments.SelectedItems(0).BackColor = Color.Red
            txtReturnMessage.Text = gblEnrolmentReturnMessage
        End If

    End Sub
    ''' <summary>
    ''' Cancels every selected row, choosing a branch by the registration combo's text. Each row is
    ''' coloured green or red, and the last message is left in txtReturnMessage. No local records
    ''' are deleted here.
    ''' </summary>
    Private Sub ProcessSelectedRecords()
        Dim EnrolmentID As String
        Dim success As Boolean
        Dim returnMessage As String
        Dim ApprovalID As String
        Dim blnEnrolment As Boolean = True

        txtReturnMessage.Clear()

        If lvEnrolments.SelectedItems.Count = 0 Then
            ' Nothing is sent when no row is selected.
            MsgBox("    No records Selected...    ", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Please select a record(s) to send")
            Exit Sub
        End If
        For Each lvItem As ListViewItem In lvEnrolments.SelectedItems
            ' If the combo text matches no case, that row is skipped, but the selection is still
            ' cleared at the end.
            Select Case cbTypeOfRegistration.Text
                Case "Informal"
                    'EnrolmentID
                    success = EnrolmentsCancel(txtCCBApprovalID.Text, lvItem.SubItems(2).Text, NameOfTable)
                    If success Then
                        If success = blnEnrolment = True Then
                            lvItem.BackColor = Color.LightGreen
                        End If
                    Else
                        lvItem.BackColor = Color.Red
                        txtReturnMessage.Text = gblEnrolmentReturnMessage
                    End If
                Case "Formal"
                    'EnrolmentID
                    Select Case lvItem.SubItems(12).Text 'To alter the Enrolment ID for Informal Enrolment
                        Case "Informal"
                            success = EnrolmentsCancel(txtCCBApprovalID.Text, lvItem.SubItems(2).Text, NameOfTable)
                            If success Then
                                If success = blnEnrolment = True Then
                                    lvItem.BackColor = Color.LightGreen
                                End If
                            Else
                                lvItem.BackColor = Color.Red
                            End If
                            txtReturnMessage.Text = gblEnrolmentReturnMessage
                        Case ""
                            success = EnrolmentsCancel(txtCCBApprovalID.Text, lvItem.SubItems(2).Text, NameOfTable)
                            If success Then
                                If success = blnEnrolment = True Then
                                    lvItem.BackColor = Color.LightGreen
                                End If
                            Else
                                lvItem.BackColor = Color.Red
                            End If
                            txtReturnMessage.Text = gblEnrolmentReturnMessage
                    End Select

                Case "AMEP/Other", "Service SCCB"
                    success = EnrolmentsCancel(txtCCBApprovalID.Text, lvItem.SubItems(2).Text, NameOfTable)
                    If success Then
                        If success = blnEnrolment = True Then
                            lvItem.BackColor = Color.LightGreen
                        End If
                    Else
                        lvItem.BackColor = Color.Red
                    End If
                    txtReturnMessage.Text = gblEnrolmentReturnMessage
            End Select
        Next

        ' Clearing the selection afterwards lets the green and red back colours show instead of
        ' the selection highlight.
        lvEnrolments.SelectedItems.Clear()
    End Sub

    Private Sub cbTypeOfCare_SelectedIndexChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbTypeOfCare.SelectedIndexChanged
        'SET THIS SELECTION TO BE THE SELECTED VALUES
        SelectedTypeOfCare = cbTypeOfCare.SelectedItem.Col1
        SelectedApprovalID = cbTypeOfCare.SelectedItem.Col2

        ' Any exception while filling these boxes is swallowed, so the stored selection still
        ' changes even if the display does not.
        Try
            txtServiceType.Text = SelectedTypeOfCare
            txtCCBApprovalID.Text = SelectedApprovalID
            txtServiceApprovalDate.Text = SelectedApprovalDate
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lvEnrolments_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvEnrolments.KeyUp
        FillFormData()
    End Sub

    Private Sub lvEnrolments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvEnrolments.Click
        FillFormData()
    End Sub

    ''' <summary>
    ''' Copies the selected row into the detail boxes by sub-item index. With no selection,
    ''' SelectedItems(0) throws and the empty Catch leaves the boxes as they were. A failure
    ''' part-way keeps the boxes already assigned.
    ''' </summary>
    Private Sub FillFormData()
        Try
            txtChild.Text = lvEnrolments.SelectedItems(0).SubItems(1).Text
            txtChildCRN.Text = lvEnrolments.SelectedItems(0).SubItems(3).Text
            txtChildDOB.Text = lvEnrolments.SelectedItems(0).SubItems(4).Text
            txtGuardianCRN.Text = lvEnrolments.SelectedItems(0).SubItems(5).Text
            txtGuardianDOB.Text = lvEnrolments.SelectedItems(0).SubItems(6).Text
            txtGuardian.Text = lvEnrolments.SelectedItems(0).SubItems(7).Text & " " & lvEnrolments.SelectedItems(0).SubItems(8).Text
            txtEnrolmentStartDate.Text = lvEnrolments.SelectedItems(0).SubItems(9).Text
            ' The box is checked only when the flag is exactly "Y". Any other value, including
            ' empty, unchecks it.
            chkRequestAdvance.Checked = IIf((lvEnrolments.SelectedItems(0).SubItems(10).Text = "Y"), True, False)
        Catch ex As Exception

        End Try

        ' Clears any previous result message each time a row is viewed.
        txtReturnMessage.Text = " "
    End Sub

    Private Sub cbTypeOfRegistration_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbTypeOfRegistration.SelectedIndexChanged
        'SET THIS SELECTION TO BE THE SELECTED VALUES
        SelectedRegistration = cbTypeOfRegistration.Text
    End Sub

End Class
