Imports System.Data.OleDb
''' <summary>
''' The families (account holders): guardian and partner, emergency contacts and medical details,
''' and billing (statements, BPAY reference, bank, direct debit and the payment-gateway customer)
''' on the Families table. New clears the screen for a new family; Delete sends the family and
''' its children to the recycle bin, as Global Delete Families does.
''' </summary>
Public Class frmParent
    ''' <summary>
    ''' The DataSet holds only the Families table. btnSave_Click passes the whole DataSet to an
    ''' adapter built for "Families", so the table name set in LoadData must stay "Families".
    ''' </summary>
    Private ds As New DataSet
    ''' <summary>
    ''' LoadData replaces this table on every reload, so rows taken from an earlier load no longer
    ''' belong to the grid.
    ''' </summary>
    Private dtFamilies As DataTable
    ''' <summary>
    ''' The family on screen; Nothing while a new one is being entered.
    ''' </summary>
    Private dr As DataRow
    ''' <summary>
    ''' This is True while LoadData rebinds the grid, so the SelectionChanged events fired by
    ''' binding do not fill the form from a half-loaded table.
    ''' </summary>
    Private Loading As Boolean

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Both suburb boxes share one suggestion list, fetched once when the form opens.
        Dim suburbs As AutoCompleteStringCollection = GetSuburbList()
        For Each t In {txtGuardiansSuburb, txtPartnersSuburb}
            t.AutoCompleteSource = AutoCompleteSource.CustomSource
            t.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            t.AutoCompleteCustomSource = suburbs
        Next
        ' A blank row with a null ID is put at index 0 and stands for "no bank". SelectRow falls
        ' back to it, and btnSave_Click writes DBNull whenever it is chosen.
        Dim dtBanks As DataTable = gblDBConnector.GetDataTable("Select ID, Name From Classifications Where TypeID = " & TypeOfClassification.BankNameType & " Order By Name")
        Dim blank As DataRow = dtBanks.NewRow
        blank("Name") = ""
        dtBanks.Rows.InsertAt(blank, 0)
        cmbBank.DataSource = dtBanks
        cmbBank.DisplayMember = "Name"
        cmbBank.ValueMember = "ID"
        ' LoadData leaves SelectionChanged muted, so the form fields stay empty until the
        ' selection changes or SyncWithFamilyID runs.
        LoadData()
    End Sub

    Private Sub LoadData()
        Loading = True
        ' dr is cleared because the row it held belongs to the table about to be discarded.
        dr = Nothing
        ds.Tables.Clear()
        ' Deleted families have Visible set to false, so they drop out of this list. GuardianName,
        ' "surname firstname", exists only for display in the grid.
        dtFamilies = gblDBConnector.GetDataTable("Select GuardiansSurname + ' ' + GuardiansFirstName as GuardianName, Families.* From Families Where Visible = " &
                                                 gblDBConnector.GetBool(True) & " Order By GuardiansSurname, GuardiansFirstName")
        dtFamilies.TableName = "Families"
        ds.Tables.Add(dtFamilies)
        DataGridView1.DataSource = dtFamilies
        Loading = False
    End Sub

    ''' <summary>
    ''' Shows the family of gblFamilyGuid (the family last worked on anywhere in the program), or
    ''' the first family when there is none.
    ''' </summary>
    Public Sub SyncWithFamilyID()
        ' The rows are scanned in order, comparing GUID text. If nothing matches, for example
        ' after a delete sets Guid.Empty, the grid's current row stays where binding left it.
        For Each row As DataGridViewRow In DataGridView1.Rows
            If DirectCast(row.DataBoundItem, DataRowView)("FamilyGUID").ToString = gblFamilyGuid.ToString Then
                DataGridView1.CurrentCell = row.Cells(0)
                DataGridView1.FirstDisplayedScrollingRowIndex = row.Index
                Exit For
            End If
        Next
        ' SelectRow is called directly because moving CurrentCell may not raise SelectionChanged.
        ' Through SelectRow, gblFamilyGuid also ends up pointing at whichever family is shown.
        If DataGridView1.CurrentRow IsNot Nothing Then SelectRow(DirectCast(DataGridView1.CurrentRow.DataBoundItem, DataRowView).Row)
    End Sub

    Private Sub DataGridView1_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged
        If Loading OrElse DataGridView1.CurrentRow Is Nothing Then Exit Sub
        SelectRow(DirectCast(DataGridView1.CurrentRow.DataBoundItem, DataRowView).Row)
    End Sub

    Private Sub ShowSuburb(guid As Object, suburb As TextBox, state As TextBox, postCode As TextBox)
        ' The suburb record's Name, Text1 and Text2 fill the suburb, state and postcode boxes. An
        ' empty or unknown GUID returns no row and blanks all three.
        Dim row As DataRow = GetSuburbDetails(guid.ToString)
        suburb.Text = If(row Is Nothing, "", row("Name").ToString)
        state.Text = If(row Is Nothing, "", row("Text1").ToString)
        postCode.Text = If(row Is Nothing, "", row("Text2").ToString)
    End Sub

    Private Function SuburbGuid(suburb As TextBox, state As TextBox, postCode As TextBox) As String
        ' A blank suburb saves as an empty string, the same rule SaveCentre uses for the centre.
        If Trim(suburb.Text) = "" Then Return ""
        ' A suburb not in the list yet is added to it.
        Return GetSuburbGuid(Trim(suburb.Text), Trim(state.Text), Trim(postCode.Text))
    End Function

    Private Sub SelectRow(row As DataRow)
        dr = row
        ' Picking a row makes it the program-wide current family. An unparsable FamilyGUID makes
        ' TryParse set gblFamilyGuid to Guid.Empty.
        Guid.TryParse(row("FamilyGUID").ToString, gblFamilyGuid)
        cmbGuardiansTitle.Text = row("GuardiansTitle").ToString
        txtGuardiansFirstName.Text = row("GuardiansFirstName").ToString
        txtGuardiansSurname.Text = row("GuardiansSurname").ToString
        ' Dates on or before 1/1/1900 show as blank. The escaped slashes keep "/" as the separator
        ' whatever the culture, matching the dd/MM/yyyy format btnSave_Click asks for.
        txtGuardiansDOB.Text = If(DateCheck(row("GuardiansDOB")) > #1/1/1900#, CDate(row("GuardiansDOB")).ToString("dd\/MM\/yyyy"), "")
        txtCRN.Text = row("CRN").ToString
        txtGuardiansStreet.Text = row("GuardiansStreet").ToString
        ShowSuburb(row("GuardiansSuburbGuid"), txtGuardiansSuburb, txtGuardiansState, txtGuardiansPostCode)
        txtGuardiansHomePhone.Text = row("GuardiansHomePhone").ToString
        txtGuardiansMobilePhone.Text = row("GuardiansMobilePhone").ToString
        txtGuardiansEmployerName.Text = row("GuardiansEmployerName").ToString
        txtGuardiansEmployerPhone.Text = row("GuardiansEmployerPhone").ToString
        txtEmail.Text = row("EMail").ToString
        chkIncludeEmail1.Checked = BoolCheck(row("IncludeEmail1"))
        txtEmail2.Text = row("Email2").ToString
        chkIncludeEmail2.Checked = BoolCheck(row("IncludeEmail2"))

        cmbPartnersTitle.Text = row("PartnersTitle").ToString
        txtPartnersFirstName.Text = row("PartnersFirstName").ToString
        txtPartnersSurname.Text = row("PartnersSurname").ToString
        txtPartnersStreet.Text = row("PartnersStreet").ToString
        ShowSuburb(row("PartnersSuburbGuid"), txtPartnersSuburb, txtPartnersState, txtPartnersPostCode)
        txtPartnersHomePhone.Text = row("PartnersHomePhone").ToString
        txtPartnersMobilePhone.Text = row("PartnersMobilePhone").ToString
        txtPartnersEmployerName.Text = row("PartnersEmployerName").ToString
        txtPartnersEmployerPhone.Text = row("PartnersEmployerPhone").ToString
        chkIsPartnerContactKioskVisible.Checked = BoolCheck(row("IsPartnerContactKioskVisible"))

        txtEmergenceyContact1.Text = row("EmergenceyContact1").ToString
        txtEmergenceyPhone1.Text = row("EmergenceyPhone1").ToString
        txtEmergenceyMobile1.Text = row("EmergenceyMobile1").ToString
        chkIsEmergencyContact1KioskVisible.Checked = BoolCheck(row("IsEmergencyContact1KioskVisible"))
        txtEmergenceyContact2.Text = row("EmergenceyContact2").ToString
        txtEmergenceyPhone2.Text = row("EmergenceyPhone2").ToString
        txtEmergenceyMobile2.Text = row("EmergenceyMobile2").ToString
        chkIsEmergencyContact2KioskVisible.Checked = BoolCheck(row("IsEmergencyContact2KioskVisible"))
        txtEmergenceyContact3.Text = row("EmergenceyContact3").ToString
        txtEmergenceyPhone3.Text = row("EmergenceyPhone3").ToString
        txtEmergenceyMobile3.Text = row("EmergenceyMobile3").ToString
        chkIsEmergencyContact3KioskVisible.Checked = BoolCheck(row("IsEmergencyContact3KioskVisible"))
        txtDoctorsName.Text = row("DoctorsName").ToString
        txtDoctorsStreet.Text = row("DoctorsStreet").ToString
        txtDoctorsPhone.Text = row("DoctorsPhone").ToString
        txtDentistName.Text = row("DentistName").ToString
        txtDentistPhone.Text = row("DentistPhone").ToString
        txtMedicareNo.Text = row("MedicareNo").ToString
        txtHealthCareNo.Text = row("HealthCareNo").ToString
        chkAmbulanceSubscriber.Checked = BoolCheck(row("AmbulanceSubscriber"))
        txtAmbulanceSubscriptionNo.Text = row("AmbulanceSubscriptionNo").ToString
        chkAcceptArrangements.Checked = BoolCheck(row("AcceptArrangements"))

        chkPrintStatement.Checked = BoolCheck(row("PrintStatement"))
        txtBPayReferenceNumber.Text = row("BPayReferenceNumber").ToString
        ' A null or unknown BankID matches no list item and can leave SelectedIndex at -1. The
        ' next line then falls back to the blank "no bank" row.
        cmbBank.SelectedValue = If(IsDBNull(row("BankID")), CObj(DBNull.Value), row("BankID"))
        If cmbBank.SelectedIndex < 0 Then cmbBank.SelectedIndex = 0
        txtDrawer.Text = row("Drawer").ToString
        txtBranch.Text = row("Branch").ToString
        chkEziDebit.Checked = BoolCheck(row("EziDebit"))
        ' A null maximum shows as blank, so saving it unchanged writes a null again through
        ' StringDecToDB.
        txtEziDebitMaxAmount.Text = If(IsDBNull(row("EziDebitMaxAmount")), "", CStr(DBToDec(row("EziDebitMaxAmount"))))
        txtComments.Text = row("Comments").ToString
        ' The database is queried for the gateway record on every selection.
        ShowGatewayCustomer(row("FamilyGUID").ToString)
    End Sub

    ''' <summary>
    ''' The family's customer record with the centre's payment gateway, as registered on the
    ''' gateway's Customers screen.
    ''' </summary>
    Private Sub ShowGatewayCustomer(familyGuid As String)
        Using cn As New OleDbConnection(gblConnectionString), da As New OleDbDataAdapter("Select CustomerId, GatewayStatus, PaymentMethod From FamilyPaymentGateway Where FamilyGuid = ? And GatewayType = ?", cn)
            da.SelectCommand.Parameters.AddWithValue("@FamilyGuid", familyGuid)
            ' A Nothing gateway type is sent as an empty string, so the query then matches only
            ' rows whose GatewayType is empty.
            da.SelectCommand.Parameters.AddWithValue("@GatewayType", If(clsCentreDetails.PaymentGatewayType, ""))
            Dim dt As New DataTable
            da.Fill(dt)
            If dt.Rows.Count = 0 Then
                txtGatewayCustomer.Text = "Not registered"
            Else
                ' Only the first matching row is shown, with its three fields separated by two
                ' spaces. Trim removes the trailing gap when the later fields are empty, so "C1",
                ' "" and "" give "C1".
                txtGatewayCustomer.Text = $"{dt.Rows(0)("CustomerId")}  {dt.Rows(0)("GatewayStatus")}  {dt.Rows(0)("PaymentMethod")}".Trim
            End If
        End Using
    End Sub

    Private Sub btnAddNew_Click(sender As Object, e As EventArgs) Handles btnAddNew.Click
        ' With dr cleared, the next save adds a new Families row instead of updating the one that
        ' was shown.
        dr = Nothing
        For Each page As TabPage In TabControl1.TabPages
            ' Only controls placed directly on each tab page are reset; controls nested inside a
            ' container on a page keep their values.
            For Each ctl As Control In page.Controls
                If TypeOf ctl Is TextBox Then DirectCast(ctl, TextBox).Clear()
                If TypeOf ctl Is CheckBox Then DirectCast(ctl, CheckBox).Checked = False
                If TypeOf ctl Is ComboBox Then DirectCast(ctl, ComboBox).Text = ""
            Next
        Next
        ' These defaults apply after the clearing above: no bank, statements printed, and the
        ' first email address included.
        cmbBank.SelectedIndex = 0
        chkPrintStatement.Checked = True
        chkIncludeEmail1.Checked = True
        txtGatewayCustomer.Text = "Not registered"
        TabControl1.SelectedIndex = 0
        txtGuardiansFirstName.Focus()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Trim(txtGuardiansSurname.Text) = "" Then
            MsgBox("Please enter the guardian's surname", , "Family")
            Exit Sub
        End If
        ' IsDate here and CDate in the save below both read the date under the current culture, so
        ' they agree on what the text means.
        If Trim(txtGuardiansDOB.Text) <> "" AndAlso Not IsDate(Trim(txtGuardiansDOB.Text)) Then
            MsgBox("Date of birth looks a bit odd, please use dd/MM/yyyy.", , "Date of Birth")
            Exit Sub
        End If
        If Trim(txtEziDebitMaxAmount.Text) <> "" AndAlso Not IsNumeric(txtEziDebitMaxAmount.Text) Then
            MsgBox("Please enter the largest amount to debit as a number", , "Direct Debit")
            Exit Sub
        End If
        ' A new row gets its GUID, centre and Visible flag here. Adding it to dtFamilies makes the
        ' adapter's Update insert it, while an existing row is simply updated.
        If dr Is Nothing Then
            dr = dtFamilies.NewRow
            dr("FamilyGUID") = Guid.NewGuid.ToString
            dr("CentreGuid") = clsCentreDetails.CentreGUID
            dr("Visible") = True
            dtFamilies.Rows.Add(dr)
        End If
        dr("GuardiansTitle") = cmbGuardiansTitle.Text
        dr("GuardiansFirstName") = txtGuardiansFirstName.Text
        dr("GuardiansSurname") = txtGuardiansSurname.Text
        ' An empty date is saved as a null. CObj gives the two branches of If a common Object
        ' type.
        dr("GuardiansDOB") = If(Trim(txtGuardiansDOB.Text) = "", DBNull.Value, CObj(CDate(Trim(txtGuardiansDOB.Text))))
        dr("CRN") = Trim(txtCRN.Text)
        dr("GuardiansStreet") = txtGuardiansStreet.Text
        ' SuburbGuid can add a new suburb to the list before the family itself is saved.
        dr("GuardiansSuburbGuid") = SuburbGuid(txtGuardiansSuburb, txtGuardiansState, txtGuardiansPostCode)
        dr("GuardiansHomePhone") = txtGuardiansHomePhone.Text
        dr("GuardiansMobilePhone") = txtGuardiansMobilePhone.Text
        dr("GuardiansEmployerName") = txtGuardiansEmployerName.Text
        dr("GuardiansEmployerPhone") = txtGuardiansEmployerPhone.Text
        dr("EMail") = Trim(txtEmail.Text)
        dr("IncludeEmail1") = chkIncludeEmail1.Checked
        dr("Email2") = Trim(txtEmail2.Text)
        dr("IncludeEmail2") = chkIncludeEmail2.Checked

        dr("PartnersTitle") = cmbPartnersTitle.Text
        dr("PartnersFirstName") = txtPartnersFirstName.Text
        dr("PartnersSurname") = txtPartnersSurname.Text
        dr("PartnersStreet") = txtPartnersStreet.Text
        dr("PartnersSuburbGuid") = SuburbGuid(txtPartnersSuburb, txtPartnersState, txtPartnersPostCode)
        dr("PartnersHomePhone") = txtPartnersHomePhone.Text
        dr("PartnersMobilePhone") = txtPartnersMobilePhone.Text
        dr("PartnersEmployerName") = txtPartnersEmployerName.Text
        dr("PartnersEmployerPhone") = txtPartnersEmployerPhone.Text
        dr("IsPartnerContactKioskVisible") = chkIsPartnerContactKioskVisible.Checked

        dr("EmergenceyContact1") = txtEmergenceyContact1.Text
        dr("EmergenceyPhone1") = txtEmergenceyPhone1.Text
        dr("EmergenceyMobile1") = txtEmergenceyMobile1.Text
        dr("IsEmergencyContact1KioskVisible") = chkIsEmergencyContact1KioskVisible.Checked
        dr("EmergenceyContact2") = txtEmergenceyContact2.Text
        dr("EmergenceyPhone2") = txtEmergenceyPhone2.Text
        dr("EmergenceyMobile2") = txtEmergenceyMobile2.Text
        dr("IsEmergencyContact2KioskVisible") = chkIsEmergencyContact2KioskVisible.Checked
        dr("EmergenceyContact3") = txtEmergenceyContact3.Text
        dr("EmergenceyPhone3") = txtEmergenceyPhone3.Text
        dr("EmergenceyMobile3") = txtEmergenceyMobile3.Text
        dr("IsEmergencyContact3KioskVisible") = chkIsEmergencyContact3KioskVisible.Checked
        dr("DoctorsName") = txtDoctorsName.Text
        dr("DoctorsStreet") = txtDoctorsStreet.Text
        dr("DoctorsPhone") = txtDoctorsPhone.Text
        dr("DentistName") = txtDentistName.Text
        dr("DentistPhone") = txtDentistPhone.Text
        dr("MedicareNo") = txtMedicareNo.Text
        dr("HealthCareNo") = txtHealthCareNo.Text
        dr("AmbulanceSubscriber") = chkAmbulanceSubscriber.Checked
        dr("AmbulanceSubscriptionNo") = txtAmbulanceSubscriptionNo.Text
        dr("AcceptArrangements") = chkAcceptArrangements.Checked

        dr("PrintStatement") = chkPrintStatement.Checked
        dr("BPayReferenceNumber") = Trim(txtBPayReferenceNumber.Text)
        ' Index 0 is the blank "no bank" row, so it is saved as a null.
        dr("BankID") = If(cmbBank.SelectedIndex > 0, cmbBank.SelectedValue, DBNull.Value)
        dr("Drawer") = txtDrawer.Text
        dr("Branch") = txtBranch.Text
        dr("EziDebit") = chkEziDebit.Checked
        dr("EziDebitMaxAmount") = StringDecToDB(txtEziDebitMaxAmount.Text)
        dr("Comments") = txtComments.Text
        ' Every save stamps the time and the logged-in user, even when no field has changed.
        dr("ModifiedOn") = Now
        dr("ModifiedBy") = clsCentreDetails.KMLoginFullName

        ' Update writes every pending change in the DataSet's Families table, inserts and edits
        ' alike, in one call.
        gblDBConnector.BuildDataAdapter(gblDBConnector.GetDbConnection, "Select * From Families", "Families").Update(ds)
        ' The saved family's GUID is kept so that SyncWithFamilyID can reselect it after LoadData
        ' rebuilds the grid; a new row's GUID was set when it was created.
        Guid.TryParse(dr("FamilyGUID").ToString, gblFamilyGuid)
        LoadData()
        SyncWithFamilyID()
    End Sub

    ''' <summary>
    ''' Hides the family and its children (the recycle bin keeps them) unless a child still has an
    ''' active CCS enrolment.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        ' Nothing happens while a new, unsaved family is being entered.
        If dr Is Nothing Then Exit Sub
        Dim familyGuid As String = dr("FamilyGUID").ToString
        ' The enrolment check runs before the confirmation, so the user is never asked to confirm
        ' a delete that would be refused.
        If clsRubishBinRoutines.CheckForChildrenWithActiveCCSEnrolments(familyGuid, "") Then
            MsgBox("A child of this family still has an Active Enrolment " & vbCrLf & "All Enrolments must have an End Date  " & vbCrLf & "before you can delete this family. ", MsgBoxStyle.OkOnly, "Family Not Deleted")
            Exit Sub
        End If
        If MsgBox("Are you sure you want to delete " & dr("GuardiansFirstName").ToString & " " & dr("GuardiansSurname").ToString & " and their children?", MsgBoxStyle.YesNo, "Confirm") <> MsgBoxResult.Yes Then Exit Sub
        ' The family is hidden rather than removed, and its EziDebit flag is turned off as well.
        ' The command's text is then swapped for the Children update.
        Using cn As New OleDbConnection(gblConnectionString), cmd As New OleDbCommand("Update Families Set Visible = " & gblDBConnector.GetBool(False) & ", EziDebit = " & gblDBConnector.GetBool(False) & " Where FamilyGuid = ?", cn)
            cmd.Parameters.AddWithValue("@FamilyGuid", familyGuid)
            cn.Open()
            cmd.ExecuteNonQuery()
            ' The same command, and its FamilyGuid parameter, are reused with the new text to hide
            ' the children. The two updates are not in one transaction.
            cmd.CommandText = "Update Children Set Visible = " & gblDBConnector.GetBool(False) & " Where FamilyGuid = ?"
            cmd.ExecuteNonQuery()
        End Using
        dr = Nothing
        ' Guid.Empty matches no grid row, so SyncWithFamilyID falls back to whichever row the grid
        ' makes current after the reload.
        gblFamilyGuid = Guid.Empty
        LoadData()
        SyncWithFamilyID()
    End Sub

    ''' <summary>
    ''' A saved family gets the BPAY number made from its ID, as Assign BPAY Codes gives it; a new
    ''' one, which has no ID yet, gets a random one.
    ''' </summary>
    Private Sub btnAssignBPay_Click(sender As Object, e As EventArgs) Handles btnAssignBPay.Click
        ' After LoadData, a saved row carries its database ID. A new family has dr Nothing until
        ' it is saved, so it takes the random branch.
        If dr IsNot Nothing AndAlso Not IsDBNull(dr("ID")) Then
            ' The number only fills the text box; it reaches the database on the next save.
            txtBPayReferenceNumber.Text = AssignBPayNumber(CLng(dr("ID")))
        Else
            txtBPayReferenceNumber.Text = AssignBPayNumberRandom()
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
