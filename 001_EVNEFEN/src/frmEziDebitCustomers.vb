Imports System.Data.OleDb
Imports KindyManager.Services.PaymentGateways

''' <summary>
''' The families and their customer records with the current payment gateway
''' (FamilyPaymentGateway). EziDebit customers are registered from here through its web service;
''' for the other gateways the customer made on the gateway's portal is linked by its ID.
''' </summary>
Public Class frmEziDebitCustomers

    ''' <summary>
    ''' The centre's current gateway, set in Load. Every query and save on this form is limited to
    ''' its GatewayType.
    ''' </summary>
    Private mGateway As IPaymentGatewayService
    Private mFamilies As DataTable

    Private Sub frmEziDebitCustomers_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With no gateway, the form shows the error and closes through RunOnLoaded rather than
        ' from inside Load.
        mGateway = Bootstrap.GetCurrentPaymentGateway()
        If mGateway Is Nothing Then
            Me.ShowErrorMessage("No payment gateway is set up in the centre details.", "Unsuccessful")
            Me.RunOnLoaded(AddressOf Me.Close)
            Return
        End If
        lblGateway.Text = "Customers of " & mGateway.GatewayType
        ' Only EziDebit customers can be registered here; customers of other gateways can only be
        ' linked by ID.
        btnRegister.Enabled = mGateway.IsEziDebit()
        LoadFamilies()
    End Sub

    Private Sub LoadFamilies()
        mFamilies = gblDBConnector.GetDataTable("Select FamilyGuid as FamilyGuid, GuardiansSurname & ' ' & GuardiansFirstName as FamilyName, EMail From Families Where Visible = True Order By GuardiansSurname, GuardiansFirstName")
        ' The gateway columns are added to the family list and filled below. Families with no
        ' customer row keep them empty.
        mFamilies.Columns.Add("CustomerId", GetType(String))
        mFamilies.Columns.Add("KMStatus", GetType(String))
        mFamilies.Columns.Add("GatewayStatus", GetType(String))
        Dim customers As New DataTable
        Using da As New OleDbDataAdapter("Select FamilyGuid, CustomerId, KMStatus, GatewayStatus From FamilyPaymentGateway Where GatewayType = ?", gblConnectionString)
            ' Only this gateway's customer rows are read.
            da.SelectCommand.Parameters.AddWithValue("@GatewayType", mGateway.GatewayType)
            da.Fill(customers)
        End Using
        For Each customer As DataRow In customers.Rows
            ' Each customer row is matched to its family by guid, with quotes doubled for the
            ' Select filter. If a family has several rows, the last one read is what shows.
            For Each family In mFamilies.Select($"FamilyGuid = '{$"{customer("FamilyGuid")}".Replace("'", "''")}'")
                family("CustomerId") = customer("CustomerId")
                family("KMStatus") = customer("KMStatus")
                family("GatewayStatus") = customer("GatewayStatus")
            Next
        Next
        grdFamilies.DataSource = mFamilies
        ' The guid stays in the table for matching and saving but is hidden in the grid.
        grdFamilies.Columns("FamilyGuid").Visible = False
    End Sub

    Private ReadOnly Property SelectedFamily As DataRow
        Get
            ' Returns Nothing when no row is current.
            Return TryCast(grdFamilies.CurrentRow?.DataBoundItem, DataRowView)?.Row
        End Get
    End Property

    ''' <summary>
    ''' Adds the family to EziDebit as a customer, with the family's guid as the centre's reference.
    ''' </summary>
    Private Sub btnRegister_Click(sender As Object, e As EventArgs) Handles btnRegister.Click
        Dim family = SelectedFamily
        If family Is Nothing Then Exit Sub
        ' A family that already shows a customer ID is not sent again.
        If Not String.IsNullOrEmpty($"{family("CustomerId")}") Then
            lblStatus.Text = "The family is already registered."
            Exit Sub
        End If
        ' The full family record supplies the names, street, email and mobile sent to EziDebit.
        Dim details = gblDBConnector.GetDataTable("Select * From Families Where FamilyGuid = '" & $"{family("FamilyGuid")}".Replace("'", "''") & "'").Rows(0)
        Dim digitalKey As String = Nothing
        ' The digital key comes from the gateway's saved settings; without a "digitalkey" entry it
        ' stays Nothing.
        PaymentSettingsLoader.Load(mGateway.GatewayType).TryGetValue("digitalkey", digitalKey)
        Try
            UseWaitCursor = True
            ' The family guid is sent as the centre's customer reference, along with today's date
            ' in yyyy-MM-dd form. The remaining address fields are sent as empty strings.
            Dim response = New EziPaymentsV3_5DemoNonPCI.NonPCIService().AddCustomer(digitalKey, $"{family("FamilyGuid")}", "", $"{details("GuardiansSurname")}", $"{details("GuardiansFirstName")}",
                                                                                     $"{details("GuardiansStreet")}", "", "", "", "", $"{details("EMail")}", $"{details("GuardiansMobilePhone")}",
                                                                                     Today.ToString("yyyy-MM-dd"), "NO", "NO", "NO", clsCentreDetails.KMLoginFullName)
            ' A nonzero Error means EziDebit refused the customer, so nothing is saved and its
            ' message is shown.
            If response.Error <> 0 Then
                lblStatus.Text = "EziDebit refused the customer: " & response.ErrorMessage
                Exit Sub
            End If
            ' The customer reference EziDebit returns is saved as the family's customer ID.
            SaveCustomer(family, response.Data.CustomerRef, "Registered")
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            UseWaitCursor = False
        End Try
    End Sub

    Private Sub btnLink_Click(sender As Object, e As EventArgs) Handles btnLink.Click
        Dim family = SelectedFamily
        If family Is Nothing Then Exit Sub
        ' Linking needs a typed customer ID, which is saved trimmed and exactly as given.
        If txtCustomerId.Text.Trim() = "" Then
            lblStatus.Text = "Enter the gateway's customer ID."
            Exit Sub
        End If
        SaveCustomer(family, txtCustomerId.Text.Trim(), "Linked")
        ' The box is emptied after the save, so the next family starts with a blank ID.
        txtCustomerId.Text = ""
    End Sub

    ''' <summary>
    ''' Keeps one FamilyPaymentGateway row per family and gateway.
    ''' </summary>
    Private Sub SaveCustomer(family As DataRow, customerId As String, gatewayStatus As String)
        ' Reads any existing row for this family and gateway, so a second save updates that row
        ' instead of adding another.
        Dim customers As New DataTable
        Using da As New OleDbDataAdapter("Select * From FamilyPaymentGateway Where FamilyGuid = ? And GatewayType = ?", gblConnectionString)
            da.SelectCommand.Parameters.AddWithValue("@FamilyGuid", $"{family("FamilyGuid")}")
            da.SelectCommand.Parameters.AddWithValue("@GatewayType", mGateway.GatewayType)
            da.Fill(customers)
        End Using
        Dim row As DataRow
        If customers.Rows.Count > 0 Then
            ' If more than one row exists, only the first is updated.
            row = customers.Rows(0)
        Else
            ' A new row gets its own guid and the created fields, and these are set only once.
            row = customers.NewRow()
            row("FamilyPaymentGatewayGuid") = Guid.NewGuid().ToString()
            row("FamilyGuid") = family("FamilyGuid")
            row("GatewayType") = mGateway.GatewayType
            row("CreatedOn") = Now
            row("CreatedBy") = clsCentreDetails.KMLoginFullName
            customers.Rows.Add(row)
        End If
        ' These fields are rewritten on every save, so ContractStartDate moves to today and
        ' KMStatus becomes Active even for an existing customer.
        row("FamilyName") = family("FamilyName")
        row("CustomerId") = customerId
        row("CustomerReference") = family("FamilyGuid")
        row("KMStatus") = "Active"
        row("GatewayStatus") = gatewayStatus
        row("ContractStartDate") = Today
        row("ModifiedOn") = Now
        row("ModifiedBy") = clsCentreDetails.KMLoginFullName
        ' The table, holding either the updated row or the new one, is handed to
        ' DatabaseUtils.UpdateTableData to be written.
        DatabaseUtils.UpdateTableData(customers, "FamilyPaymentGateway", Nothing)
        lblStatus.Text = $"{family("FamilyName")}: customer {customerId}"
        ' The family list is reloaded from the database so the grid shows the saved customer.
        LoadFamilies()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
