Imports System.Data.OleDb

''' <summary>
''' A family's EziDebit details for the CCMS accounts (the Ezi columns of Families): whether it
''' pays by EziDebit, its customer with EziDebit, the most one debit may take and its card's
''' expiry. Upload adds the family to EziDebit as a customer, or updates the customer it has.
''' </summary>
Public Class frmEziPayment

    ''' <summary>
    ''' Loaded when a family is picked, and Upload and Save stop while it is Nothing. SaveFamily
    ''' reads only FamilyGuid from it; every other value written comes from the controls.
    ''' </summary>
    Private mFamily As DataRow

    Private Sub frmEziPayment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbPaymentMethod.DisplayMember = "Value"
        cmbPaymentMethod.ValueMember = "Key"
        ' Key is the stored code, B or C, and Value is the text shown.
        cmbPaymentMethod.DataSource = New List(Of KeyValuePair(Of String, String)) From {
            New KeyValuePair(Of String, String)("B", "Bank Account"), New KeyValuePair(Of String, String)("C", "Credit Card")}
        cmbFamily.DisplayMember = "FamilyName"
        cmbFamily.ValueMember = "FamilyGuid"
        cmbFamily.DataSource = gblDBConnector.GetDataTable("Select FamilyGuid, GuardiansSurname & ' ' & GuardiansFirstName as FamilyName From Families Where Visible = True Order By GuardiansSurname, GuardiansFirstName")
    End Sub

    Private Sub cmbFamily_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFamily.SelectedIndexChanged
        Dim familyGuid = $"{cmbFamily.SelectedValue}"
        ' The guid's quotes are doubled because the query is built by joining strings.
        ' FirstOrDefault gives Nothing when no row matches, and the controls then keep their old
        ' values.
        mFamily = gblDBConnector.GetDataTable("Select * From Families Where FamilyGuid = '" & familyGuid.Replace("'", "''") & "'").AsEnumerable().FirstOrDefault()
        If mFamily Is Nothing Then Exit Sub
        chkEziDebit.Checked = BoolCheck(mFamily("EziDebit"))
        txtEziReference.Text = $"{mFamily("EziReference")}"
        ' With no stored reference, the family guid is offered as the system reference.
        txtYourSystemReference.Text = If(String.IsNullOrEmpty($"{mFamily("EziYourSystemReference")}"), familyGuid, $"{mFamily("EziYourSystemReference")}")
        dtpContractStartDate.Value = If(IsDate(mFamily("EziContractStartDate")), CDate(mFamily("EziContractStartDate")), Today)
        ' Null shows as blank; otherwise two decimals, so 25 shows as 25.00.
        txtMaxAmount.Text = If(IsDBNull(mFamily("EziDebitMaxAmount")), "", Format(DecCheck(mFamily("EziDebitMaxAmount")), "0.00"))
        ' Any stored code other than C shows as Bank Account.
        cmbPaymentMethod.SelectedValue = If($"{mFamily("EziPaymentMethod")}" = "C", "C", "B")
        txtCCExpiry.Text = $"{mFamily("CCExpiry")}"
        chkSmsPaymentReminder.Checked = BoolCheck(mFamily("EziSmsPaymentReminder"))
        chkSmsFailedNotification.Checked = BoolCheck(mFamily("EziSmsFailedNotification"))
        chkSmsExpiredCard.Checked = BoolCheck(mFamily("EziSmsExpiredCard"))
        lblStatus.Text = ""
    End Sub

    Private Shared Function YesNo(value As Boolean) As String
        ' The SMS flags are sent to the service as the text YES or NO.
        Return If(value, "YES", "NO")
    End Function

    ''' <summary>
    ''' A family without a customer ID is added to EziDebit; one with an ID has its customer
    ''' details updated. The details are saved locally too.
    ''' </summary>
    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        If mFamily Is Nothing Then Exit Sub
        Try
            UseWaitCursor = True
            Dim service As New EziPaymentsV3_5DemoNonPCI.NonPCIService()
            Dim user = clsCentreDetails.KMLoginFullName
            ' An empty customer reference means the family is not yet an EziDebit customer, so it
            ' is added; otherwise its customer is edited.
            If txtEziReference.Text = "" Then
                ' The contract start date is sent as yyyy-MM-dd. Only the street is filled among
                ' the address fields.
                Dim response = service.AddCustomer(clsCentreDetails.EziDigitalKey, txtYourSystemReference.Text, "", $"{mFamily("GuardiansSurname")}", $"{mFamily("GuardiansFirstName")}",
                                                   $"{mFamily("GuardiansStreet")}", "", "", "", "", $"{mFamily("EMail")}", $"{mFamily("GuardiansMobilePhone")}",
                                                   dtpContractStartDate.Value.ToString("yyyy-MM-dd"), YesNo(chkSmsPaymentReminder.Checked), YesNo(chkSmsFailedNotification.Checked), YesNo(chkSmsExpiredCard.Checked), user)
                ' A non-zero Error is a refusal. Exit Sub leaves without saving locally, and
                ' Finally still resets the cursor.
                If response.Error <> 0 Then
                    lblStatus.Text = "EziDebit refused the customer: " & response.ErrorMessage
                    Exit Sub
                End If
                ' The new CustomerRef goes into the text box, so SaveFamily stores it and the next
                ' Upload edits this customer instead of adding another.
                txtEziReference.Text = response.Data.CustomerRef
            Else
                Dim response = service.EditCustomerDetails(clsCentreDetails.EziDigitalKey, txtEziReference.Text, Nothing, txtYourSystemReference.Text, "", $"{mFamily("GuardiansSurname")}", $"{mFamily("GuardiansFirstName")}",
                                                           $"{mFamily("GuardiansStreet")}", "", "", "", "", $"{mFamily("EMail")}", $"{mFamily("GuardiansMobilePhone")}",
                                                           YesNo(chkSmsPaymentReminder.Checked), YesNo(chkSmsFailedNotification.Checked), YesNo(chkSmsExpiredCard.Checked), user)
                If response.Error <> 0 Then
                    lblStatus.Text = "EziDebit refused the update: " & response.ErrorMessage
                    Exit Sub
                End If
            End If
            ' The local save runs only after EziDebit accepted the add or the edit.
            SaveFamily()
            lblStatus.Text = "EziDebit customer " & txtEziReference.Text
        Catch ex As Exception
            ShowErrorMessage(Me, ex, "Unsuccessful")
        Finally
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If mFamily Is Nothing Then Exit Sub
        ' Save stores the form's values without contacting EziDebit.
        SaveFamily()
        lblStatus.Text = "Saved"
    End Sub

    Private Sub SaveFamily()
        Using cn As New OleDbConnection(gblConnectionString)
            Using cmd As New OleDbCommand("Update Families Set EziDebit = ?, EziReference = ?, EziYourSystemReference = ?, EziContractStartDate = ?, EziDebitMaxAmount = ?, EziPaymentMethod = ?, CCExpiry = ?, " &
                                          "EziSmsPaymentReminder = ?, EziSmsFailedNotification = ?, EziSmsExpiredCard = ?, ModifiedOn = ?, ModifiedBy = ? Where FamilyGuid = ?", cn)
                ' Values fill the ? marks in the order added, so this order must match the column
                ' list in the SQL.
                cmd.Parameters.Add("@EziDebit", OleDbType.Boolean).Value = chkEziDebit.Checked
                cmd.Parameters.AddWithValue("@EziReference", txtEziReference.Text)
                cmd.Parameters.AddWithValue("@EziYourSystemReference", txtYourSystemReference.Text)
                cmd.Parameters.Add("@EziContractStartDate", OleDbType.Date).Value = dtpContractStartDate.Value.Date
                cmd.Parameters.Add("@EziDebitMaxAmount", OleDbType.Currency).Value = DecCheck(txtMaxAmount.Text)
                cmd.Parameters.AddWithValue("@EziPaymentMethod", $"{cmbPaymentMethod.SelectedValue}")
                cmd.Parameters.AddWithValue("@CCExpiry", txtCCExpiry.Text.Trim())
                cmd.Parameters.Add("@EziSmsPaymentReminder", OleDbType.Boolean).Value = chkSmsPaymentReminder.Checked
                cmd.Parameters.Add("@EziSmsFailedNotification", OleDbType.Boolean).Value = chkSmsFailedNotification.Checked
                cmd.Parameters.Add("@EziSmsExpiredCard", OleDbType.Boolean).Value = chkSmsExpiredCard.Checked
                cmd.Parameters.Add("@ModifiedOn", OleDbType.Date).Value = Now
                cmd.Parameters.AddWithValue("@ModifiedBy", $"{clsCentreDetails.KMLoginFullName}")
                cmd.Parameters.AddWithValue("@FamilyGuid", $"{mFamily("FamilyGuid")}")
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
