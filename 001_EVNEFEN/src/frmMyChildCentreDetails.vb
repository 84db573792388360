Imports Autofac
Imports Newtonsoft.Json
Imports VALLANOR.CCS.Client
Imports VALLANOR.CCS.Client.Constants
Imports VALLANOR.CCS.Client.Entities
Imports EVNEFEN.CCS

''' <summary>
''' The details the service publishes through CCS: its contacts and where its fees are published
''' (MyChildDetails), its opening hours by day and care offered (MyChildOperationalDetails) and its
''' fees by session type and age group with what they include (MyChildFeeDetails; the lines of one
''' session type and age group are one fee). They are saved here and uploaded to CCS.
''' </summary>
Public Class frmMyChildCentreDetails

    ''' <summary>
    ''' details is read from MyChildDetails and only its first row is used. operationalDetails and
    ''' fees are bound to the grids and edited in place. SaveDetails writes all three back, and
    ''' btnUpload_Click builds the payload from them after saving.
    ''' </summary>
    Private details, operationalDetails, fees As DataTable

    ''' <summary>
    ''' The service's published details as CCS takes them.
    ''' </summary>
    <CCSEntityDescription("servicedetails", Endpoint:="/rest/ccs/v2.0/services/details")>
    Public Class ServiceDetails
        Inherits CCSEntityBase

        <JsonProperty("serviceID")>
        Public Property ServiceId As String
        <JsonProperty("phone")>
        Public Property Phone As String
        <JsonProperty("mobile")>
        Public Property Mobile As String
        <JsonProperty("email")>
        Public Property Email As String
        <JsonProperty("website")>
        Public Property Website As String
        <JsonProperty("feeURL")>
        Public Property FeeUrl As String
        ''' <summary>
        ''' Both lists start empty so that btnUpload_Click can add to them directly.
        ''' </summary>
        <JsonProperty("OperationalDetails")>
        Public Property OperationalDetails As New List(Of OperationalDetail)
        <JsonProperty("Fees")>
        Public Property Fees As New List(Of Fee)
    End Class

    Public Class OperationalDetail
        <JsonProperty("dayOfWeek")>
        Public Property DayOfWeek As String
        <JsonProperty("serviceBeingOffered")>
        Public Property ServiceBeingOffered As String
        <JsonProperty("isOpen")>
        Public Property IsOpen As Boolean
        <JsonProperty("openTime")>
        Public Property OpenTime As String
        <JsonProperty("closeTime")>
        Public Property CloseTime As String
    End Class

    Public Class Fee
        <JsonProperty("sessionType")>
        Public Property SessionType As String
        <JsonProperty("ageGroup")>
        Public Property AgeGroup As String
        ''' <summary>
        ''' Filled from the first line of a fee's group only, so an amount on another line with the
        ''' same session type and age group is not sent.
        ''' </summary>
        <JsonProperty("amount")>
        Public Property Amount As Decimal
        ''' <summary>
        ''' Gathers the InclusionKey of every line of the fee, with blanks and repeats left out.
        ''' </summary>
        <JsonProperty("Inclusions")>
        Public Property Inclusions As New List(Of String)
    End Class

    Private Sub frmMyChildCentreDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        details = gblDBConnector.GetDataTable("Select * From MyChildDetails")
        ' With no saved row, the boxes keep their design values and SaveDetails creates the row on
        ' the first save.
        If details.Rows.Count > 0 Then
            Dim row = details.Rows(0)
            txtContactPhone.Text = $"{row("ContactPhone")}"
            txtContactMobile.Text = $"{row("ContactMobile")}"
            txtContactEmail.Text = $"{row("ContactEmail")}"
            txtContactWebsite.Text = $"{row("ContactWebsite")}"
            chkFeeUrl.Checked = BoolCheck(row("FeeUrlChecked"))
            txtFeeUrl.Text = $"{row("FeeUrl")}"
        End If

        operationalDetails = gblDBConnector.GetDataTable("Select * From MyChildOperationalDetails Order By OperationDay, ServiceKey")
        ' Each new grid line gets its own guid, which is the key column SaveDetails gives to
        ' UpdateTableData, and starts out as open.
        AddHandler operationalDetails.TableNewRow, Sub(s, args)
                                                         args.Row("MyChildOperationalDetailsGuid") = Guid.NewGuid().ToString()
                                                         args.Row("IsCentreOpen") = True
                                                     End Sub
        With grdOperationalDetails.Columns
            ' The day codes take the table column's own type, so ComboColumn converts them to
            ' match the stored values; the care offered codes are strings.
            .Add(frmMyChildVacancies.ComboColumn("OperationDay", "Day", operationalDetails.Columns("OperationDay").DataType, CCSConstants.VacancyDaysOfWeek.All))
            .Add(frmMyChildVacancies.ComboColumn("ServiceKey", "Care Offered", GetType(String), CCSConstants.VacancyServicesBeingOffered.All))
            .Add(New DataGridViewCheckBoxColumn With {.DataPropertyName = "IsCentreOpen", .HeaderText = "Open"})
            .Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "OpenTime", .HeaderText = "Opens (HH:mm)"})
            .Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "CloseTime", .HeaderText = "Closes (HH:mm)"})
        End With
        grdOperationalDetails.DataSource = operationalDetails

        fees = gblDBConnector.GetDataTable("Select * From MyChildFeeDetails Order By FeeKey")
        AddHandler fees.TableNewRow, Sub(s, args) args.Row("MyChildFeeDetailsGuid") = Guid.NewGuid().ToString()
        With grdFees.Columns
            .Add(frmMyChildVacancies.ComboColumn("SessionType", "Session Type", GetType(String), CCSConstants.VacancySessionTypes.Names))
            .Add(frmMyChildVacancies.ComboColumn("AgeGroup", "Age Group", GetType(String), CCSConstants.VacancyAgeGroups.Names))
            .Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "FeeAmount", .HeaderText = "Fee"})
            ' One line holds one inclusion, so a fee with two inclusions is entered as two lines
            ' with the same session type and age group.
            .Add(frmMyChildVacancies.ComboColumn("InclusionKey", "Includes", GetType(String), CCSConstants.VacancyAgeGroupInclusions))
        End With
        grdFees.DataSource = fees
    End Sub

    Private Sub SaveDetails()
        ' Ends the edit of the grid cell and commits the current line to its table; without these
        ' steps the last value typed would not reach the DataTable and the save would miss it.
        grdOperationalDetails.EndEdit()
        grdFees.EndEdit()
        BindingContext(operationalDetails).EndCurrentEdit()
        BindingContext(fees).EndCurrentEdit()

        Dim row As DataRow
        ' On the first save the single details row is created with its guid; later saves update
        ' row 0.
        If details.Rows.Count = 0 Then
            row = details.NewRow()
            row("MyChildDetailsGuid") = Guid.NewGuid().ToString()
            details.Rows.Add(row)
        Else
            row = details.Rows(0)
        End If
        row("ContactPhone") = txtContactPhone.Text.Trim
        row("ContactMobile") = txtContactMobile.Text.Trim
        row("ContactEmail") = txtContactEmail.Text.Trim
        row("ContactWebsite") = txtContactWebsite.Text.Trim
        row("FeeUrlChecked") = chkFeeUrl.Checked
        row("FeeUrl") = txtFeeUrl.Text.Trim
        DatabaseUtils.UpdateTableData(details, "MyChildDetails", {"MyChildDetailsGuid"})
        ' AcceptChanges marks the rows unchanged and takes deleted rows out of their tables, so
        ' the loops in btnUpload_Click never read a deleted row.
        details.AcceptChanges()

        frmMyChildVacancies.DropBlankLines(operationalDetails, "OperationDay", "ServiceKey")
        DatabaseUtils.UpdateTableData(operationalDetails, "MyChildOperationalDetails", {"MyChildOperationalDetailsGuid"})
        operationalDetails.AcceptChanges()

        frmMyChildVacancies.DropBlankLines(fees, "SessionType", "AgeGroup")
        ' FeeKey is rebuilt from each line's session type and age group, so the lines of one fee
        ' share it: session type A and age group B give "A-B". Deleted rows are skipped because
        ' their fields cannot be read.
        For Each fee As DataRow In fees.Rows
            If fee.RowState <> DataRowState.Deleted Then fee("FeeKey") = $"{fee("SessionType")}-{fee("AgeGroup")}"
        Next
        DatabaseUtils.UpdateTableData(fees, "MyChildFeeDetails", {"MyChildFeeDetailsGuid"})
        fees.AcceptChanges()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            SaveDetails()
            lblStatus.Text = "The details were saved."
        Catch ex As Exception
            Me.ShowErrorMessage(ex, "Unsuccessful")
        End Try
    End Sub

    ''' <summary>
    ''' The panel is disabled and the wait cursor shown while the save and upload run; Finally
    ''' restores both whether the upload succeeds, fails or throws.
    ''' </summary>
    Private Async Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click
        pnTop.Enabled = False
        UseWaitCursor = True
        Try
            ' Saving first makes the upload match what is stored, and an error in the save stops
            ' the handler before anything is sent.
            SaveDetails()
            ' FeeUrl is sent as Nothing when the box is unchecked, whatever text it holds.
            Dim payload As New ServiceDetails With {
                .ServiceId = clsCentreDetails.CCSServiceID,
                .Phone = txtContactPhone.Text.Trim,
                .Mobile = txtContactMobile.Text.Trim,
                .Email = txtContactEmail.Text.Trim,
                .Website = txtContactWebsite.Text.Trim,
                .FeeUrl = If(chkFeeUrl.Checked, txtFeeUrl.Text.Trim, Nothing)}
            For Each row As DataRow In operationalDetails.Rows
                payload.OperationalDetails.Add(New OperationalDetail With {
                    .DayOfWeek = $"{row("OperationDay")}",
                    .ServiceBeingOffered = $"{row("ServiceKey")}",
                    .IsOpen = BoolCheck(row("IsCentreOpen")),
                    .OpenTime = $"{row("OpenTime")}",
                    .CloseTime = $"{row("CloseTime")}"})
            Next
            ' Lines are grouped by the FeeKey set in SaveDetails, so each session type and age
            ' group gives one Fee. For example, three lines keyed "A-B" with inclusions X, blank
            ' and X give one Fee with Inclusions [X] and the amount of the first line.
            For Each feeRows In fees.AsEnumerable().GroupBy(Function(r) $"{r("FeeKey")}")
                Dim first = feeRows.First()
                payload.Fees.Add(New Fee With {
                    .SessionType = $"{first("SessionType")}",
                    .AgeGroup = $"{first("AgeGroup")}",
                    .Amount = DecCheck(first("FeeAmount")),
                    .Inclusions = feeRows.Select(Function(r) $"{r("InclusionKey")}").Where(Function(k) k <> "").Distinct().ToList()})
            Next
            lblStatus.Text = "Uploading the details to CCS..."
            ' The client is resolved from Bootstrap.Container and posts the payload; the
            ' response's message is shown, and its Success picks the status text.
            Dim response = Await Bootstrap.Container.Resolve(Of GenericCCSClient)().PostAsync(payload)
            response.ShowMessage()
            lblStatus.Text = If(response.Success, "The details were uploaded.", "The details were not uploaded.")
        Catch ex As Exception
            ' The status is cleared so the uploading text does not stay after an error.
            lblStatus.Text = ""
            Me.ShowErrorMessage(ex, "Unsuccessful")
        Finally
            pnTop.Enabled = True
            UseWaitCursor = False
        End Try
    End Sub
End Class
